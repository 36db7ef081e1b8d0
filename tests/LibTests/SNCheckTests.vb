''' <summary>
''' No serial is stored or made, so each CheckSN runs behind the licence check, on the trial path.
''' Each test has a product name of its own, so no earlier run's settings are read.
''' </summary>
Public Class SNCheckTests
    Implements IDisposable
    Private Const KEYCODE As String = "YOUR_PRODUCT_KEY_CODE"
    Private ReadOnly sP3 As String = "LibTests" & Guid.NewGuid.ToString("N")
    Private ReadOnly IHSsec As New IHSsecurityClass
    Private ReadOnly GARRALIN001 As New Class_GARRALIN001.Class_GARRALIN001
    Private ReadOnly nToday As Long = GARRALIN001.JulianDateMMDDYYYY(Today.ToString("MMddyyyy"))

    Private Function NewCheck(ByVal nTrialDays As Short) As SNCheck2008
        Dim SN As New SNCheck2008
        SN.SetP3 = sP3
        SN.SetFriendlyName = "Test Plug-In"
        SN.SetProductID = "TP1"
        SN.SetURL = "localhost"
        SN.SetPurchaseURL = "localhost"
        SN.SetLengthOfTrialInDays = nTrialDays
        Return SN
    End Function

    ' The trial store as CheckSN keeps it: encrypted, in section "DI" & P3.
    Private Property Stored() As String
        Get
            Return IHSsec.Decrypt(GetSetting("Adode Products", "DI" & sP3, "Lang", ""), KEYCODE)
        End Get
        Set(ByVal value As String)
            SaveSetting("Adode Products", "DI" & sP3, "Lang", IHSsec.Encrypt(value, KEYCODE))
        End Set
    End Property

    ' Runs CheckSN, answering No to each box, and gives its result (or the exception) and captions.
    Private Function Run(ByVal SN As SNCheck2008) As String
        Using answers As New MsgBoxAnswer
            Dim sResult As String
            Try
                sResult = SN.CheckSN().ToString
            Catch ex As Exception
                sResult = ex.GetType.Name
            End Try
            Return sResult & " " & String.Join(" ", answers.Captions.Select(Function(s) Right(s, 5)))
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            DeleteSetting("Adode Products", "DI" & sP3)
        Catch
        End Try
    End Sub

    <Fact>
    Public Sub FirstRunStoresTodayAndLaterRunsCountTheTrialDays()
        Dim SN As SNCheck2008 = NewCheck(30)
        SN.UserIDis = "someone"
        Assert.Equal("True (418)", Run(SN))
        Assert.Equal(nToday.ToString, Stored)
        Assert.Null(SN.UserIDis)
        Assert.False(SN.GetReenterSN)
        Assert.Equal("True  473)", Run(NewCheck(30)))
        Assert.Equal(nToday.ToString, Stored)
        Using answers As New MsgBoxAnswer
            Assert.Contains(GARRALIN001.JulianToCal(nToday + 30, 1), SN.PesterThemToBuyIt())
            Assert.Equal({"Test Plug-In (503)"}, answers.Captions)
        End Using
        ' The last day of the trial still runs, the day after it has expired; the purchase page it
        ' then opens is Internet Explorer's, which is not on this machine.
        SN = NewCheck(30)
        SN.SetTestDateToday = Today.AddDays(-30).ToString("MM/dd/yyyy")
        Assert.Equal("True  473)", Run(SN))
        SN = NewCheck(30)
        SN.SetTestDateToday = Today.AddDays(-31).ToString("MM/dd/yyyy")
        Assert.Equal("FileNotFoundException (481)", Run(SN))
        ' With no trial length a stored first day fails, and CheckSN says the serial is invalid.
        Assert.Equal("False (287)", Run(NewCheck(0)))
    End Sub

    <Fact>
    Public Sub TamperedTrialStoreCountsUpAndExpires()
        SaveSetting("Adode Products", "DI" & sP3, "Lang", "not a stored value")
        Assert.Equal("FileNotFoundException (431)", Run(NewCheck(30)))
        Assert.Equal("1", Stored)
        Assert.Equal("True (453)", Run(NewCheck(30)))
        Assert.Equal("2", Stored)
        Stored = "25"
        Assert.Equal("True (447)", Run(NewCheck(30)))
        Assert.Equal("26", Stored)
        Stored = "3"
        Assert.Equal("FileNotFoundException (457)", Run(NewCheck(30)))
    End Sub

    <Fact>
    Public Sub CorruptSerialAsksForItAgain()
        Dim SN As SNCheck2008 = NewCheck(30)
        SaveSetting("Adode Products", "English", sP3, "corrupt serial")
        Try
            Assert.Equal("False (193)", Run(SN))
            Assert.True(SN.GetReenterSN)
        Finally
            DeleteSetting("Adode Products", "English", sP3)
        End Try
    End Sub

    <Fact>
    Public Sub BetaStopsFromItsDeathMonthOn()
        Dim SN As SNCheck2008 = NewCheck(30)
        SN.SetIsBetaVersion = True
        SN.SetBetaDeathMonth = "1"
        SN.SetBetaDeathYear = "2000"
        Assert.Equal("FileNotFoundException (181)", Run(SN))
        SN.SetBetaDeathYear = "9999"
        Assert.Equal("True (418)", Run(SN))
    End Sub

    <Fact>
    Public Sub LocalMACAddressIsAnAdapterOfThisMachine()
        Dim sMAC As String = New SNCheck2008().LocalMACAddress()
        Assert.Matches("^([0-9A-F]{2}:){5}[0-9A-F]{2}$", sMAC)
        Assert.Contains(sMAC.Replace(":", ""), NetworkInterface.GetAllNetworkInterfaces().Select(Function(a) a.GetPhysicalAddress.ToString))
    End Sub
End Class
