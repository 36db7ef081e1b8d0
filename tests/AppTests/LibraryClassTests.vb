''' <summary>
''' Checks the library classes against the platform: an encrypted value round-trips under the same
''' key, and any other input gives "ERR". Drive figures for "/" are compared with
''' System.IO.DriveInfo, and FormatSpaceFriendly with a table of cut-down sizes. The drive-use bar
''' and label are checked, and the network class's adapters are compared with NetworkInterface. The
''' tests also ping loopback and walk a host's addresses. Each test builds its own objects, but the
''' results depend on the machine: a fixed drive at "/", working loopback, and at least one adapter
''' with a hardware address.
''' </summary>
Public Class LibraryClassTests
    ''' <summary>
    ''' The key given to both Encrypt and Decrypt; decrypting with any other key gives "ERR".
    ''' </summary>
    Private Const KEYCODE As String = "YOUR_PRODUCT_KEY_CODE"

    <Fact>
    Public Sub IHSsecurityEncryptDecryptRoundTripsAndAnswersERR()
        Dim IHSsec As New IHSsecurityClass
        Dim sSecret As String = IHSsec.Encrypt("724489", KEYCODE)
        Assert.NotEqual("724489", sSecret)
        Assert.Equal("724489", IHSsec.Decrypt(sSecret, KEYCODE))
        ' Spaces are read back as the "+" of base 64 that they once were.
        sSecret = IHSsec.Encrypt("4", KEYCODE)
        Assert.Contains("+", sSecret)
        Assert.Equal("4", IHSsec.Decrypt(sSecret.Replace("+", " "), KEYCODE))
        ' Text that Encrypt did not produce comes back as "ERR" rather than throwing.
        Assert.Equal("ERR", IHSsec.Decrypt("not a stored value", KEYCODE))
        Assert.Equal("ERR", IHSsec.Decrypt(sSecret, "OTHERKEY"))
    End Sub

    <Fact>
    Public Sub DriveInfoDescribesTheGivenDrive()
        Dim env As New GARRALINEnvironmentClass
        Dim di As New System.IO.DriveInfo("/")
        env.SetDriveForInfo = "/"
        Assert.Equal(di.TotalSize, env.GetExactTotalDriveSpace)
        ' The free space must be at least one byte and no more than the drive's total.
        Assert.InRange(env.GetExactAvailableDriveSpace, 1L, di.TotalSize)
        Assert.Equal(env.FormatSpaceFriendly(di.TotalSize), env.GetFriendlyTotalDriveSpace)
        Assert.Equal(di.DriveFormat, env.GetDriveFormat)
        Assert.Equal("/", env.getDriveName)
        ' The type is reported as the enum's integer in text, not its name.
        Assert.Equal(CInt(di.DriveType).ToString, env.getDriveType)
        Assert.Equal("Fixed Drive", env.GetDriveTypeFriendly)
    End Sub

    <Fact>
    Public Sub FormatSpaceFriendlyCutsToTheLargestUnit()
        Dim env As New GARRALINEnvironmentClass
        ' Units step by 1000 and the figure is cut, not rounded: 999999 is "999 KB", 1999999 is "1
        ' MB", and 12999999999 is "12 GB". TB is the largest unit, so 12345000000000000 stays
        ' "12345 TB".
        Dim sExpected() As String = {"999 bytes", "1 KB", "999 KB", "1 MB", "12 GB", "1 TB", "12345 TB"}
        Dim lValues() As Long = {999, 1000, 999999, 1999999, 12999999999, 1000000000000, 12345000000000000}
        For n As Integer = 0 To 6
            Assert.Equal(sExpected(n), env.FormatSpaceFriendly(lValues(n)))
        Next
    End Sub

    <Fact>
    Public Sub DriveUseProgressBarShowsThePartUsed()
        Dim env As New GARRALINEnvironmentClass
        Dim PBar As New ProgressBar
        Dim LabPBar As New Label
        Dim EP As New ErrorProvider
        ' Without a drive there is no size to divide by.
        Assert.False(env.DriveUseProgressBar(PBar, LabPBar, EP))
        env.SetDriveForInfo = "/"
        Assert.True(env.DriveUseProgressBar(PBar, LabPBar, EP))
        ' The used share is 100 minus the free percentage, rounded by CInt. The label shows the
        ' free percentage as 100 minus that figure.
        Dim nUsed As Integer = CInt(100 - env.GetExactAvailableDriveSpace / env.GetExactTotalDriveSpace * 100)
        Assert.Equal(nUsed, PBar.Value)
        Assert.Equal("/-Fixed Drive-" & env.FormatSpaceFriendly(env.GetExactAvailableDriveSpace) & " free of " & env.FormatSpaceFriendly(env.GetExactTotalDriveSpace) & " (" & (100 - nUsed) & "% free)", LabPBar.Text)
        ' The error mark appears only when more than 90 percent is used.
        Assert.Equal(If(nUsed > 90, "Less than 10% available space remains", ""), EP.GetError(PBar))
    End Sub

    <Fact>
    Public Sub NetworkClassReadsTheNICsPingsAndFindsTheMAC()
        Dim net As New GARRALINNetworkClass
        Dim adapters() As System.Net.NetworkInformation.NetworkInterface = System.Net.NetworkInformation.NetworkInterface.GetAllNetworkInterfaces()
        net.Initialize()
        ' Before a NIC number is set, the name answers "FAILURE".
        Assert.Equal("FAILURE", net.GetCurrentNICName)
        Assert.Equal(adapters.Length, CInt(net.GetNumberOfNICS))
        Dim sMACs As New List(Of String)
        ' NIC numbers start at 1 while the adapters array starts at 0, hence the n - 1.
        For n As Short = 1 To net.GetNumberOfNICS
            net.SetNICNumberToWork = n
            Assert.Equal(adapters(n - 1).Name, net.GetCurrentNICName)
            Assert.Equal(CInt(adapters(n - 1).OperationalStatus).ToString, net.GetCurrentNICStatus)
            sMACs.Add(net.GetCurrentNICMAC)
        Next
        ' The WMI stand-in gives the first adapter with a hardware address, in WMI's form.
        Dim sMAC As String = net.GetLocalMACAddress()
        Assert.Matches("^([0-9A-F]{2}:){5}[0-9A-F]{2}$", sMAC)
        ' The address must be the first collected MAC that is neither empty nor all zeros, once
        ' its colons are removed.
        Assert.Equal(sMACs.First(Function(s) s <> "" And s <> "000000000000"), sMAC.Replace(":", ""))
        net.SetIPAddressToPing = "127.0.0.1"
        Assert.StartsWith("OK--roundtrip time = ", net.DoPing)
        Assert.True(IsNumeric(net.PingResult))
    End Sub

    <Fact>
    Public Sub GetFirstAndNextIPWalkTheHostsAddresses()
        Dim net As New GARRALINNetworkClass
        net.SetMachineName = "localhost"
        Assert.True(System.Net.IPAddress.IsLoopback(System.Net.IPAddress.Parse(net.GetFirstIP)))
        ' NextIPToGet counts from 1, so 1 gives the first address and one past GetNumberOfIPs
        ' gives "".
        net.NextIPToGet = 1
        Assert.Equal(net.GetFirstIP, net.GetNextIP)
        net.NextIPToGet = net.GetNumberOfIPs + 1
        Assert.Equal("", net.GetNextIP)
    End Sub
End Class
