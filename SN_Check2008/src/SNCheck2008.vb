''' <summary>
''' Decides whether a plug-in may run. It first decrypts a serial number from the per-user VB
''' settings store and matches its comma-separated fields against this machine's MAC address, the
''' configured product ID and, optionally, a user ID. If that fails, it falls back to a trial record
''' kept encrypted in the same store. Callers set the write-only properties before calling CheckSN,
''' which reads those fields, and SharewareCheck keeps its state in sFirstDate, which SaveRegSetting
''' persists under the section "DI" &amp; P3. PesterThemToBuyIt reads that same stored value later
''' and returns at once once bGotSN has been set by a full serial match.
''' </summary>
Public Class SNCheck2008
    Dim SNValue As String
    Dim sProductID As String
    Dim sURL As String
    Public fED As Class_ZenmeVex.Class_IHSencodeDecode
    Public IHSsec As IHSsecurityClass
    ''' <summary>
    ''' Key for every Encrypt and Decrypt call here, so both the stored serial and the stored trial
    ''' value must have been encrypted with it.
    ''' </summary>
    Private Const PRODUCTKEYCODE As String = "YOUR_PRODUCT_KEY_CODE"
    Public GARRALIN001 As New Class_GARRALIN001.Class_GARRALIN001
    ''' <summary>
    ''' Value name for the serial in GetSN and suffix of the trial section "DI" &amp; P3, so SetP3
    ''' switches both the serial and the trial record.
    ''' </summary>
    Dim P3 As String = "Plug-In"
    Dim sFriendlyName As String
    Dim sPurchaseURL As String
    ''' <summary>
    ''' Added to a stored start day to find the last trial day; when it is zero or less,
    ''' SharewareCheck returns False once a start day is stored.
    ''' </summary>
    Dim nTrialLengthInDays As Short = 0
    Dim bDemoVersion As Boolean = False
    Dim bBetaVersion As Boolean = False
    Dim sBetaDeathMonth As String
    Dim sBetaDeathYear As String
    ''' <summary>
    ''' Set when the stored serial fails to decrypt; callers read it through GetReenterSN to know
    ''' they should prompt for a new serial.
    ''' </summary>
    Dim bNeedSNEntered As Boolean = False
    Dim sFirstDate As String = ""
    ''' <summary>
    ''' When non-empty, SharewareCheck converts this to a day number and uses it in place of the
    ''' decrypted stored value.
    ''' </summary>
    Dim sTestDateNow As String = ""
    ''' <summary>
    ''' Set on the hard-expiry trial branches so CheckSN does not show its own invalid-serial
    ''' message after SharewareCheck has already shown one.
    ''' </summary>
    Dim bQ As Boolean = False
    Dim sUserID As String
    ''' <summary>
    ''' Expected user ID supplied through UserIDis; when empty, the serial's user field is read but
    ''' not checked.
    ''' </summary>
    Dim sUserIDis As String
    Dim sProductIs As String
    ''' <summary>
    ''' Set only by a complete serial match; PesterThemToBuyIt returns an empty string while it is
    ''' True.
    ''' </summary>
    Dim bGotSN As Boolean = False

    ''' <summary>
    ''' Asks WMI for network adapters that have a MAC address and whose manufacturer is not
    ''' Microsoft, and returns the first one's MAC in the form WMI reports it, or an empty string
    ''' when none match; with several adapters the result follows WMI's enumeration order.
    ''' </summary>
    Public Function LocalMACAddress() As String
        Dim sMACAddress As String = ""
        Dim oMgr
        oMgr = GetObject("winmgmts:")

        Dim oItems As WbemScripting.SWbemObjectSet = oMgr.ExecQuery("SELECT MACAddress FROM Win32_NetworkAdapter WHERE ((MACAddress Is Not NULL) AND (Manufacturer <> 'Microsoft'))")
        Dim oItem As WbemScripting.SWbemObject
        For Each oItem In oItems
            sMACAddress = oItem.MACAddress
            Exit For
        Next
        Return sMACAddress

    End Function


    Private Function GetSN() As String
        ' Returns the encrypted serial stored under value name P3, or an empty string when nothing
        ' is stored.
        SNValue = GetSetting("Adode Products", "English", P3, "")
        Return SNValue
    End Function


    ''' <summary>
    ''' Keeps only ASCII letters and digits, so a colon-separated MAC such as "00:1A:2B" becomes
    ''' "001A2B", the form stored in the serial.
    ''' </summary>
    Private Function StripColons(ByVal sMyAddress As String) As String
        Dim totlvar As Short = Len(sMyAddress)
        Dim loopvar As Short
        Dim returnvar As String = ""
        Dim tmpvar As String
        For loopvar = 1 To totlvar
            tmpvar = Mid$(sMyAddress, loopvar, 1)
            If tmpvar >= "A" And tmpvar <= "Z" Then returnvar = returnvar & tmpvar
            If tmpvar >= "a" And tmpvar <= "z" Then returnvar = returnvar & tmpvar
            If tmpvar >= "0" And tmpvar <= "9" Then returnvar = returnvar & tmpvar
        Next
        Return returnvar

    End Function

    ''' <summary>
    ''' Returns the characters in reverse order, so "ABC" gives "CBA"; the serial holds the MAC
    ''' reversed, and this restores it before the comparison.
    ''' </summary>
    Private Function ReverseMAC(ByVal sEMAC As String) As String
        Dim counter As Short
        Dim tmpstr As String = ""
        For counter = Len(sEMAC) To 1 Step -1
            tmpstr = tmpstr & Mid$(sEMAC, counter, 1)
        Next
        Return tmpstr
    End Function

    ''' <summary>
    ''' Returns True for a full serial match, and otherwise returns whatever SharewareCheck decides,
    ''' except when the beta cutoff has passed or the serial cannot be decrypted.
    ''' </summary>
    Public Function CheckSN() As Boolean
        CheckSN = False
        ' Fresh helper objects are created on every call, so no state from them carries over
        ' between checks.
        fED = New Class_ZenmeVex.Class_IHSencodeDecode
        IHSsec = New IHSsecurityClass
        GARRALIN001 = New Class_GARRALIN001.Class_GARRALIN001
        ' Run a completely different serial number check for beta test software.
        If bDemoVersion = True Then
            ' Note that demo plugins do not break the parents main software
            MsgBox(sFriendlyName & ": This demo version expires " & sBetaDeathMonth & "/1/" & sBetaDeathYear & ")", MsgBoxStyle.Exclamation, sFriendlyName & " (165)")
            ' Shell with Wait True and timeout -1 blocks this call until the browser process
            ' exits.
            Shell("c:\program files\internet explorer\iexplore.exe " & sPurchaseURL, AppWinStyle.MaximizedFocus, True, -1)
            ' Every later path returns explicitly, so this value only matters at the beta-expiry
            ' step, where it stops the purchase page from opening a second time.
            CheckSN = True
        End If

        ' Expiry happens when the current year is past the cutoff year, or equal to it with the
        ' month at or past the cutoff month; with cutoff month 5, May onward of that year is
        ' blocked. Val of an unset year gives 0, so then every date counts as past.
        If bBetaVersion = True Then
            ' It's ok, when the time expires, don't run.
            If Date.Today.Year >= Val(sBetaDeathYear) Then
                If Date.Today.Year > Val(sBetaDeathYear) Or Date.Today.Month >= Val(sBetaDeathMonth) Then
                    Dim msstr As String = "Thanks for your help with " & sFriendlyName & " beta software.  We're sorry, but your beta version of this software is expired.  Please visit " & sPurchaseURL & " to see what's new now."
                    If bDemoVersion = True Then msstr = "Thank you for trying " & sFriendlyName & ".  We're sorry, but your demo version of this software is expired.  Please visit www.vendor.example/Job1 to purchase your registered copies of Job-1. "
                    MsgBox(msstr, MsgBoxStyle.Exclamation, sFriendlyName & " (181)")
                    If CheckSN = False Then Shell("c:\program files\internet explorer\iexplore.exe " & sPurchaseURL, AppWinStyle.MaximizedFocus, True, -1)
                    Return False
                End If
            End If
        End If

        Dim sTheSN As String
        Dim sMACis As String
        Dim sMACAddress As String
        Dim index As Long
        Dim sTempvar As String
        Dim sTrialDateStr As String
        Dim sCurrentDateStr As String
        Dim nMonthNum As Short
        Dim nYearNum As Long

        sTheSN = GetSN()

        ' A decryption result of "ERR" is treated as a corrupt serial: the user is asked to
        ' re-enter it and GetReenterSN then returns True.
        Dim sDecryptString As String = IHSsec.Decrypt(Trim(sTheSN), PRODUCTKEYCODE)
        If sDecryptString <> "ERR" Then
            sTheSN = sDecryptString
        Else
            MsgBox("Your " & sFriendlyName & " software serial number is corrupt.  Please re-enter your serial number.",, " (193)")
            bNeedSNEntered = True
            Return False
        End If

        ' When the first four characters differ from this literal, the serial is discarded and
        ' control falls through to the trial check at LocalHardBail.
        If Mid(sTheSN, 1, 4) <> "GARRALIN," Then
            sTheSN = ""
        Else
            ' Strip off the leading GARRALIN,
            index = Len(sTheSN)
            ' Drops the first four characters; each field that follows is read up to the next
            ' comma, and a field with no comma gives InStr 0, so Mid then throws for a length of
            ' -1.
            sTheSN = Mid(sTheSN, 5, index - 4)
            ' Find the next comma and read out the mac number
            index = InStr(sTheSN, ",")
            sMACis = Mid(sTheSN, 1, index - 1)
            ' Strip off the mac address string
            sMACis = ReverseMAC(sMACis)
            ' Get our own mac address in the correct order
            sMACAddress = LocalMACAddress()
            sMACAddress = StripColons(sMACAddress)
            If sMACAddress <> sMACis Then
                GoTo LocalHardBail
            End If

            ' Drops the MAC field and its comma: for "ABC,DEF", index 4 becomes 7-4-1 = 2, and Mid
            ' from position 5 for 3 characters yields "DEF".
            index = Len(sTheSN) - index - 1
            sTheSN = Mid(sTheSN, Len(sMACis) + 2, index + 1)
            ' We're positioned, starting with the IHSjob-1 string, so skip it.
            index = InStr(sTheSN, ",")
            ' Find the product ID return string, discard it after we've found it.
            sTempvar = Mid(sTheSN, 1, index - 1)
            ' Same pattern as above, discarding the field that follows the MAC without checking
            ' it.
            index = Len(sTheSN) - Len(sTempvar) - 1
            sTheSN = Mid(sTheSN, Len(sTempvar) + 2, index + 1)

            index = InStr(sTheSN, ",")
            sProductIs = Mid(sTheSN, 1, index - 1)
            ' The product field must equal the ID set through SetProductID, otherwise the trial
            ' fallback decides.
            If sProductIs <> sProductID Then
                GoTo LocalHardBail
            End If
            ' Len(sProductID) equals the field's length here because the match above has passed.
            index = Len(sTheSN) - Len(sProductID) - 1
            sTheSN = Mid(sTheSN, Len(sProductID) + 2, index + 1)

            index = InStr(sTheSN, ",")
            sUserID = Mid(sTheSN, 1, index - 1)
            ' The decoded sUserID is kept even when no expected ID was supplied, and the UserIDis
            ' getter returns it.
            If sUserIDis <> "" And sUserIDis <> Nothing Then
                If sUserIDis <> sUserID Then
                    GoTo LocalHardBail
                End If
            End If
            index = Len(sTheSN) - Len(sUserID) - 1
            sTheSN = Mid(sTheSN, Len(sUserID) + 2, index + 1)

            index = InStr(sTheSN, ",")
            sTrialDateStr = Mid(sTheSN, 1, index - 1)
            ' The trial field must be empty or exactly six characters, read below as two month
            ' digits followed by a four-digit year.
            If sTrialDateStr <> "" And sTrialDateStr <> Nothing Then
                If Len(sTrialDateStr) <> 6 Then
                    GoTo LocalHardBail
                End If
            End If
            index = Len(sTheSN) - Len(sTrialDateStr) - 1
            sTheSN = Mid(sTheSN, Len(sTrialDateStr) + 2, index + 1)

            ' Add a month to the date
            nMonthNum = Val(Mid(sTrialDateStr, 1, 2))
            ' An empty trial field makes both Val results 0, which equals Nothing for numbers, so
            ' a serial with no trial date skips the expiry block.
            If (nMonthNum = Nothing And Val(sTrialDateStr) = Nothing) Then
            Else
                ' Expiry is the first of the month after the field's month; month 12 rolls over to
                ' 1 and the year goes up by one, so month 12 of year N becomes "1/01/N+1".
                nMonthNum = Val(Mid(sTrialDateStr, 1, 2)) + 1
                nYearNum = Val(Mid(sTrialDateStr, 3, 4))
                If nMonthNum > 12 Then
                    nMonthNum = 1
                    nYearNum = nYearNum + 1
                End If
                ' Str puts a leading space before positive numbers, which LTrim removes so the
                ' month and year form an M/DD/YYYY-style string.
                sCurrentDateStr = LTrim(Str(nMonthNum)) & "/01/" & LTrim(Str(nYearNum))
                Dim nTrialExpires As Long
                nTrialExpires = GARRALIN001.JulianDateMMDDYYYY(sCurrentDateStr)
                Dim nNow As Long
                nNow = GARRALIN001.JulianDateMMDDYYYY("today")
                ' Both values come from JulianDateMMDDYYYY and are compared as numbers; their
                ' difference is shown to the user as the days left.
                If nNow > nTrialExpires Then
                    index = MsgBox("Your " & sFriendlyName & " software trial period has expired. The software will no longer run unless you purchase and register it. See " & sURL & " for more information on purchasing " & sFriendlyName & "(" & sProductID & ").", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, sFriendlyName & " - Thank you for your interest (267)")
                    Shell("c:\program files\internet explorer\iexplore.exe " & sPurchaseURL, AppWinStyle.MaximizedFocus, True, -1)
                    Return False
                Else
                    ' A trial that is still in date shows this notice and opens the purchase page,
                    ' then goes on to the final literal check.
                    index = MsgBox("Thanks for trying " & sFriendlyName & ".  Your software expires in " & Str(nTrialExpires - nNow) & " days.  See " & sPurchaseURL & " for more information on purchasing " & sFriendlyName & "(" & sProductID & ").", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, sFriendlyName & " - Trial Period Will Expire Soon! (273)")
                    Shell("c:\program files\internet explorer\iexplore.exe " & sPurchaseURL, AppWinStyle.MaximizedFocus, True, -1)
                End If
            End If

            ' Once every field has been consumed, the remainder must be exactly this literal,
            ' otherwise the trial fallback decides.
            If sTheSN <> "GARRALIN," Then GoTo LocalHardBail
            bGotSN = True
            Return True
        End If
        ' If we've failed this test, then let's at least make sure the software was 
        ' installed as a trial; it was bought and registered in a registry thief-defeat manner.
