''' <summary>
''' Calls each job of the libraries Class_ZenmeVex, Class_GARRALIN001 and SN_Check2008 and of the App's IHSsecurityClass,
''' GARRALINEnvironmentClass and GARRALINNetworkClass, and prints what they give.
''' Usage: LibExample.exe [amount] [MM/DD/YYYY] [host to ping]
''' (defaults: -1234.5, today, 127.0.0.1). CheckSN runs the trial of a plug-in named "LibExample"
''' and shows its message boxes; each is answered No after three seconds if nobody clicks, so the
''' example also runs under Xvfb.
''' </summary>
Module LibExample
    ''' <summary>
    ''' Answers the plug-in trial's message boxes. Being a Windows Forms timer, it ticks every 3000
    ''' ms on the main thread, and it still ticks while a modal box runs its own message loop.
    ''' </summary>
    Private WithEvents tmrAnswer As New System.Windows.Forms.Timer With {.Interval = 3000}

    ''' <summary>
    ''' Prints one row: the job name padded to 40 columns, a space, then the result through CStr. A
    ''' name longer than 40 characters pushes its result to the right.
    ''' </summary>
    Private Sub Show(ByVal sJob As String, ByVal oResult As Object)
        Console.WriteLine(sJob.PadRight(40) & " " & CStr(oResult))
    End Sub

    Private Sub tmrAnswer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrAnswer.Tick
        ' OpenForms is copied to an array first, because answering a modal form closes it and so
        ' changes the collection during the loop.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToArray()
            ' Only modal forms still without an answer are picked, so a box answered on an earlier
            ' tick is skipped. Setting its DialogResult ends its ShowDialog with No.
            If f.Modal And f.DialogResult = DialogResult.None Then
                Console.WriteLine("  message box """ & f.Text & """ answered No")
                f.DialogResult = DialogResult.No
            End If
        Next
    End Sub

    Sub Main(ByVal args() As String)
        ' Each missing argument takes its default. With the single argument "99", the date is
        ' today and the host is 127.0.0.1.
        Dim sAmount As String = If(args.Length > 0, args(0), "-1234.5")
        Dim sDate As String = If(args.Length > 1, args(1), Today.ToString("MM/dd/yyyy"))
        Dim sHost As String = If(args.Length > 2, args(2), "127.0.0.1")
        Dim GARRALIN001 As New Class_GARRALIN001.Class_GARRALIN001
        Dim oText As Object

        Console.WriteLine("== Class_GARRALIN001")
        Show("NumberCheck(""12345"" / 12.5D / -7L)", GARRALIN001.NumberCheck("12345") & " " & GARRALIN001.NumberCheck(12.5D) & " " & GARRALIN001.NumberCheck(-7L))
        Show("NumberCheckD/DM/M(amount)", GARRALIN001.NumberCheckD(sAmount) & " " & GARRALIN001.NumberCheckDM(sAmount) & " " & GARRALIN001.NumberCheckM(sAmount))
        oText = "123456789"
        ' The expression is evaluated left to right, so oText is read after SSNoEdit has run. The
        ' row therefore shows the value the variable holds after the call.
        Show("SSNoEdit(""123456789"")", GARRALIN001.SSNoEdit(oText) & " " & oText)
        Show("EMailValidates(""ann@example.org"")", GARRALIN001.EMailValidates("ann@example.org"))
        oText = "5555551234"
        Show("PhoneNumberCheck(""5555551234"")", GARRALIN001.PhoneNumberCheck(oText) & " " & oText)
        Dim sText As String = "123456789"
        Show("sZipCodeCheck(""123456789"")", GARRALIN001.sZipCodeCheck(sText) & " " & sText)
        sText = "hello big-world"
        GARRALIN001.CapFirstLetter(sText)
        Show("CapFirstLetter(""hello big-world"")", sText)
        Show("MoneyToDecimalString(""$1,234.5"")", GARRALIN001.MoneyToDecimalString("$1,234.5"))
        Show("MoneyToDecimalValue(""$1,234.5"")", GARRALIN001.MoneyToDecimalValue("$1,234.5"))
        Show("DecimalToMoney(amount), default style", GARRALIN001.DecimalToMoney(sAmount))
        ' Each setter changes the style of every later DecimalToMoney call, so the order of these
        ' pairs decides which style each row shows.
        GARRALIN001.setPropTypeCR(0)
        Show("  CR style", GARRALIN001.DecimalToMoney(sAmount))
        GARRALIN001.setPropTypeMinusFirst(0)
        Show("  minus first", GARRALIN001.DecimalToMoney(sAmount))
        GARRALIN001.setPropTypeMinusLast(0)
        Show("  minus last", GARRALIN001.DecimalToMoney(sAmount))
        GARRALIN001.setPropTypeParens(0)
        Show("  parentheses", GARRALIN001.DecimalToMoney(sAmount))
        Show("NumberConvertToEnglish(amount)", GARRALIN001.NumberConvertToEnglish(sAmount))
        Dim sOut As String = ""
        Dim nLen As Short
        For n As Short = 1 To 7
            ' FormatDate hands back its text and length through sOut and nLen, which this loop
            ' reuses for the seven styles.
            GARRALIN001.FormatDate(sDate, n, sOut, nLen)
            Show("FormatDate(date, " & n & ")", sOut & " (" & nLen & ")")
        Next
        ' nJulian is used again: plus 30 for JulianToCal, and as the text encrypted further down.
        Dim nJulian As Long = GARRALIN001.JulianDateMMDDYYYY(sDate)
        Show("JulianDateMMDDYYYY(date)", nJulian)
        Show("JulianDateYYYYMMDD(""today"")", GARRALIN001.JulianDateYYYYMMDD("today"))
        For n As Short = 1 To 7
            Show("JulianToCal(julian + 30, " & n & ")", GARRALIN001.JulianToCal(nJulian + 30, n))
        Next
        Show("ISBNCheckDigit(""030640615"")", GARRALIN001.ISBNCheckDigit("030640615"))
        Show("DateMMDDYY / TimeHHMM", GARRALIN001.DateMMDDYY() & " " & GARRALIN001.TimeHHMM())
        Show("MakeDecimalCash(2.345)", GARRALIN001.MakeDecimalCash(2.345))
        sText = "5.1"
        GARRALIN001.AddZeroChange(sText)
        Show("AddZeroChange(""5.1"")", sText)

        Console.WriteLine("== Class_IHSencodeDecode and IHSsecurityClass")
        Dim fED As New Class_ZenmeVex.Class_IHSencodeDecode
        ' EncodeString and DecodeEncryption are run as a round trip, so the second row can be
        ' compared with the original text.
        sText = fED.EncodeString("Plug-In 2008")
        Show("EncodeString(""Plug-In 2008"")", sText)
        Show("DecodeEncryption(that)", fED.DecodeEncryption(sText))
        Dim IHSsec As New IHSsecurityClass
        sText = IHSsec.Encrypt(nJulian.ToString, "EXAMPLEKEY")
        Show("Encrypt(julian)", sText)
        ' Decrypting "bad" shows what Decrypt returns for text that Encrypt did not produce.
        Show("Decrypt(that) / Decrypt(""bad"")", IHSsec.Decrypt(sText, "EXAMPLEKEY") & " / " & IHSsec.Decrypt("bad", "EXAMPLEKEY"))

        Console.WriteLine("== GARRALINEnvironmentClass and GARRALINNetworkClass")
        Dim env As New GARRALINEnvironmentClass
        Show("MachineName / UserName / OSversion", env.MachineName & " / " & env.UserName & " / " & env.OSversion)
        ' "/" is the root folder on a Unix-like system, so the drive rows describe the root file
        ' system.
        env.SetDriveForInfo = "/"
        Show("drive / " & env.GetDriveTypeFriendly & " / " & env.GetDriveFormat, env.GetFriendlyAvailableDriveSpace & " free of " & env.GetFriendlyTotalDriveSpace)
        Dim LabPBar As New Label
        ' Only the label is kept in a variable, so its text can be printed after the call. The
        ' progress bar and error provider are not read again.
        Show("DriveUseProgressBar", env.DriveUseProgressBar(New ProgressBar, LabPBar, New ErrorProvider) & " " & LabPBar.Text)
        Dim net As New GARRALINNetworkClass
        net.Initialize()
        ' The loop runs zero times when there are no adapters. Each adapter is selected by number
        ' before its getters are read.
        For n As Short = 1 To net.GetNumberOfNICS
            net.SetNICNumberToWork = n
            Show("NIC " & n & " " & net.GetCurrentNICName, "status " & net.GetCurrentNICStatus & ", MAC " & net.GetCurrentNICMAC & ", gateway " & net.GetCurrentNICGateway1 & ", DNS " & net.GetCurrentNICDNS1)
        Next
        net.SetIPAddressToPing = sHost
        ' DoPing runs before PingResult is read, because the expression is evaluated left to
        ' right.
        Show("DoPing / PingResult(" & sHost & ")", net.DoPing & " / " & net.PingResult)
        Show("GetLocalMACAddress (WMI stand-in)", net.GetLocalMACAddress())
        Show("GetFirstIP / GetNumberOfIPs", net.GetFirstIP & " / " & net.GetNumberOfIPs)

        Console.WriteLine("== SNCheck2008")
        Dim SN As New SNCheck2008
        SN.SetP3 = "LibExample"
        SN.SetFriendlyName = "LibExample"
        SN.SetProductID = "LE1"
        SN.SetURL = "localhost"
        SN.SetPurchaseURL = "localhost"
        SN.SetLengthOfTrialInDays = 30
        Show("LocalMACAddress", SN.LocalMACAddress())
        ' The timer starts just before CheckSN so that the message boxes it shows get answered.
        tmrAnswer.Start()
        Try
            Show("CheckSN", SN.CheckSN())
            Show("UserIDis / GetReenterSN", SN.UserIDis & " / " & SN.GetReenterSN)
            ' The line breaks are replaced so that the message fits on one row.
            Show("PesterThemToBuyIt", SN.PesterThemToBuyIt().Replace(vbCrLf, " "))
        Catch ex As Exception
            Show("CheckSN stopped", ex.GetType.Name & ": " & ex.Message)
        End Try
        tmrAnswer.Stop()
    End Sub
End Module