LocalHardBail:
        ' bQ is set when SharewareCheck has already shown a hard-expiry message, and then the
        ' invalid-serial box is skipped.
        If Not SharewareCheck() Then
            If Not bQ Then
                index = MsgBox("Your " & sFriendlyName & " software serial number is invalid--this software cannot run until the serial number is valid. See " & sURL & " to contact us for support.", MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, sFriendlyName & " (" & sProductID & ") - Serial Number Is NOT valid (287)")
            End If
            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Changing this after a check makes later calls read a different stored serial and a different
    ''' trial section.
    ''' </summary>
    Public WriteOnly Property SetP3() As String
        Set(ByVal Value As String)
            P3 = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the user ID decoded by the last CheckSN, while the setter stores the
    ''' expected ID, so reading back does not return the value that was written.
    ''' </summary>
    Public Property UserIDis() As String
        Get
            Return sUserID
        End Get
        Set(ByVal Value As String)
            sUserIDis = Value
        End Set
    End Property

    Public WriteOnly Property SetProductID() As String
        Set(ByVal Value As String)
            sProductID = Value
        End Set
    End Property
    Public WriteOnly Property SetURL() As String
        Set(ByVal Value As String)
            sURL = Value
        End Set
    End Property
    Public WriteOnly Property SetFriendlyName() As String
        Set(ByVal Value As String)
            sFriendlyName = Value
        End Set
    End Property
    Public WriteOnly Property SetBetaDeathMonth() As String
        Set(ByVal Value As String)
            sBetaDeathMonth = Value
        End Set
    End Property
    Public WriteOnly Property SetBetaDeathYear() As String
        Set(ByVal Value As String)
            sBetaDeathYear = Value
        End Set
    End Property
    Public WriteOnly Property SetIsDemoVersion() As Boolean
        Set(ByVal Value As Boolean)
            bDemoVersion = Value
        End Set
    End Property
    Public WriteOnly Property SetIsBetaVersion() As Boolean
        Set(ByVal Value As Boolean)
            bBetaVersion = Value
        End Set
    End Property
    Public WriteOnly Property SetPurchaseURL() As String
        Set(ByVal Value As String)
            sPurchaseURL = Value
        End Set
    End Property
    Public WriteOnly Property SetLengthOfTrialInDays() As Short
        Set(ByVal Value As Short)
            nTrialLengthInDays = Value
        End Set
    End Property
    ''' <summary>
    ''' Any string accepted by JulianDateMMDDYYYY; when set, it overrides the stored trial start day
    ''' in SharewareCheck.
    ''' </summary>
    Public WriteOnly Property SetTestDateToday() As String
        Set(ByVal Value As String)
            sTestDateNow = Value
        End Set
    End Property
    Public ReadOnly Property GetReenterSN() As Boolean
        Get
            Return bNeedSNEntered
        End Get
    End Property

    ''' <summary>
    ''' Writes sFirstDate exactly as it is, so it must already be encrypted; every shown caller
    ''' assigns an Encrypt result just before calling.
    ''' </summary>
    Private Sub SaveRegSetting()
        SaveSetting("Adode Products", "DI" & P3, "Lang", sFirstDate)
    End Sub

    ''' <summary>
    ''' Runs the trial on one stored encrypted number: an empty value means a first run and records
    ''' today's day number, values of 50000 or more are taken as the start day, and smaller values
    ''' are tamper counters. Paths that block use Exit Function or Return False, and every other
    ''' path reaches Return True.
    ''' </summary>
    Private Function SharewareCheck() As Boolean
        Dim GARRALIN001 As New Class_GARRALIN001.Class_GARRALIN001
        Dim IHSsec As New IHSsecurityClass
        Dim nExpiresAt As Integer
        Dim nValueVal As Integer
        Dim dummyStr As String
        ' Builds MMDDYYYY: month 3, day 7 gives "03", then "037", which has three characters and
        ' becomes "0307" before the year is appended.
        Dim sToday As String = CStr(Today.Month)
        If Len(sToday) = 1 Then sToday = "0" & sToday
        sToday = sToday & CStr(Today.Day)
        If Len(sToday) = "3" Then sToday = Mid(sToday, 1, 2) & "0" & Mid(sToday, 3, 1)
        sToday = sToday & CStr(Today.Year)
        ' Despite its name, this holds today's day number and serves as "now" in the comparisons
        ' below.
        nExpiresAt = GARRALIN001.JulianDateMMDDYYYY(sToday)
        sFirstDate = GetSetting("Adode Products", "DI" & P3, "Lang", "")
        ' An undecryptable value comes back as an "err" string, which leads to the tamper branch
        ' below.
        dummyStr = IHSsec.Decrypt(sFirstDate, PRODUCTKEYCODE)
        If sTestDateNow <> "" And sTestDateNow <> Nothing Then
            dummyStr = GARRALIN001.JulianDateMMDDYYYY(sTestDateNow)
        End If
        sFirstDate = dummyStr
        ' First run: the encrypted day number for today is stored, and the trial end date (today
        ' plus the trial length) is shown; the run is allowed whichever button is pressed.
        If sFirstDate = "" Or sFirstDate = Nothing Then
            sFirstDate = IHSsec.Encrypt(nExpiresAt.ToString, PRODUCTKEYCODE)
            SaveRegSetting()
            sFirstDate = GARRALIN001.JulianToCal(nExpiresAt + nTrialLengthInDays, 1)
            If MsgBox("Your trial of " & sFriendlyName & " software will continue through " & Chr(13) & Chr(10) & sFirstDate & Chr(13) & Chr(10) & "Do you want to purchase a registered copy now?", MsgBoxStyle.YesNo, sFriendlyName & " (" & sToday & ") (418)") = MsgBoxResult.No Then
                SharewareCheck = True
            Else
                Shell("c:\program files\internet explorer\iexplore.exe " & sPurchaseURL, AppWinStyle.MaximizedFocus, True, -1)
            End If
        ElseIf LCase(dummyStr) = "err" Then
            ' Someone deliberately scratched the "count" value; assume that they've already seen the game and
            ' don't even allow them to play by peppering at them.
            sFirstDate = IHSsec.Encrypt("1", PRODUCTKEYCODE)
            SaveRegSetting()
            MsgBox("Your " & sFriendlyName & " registration and trial has been tampered with. You need to register your software now or it will time out irrevocably.  You can use it only 3 more times before it fails completely.", MsgBoxStyle.Critical, sFriendlyName & " (431)")
            Shell("c:\program files\internet explorer\iexplore.exe " & sPurchaseURL, AppWinStyle.MaximizedFocus, True, -1)
        Else
            sFirstDate = dummyStr
            ' Val of non-numeric text is 0, which the checks below treat as a counter.
            nValueVal = Val(dummyStr)
            ' Counters 25 and 50 step up once and allow the run. Below 3, the counter steps up
            ' each run, so after a reset to 1 the runs at 1 and 2 are allowed and the value 3 then
            ' blocks every later run.
            If nValueVal = 25 Or nValueVal = 50 Then
                sFirstDate = IHSsec.Encrypt((nValueVal + 1).ToString, PRODUCTKEYCODE)
                SaveRegSetting()
                MsgBox("Your " & sFriendlyName & " registration and trial has been tampered with and you have ignored all warnings.  This software has expired.  You have only this chance to purchase and register it properly", MsgBoxStyle.Critical, sFriendlyName & " (447)")
            ElseIf nValueVal < 3 Then
                sFirstDate = IHSsec.Encrypt((nValueVal + 1).ToString, PRODUCTKEYCODE)
                SaveRegSetting()
                MsgBox("Your " & sFriendlyName & " registration and trial has been tampered with. You need to purchase and register your software now or it will time out irrevocably.  You're on borrowed time.", MsgBoxStyle.Critical, sFriendlyName & " (453)")
            Else
                ' Any other counter below 50000 ends the trial: bQ is set and the function exits
                ' with its default False.
                If nValueVal < 50000 Then
                    MsgBox("Your trial " & sFriendlyName & " software was tampered with and has expired.  Purchase and register now if you want to continue to use this software.", MsgBoxStyle.Critical, sFriendlyName & " (457)")
                    Shell("c:\program files\internet explorer\iexplore.exe " & sPurchaseURL, AppWinStyle.MaximizedFocus, True, -1)
                    bQ = True
                    Exit Function
                ElseIf nTrialLengthInDays > 0 Then
                    sFirstDate = GARRALIN001.JulianToCal(nValueVal + nTrialLengthInDays, 1)
                    ' The trial runs through start day plus trial length inclusive: start day N
                    ' with a 30-day trial allows every run while today's day number is N+30 or
                    ' less.
                    If (nValueVal + nTrialLengthInDays) >= nExpiresAt Then
                        If MsgBox("Your " & nTrialLengthInDays.ToString & " day " & sFriendlyName & " software trial will continue through " & Chr(13) & Chr(10) & sFirstDate & Chr(13) & Chr(10) & "Do you want to purchase and register now?", MsgBoxStyle.YesNo, sFriendlyName & " (" & sToday & " -- 473)") = MsgBoxResult.No Then
                            SharewareCheck = True
                        Else
                            'Bring up web page
                            Shell("c:\program files\internet explorer\iexplore.exe " & sPurchaseURL, AppWinStyle.MaximizedFocus, True, -1)
                        End If
                    Else
                        MsgBox("Your " & nTrialLengthInDays.ToString & " day trial of " & sFriendlyName & " software expired on " & sFirstDate & ".", MsgBoxStyle.OkOnly, sFriendlyName & " (481)")
                        ' bQ stops CheckSN from adding its invalid-serial message to this one.
                        bQ = True
                        'Bring up web page
                        Shell("c:\program files\internet explorer\iexplore.exe " & sPurchaseURL, AppWinStyle.MaximizedFocus, True, -1)
                        Exit Function
                    End If
                Else
                    ' Returns False with no message and bQ left unset, so CheckSN then shows its
                    ' invalid-serial message.
                    Return False
                End If
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns an empty string for a registered copy or when the user chooses to buy; otherwise it
    ''' returns the reminder text. It treats the stored value as a start day, so it relies on
    ''' SharewareCheck having stored one.
    ''' </summary>
    Public Function PesterThemToBuyIt() As String
        Dim GARRALIN001 As New Class_GARRALIN001.Class_GARRALIN001
        Dim nValueVal As Integer
        Dim dummyStr As String
        ' Are they a registered user?   bGotSN
        If bGotSN = True Then Return ""

        ' Nope.  Then let's give them a nudge.
        IHSsec = New IHSsecurityClass
        sFirstDate = GetSetting("Adode Products", "DI" & P3, "Lang", "")
        dummyStr = IHSsec.Decrypt(sFirstDate, PRODUCTKEYCODE)
        nValueVal = Val(dummyStr)
        ' Adds the trial length to the decrypted start day and converts the result back to a
        ' calendar date for the reminder.
        sFirstDate = GARRALIN001.JulianToCal(nValueVal + nTrialLengthInDays, 1)
        If MsgBox("Your trial of " & sFriendlyName & " software will continue through " & Chr(13) & Chr(10) & sFirstDate & Chr(13) & Chr(10) & "Do you want to purchase a registered copy now?", MsgBoxStyle.YesNo, sFriendlyName & " (503)") = MsgBoxResult.No Then
            Return ("Your trial of " & sFriendlyName & " software will continue through " & Chr(13) & Chr(10) & sFirstDate & Chr(13) & Chr(10) & "Do you want to purchase a registered copy now?")
        Else
            'Bring up web page
            Shell("c:\program files\internet explorer\iexplore.exe " & sPurchaseURL, AppWinStyle.MaximizedFocus, True, -1)
        End If
        Return ""

    End Function

End Class
