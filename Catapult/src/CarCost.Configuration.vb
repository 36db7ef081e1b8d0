Namespace Catapult
Partial Public Class CarCost
    Inherits System.Windows.Forms.Form


    ' The configuration file name, "\" & name & ".cfg", joined to Application.StartupPath.
    Private CFGname As String
    ' The parser's pending keyword: set while a value's closing tag has not been read yet.
    Private sPendingKeyword As String
    Private bNewCfg As Boolean = True

    Private ReadOnly Property sThisConfiguration() As String
        Get
            Return Application.StartupPath & CFGname
        End Get
    End Property
    Private Sub SaveThisConfigurationToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SaveThisConfigurationToolStripMenuItem.Click
        ' Application.StartupPath has no trailing separator, so the name keeps its leading
        ' backslash. A TextBox71 of "Civic" gives "\Civic.cfg".
        If CFGname = "" Or CFGname = vbNullString Then CFGname = "\CarCost.cfg" 'default name       
        'If the user had renamed (saved as...) during this session, TextBox71 *should* contain the new file name
        If TextBox71.Text <> "" And TextBox71.Text <> vbNullString Then CFGname = "\" & TextBox71.Text & ".cfg"



        Try
            ' File number 1 must be free before FileOpen uses it again.
            FileClose(1)

            ' Output mode creates the file or overwrites it completely, so every field has to be
            ' written on each save.
            FileOpen(1, Application.StartupPath & CFGname, OpenMode.Output, OpenAccess.Write)
            ' The loader compares the first line with exactly this text and rejects the file
            ' otherwise.
            Print(1, "<CarCost>" & vbCrLf)
            ' One entry per line, <key>value</key>. Any key added here also needs a case in
            ' ParseCFGData.
            Print(1, "<1>" & Trim(TextBox1.Text) & "</1>" & vbCrLf)
            Print(1, "<2>" & Trim(TextBox2.Text) & "</2>" & vbCrLf)
            Print(1, "<3>" & Trim(TextBox3.Text) & "</3>" & vbCrLf)
            Print(1, "<4>" & Trim(TextBox4.Text) & "</4>" & vbCrLf)
            Print(1, "<5>" & Trim(TextBox5.Text) & "</5>" & vbCrLf)
            Print(1, "<6>" & Trim(TextBox6.Text) & "</6>" & vbCrLf)
            Print(1, "<7>" & Trim(TextBox7.Text) & "</7>" & vbCrLf)
            Print(1, "<14>" & Trim(TextBox14.Text) & "</14>" & vbCrLf)
            Print(1, "<15>" & Trim(TextBox15.Text) & "</15>" & vbCrLf)
            Print(1, "<16>" & Trim(TextBox16.Text) & "</16>" & vbCrLf)
            Print(1, "<17>" & Trim(TextBox17.Text) & "</17>" & vbCrLf)
            Print(1, "<18>" & Trim(TextBox18.Text) & "</18>" & vbCrLf)
            Print(1, "<19>" & Trim(TextBox19.Text) & "</19>" & vbCrLf)
            Print(1, "<20>" & Trim(TextBox20.Text) & "</20>" & vbCrLf)
            Print(1, "<21>" & Trim(TextBox21.Text) & "</21>" & vbCrLf)
            Print(1, "<22>" & Trim(TextBox22.Text) & "</22>" & vbCrLf)
            Print(1, "<23>" & Trim(TextBox23.Text) & "</23>" & vbCrLf)
            Print(1, "<24>" & Trim(TextBox24.Text) & "</24>" & vbCrLf)
            Print(1, "<27>" & Trim(TextBox27.Text) & "</27>" & vbCrLf)
            Print(1, "<28>" & Trim(TextBox28.Text) & "</28>" & vbCrLf)
            Print(1, "<29>" & Trim(TextBox29.Text) & "</29>" & vbCrLf)
            Print(1, "<30>" & Trim(TextBox30.Text) & "</30>" & vbCrLf)
            Print(1, "<31>" & Trim(TextBox31.Text) & "</31>" & vbCrLf)
            Print(1, "<38>" & Trim(TextBox38.Text) & "</38>" & vbCrLf)
            Print(1, "<39>" & Trim(TextBox39.Text) & "</39>" & vbCrLf)
            Print(1, "<53>" & Trim(TextBox53.Text) & "</53>" & vbCrLf)
            Print(1, "<60>" & Trim(TextBox60.Text) & "</60>" & vbCrLf)
            Print(1, "<70>" & Trim(TextBox70.Text) & "</70>" & vbCrLf)
            Print(1, "<71>" & Trim(TextBox71.Text) & "</71>" & vbCrLf)
            Print(1, "<72>" & Trim(TextBox72.Text) & "</72>" & vbCrLf)
            Print(1, "<75>" & Trim(TextBox75.Text) & "</75>" & vbCrLf)

            ' Checked.ToString writes "True" or "False", which CBool reads back on load.
            Print(1, "<R1>" & Trim(RadioButton1.Checked.ToString) & "</R1>" & vbCrLf)
            Print(1, "<R2>" & Trim(RadioButton2.Checked.ToString) & "</R2>" & vbCrLf)
            Print(1, "<R3>" & Trim(RadioButton3.Checked.ToString) & "</R3>" & vbCrLf)

            Print(1, "<C1>" & Trim(CheckBox1.Checked.ToString) & "</C1>" & vbCrLf)

            Print(1, "</CarCost>" & vbCrLf)
            FileClose(1)
        Catch ex As Exception
            MsgBox("Unable to save configuration data: " & vbCrLf & Err.Description, MsgBoxStyle.Critical, Me.Text & " (Err 303)")
        End Try
    End Sub


    Private Sub LoadConfigFile()
        Dim bButtons As Boolean = False
        Dim sLine As String
        Dim nQ, nR As Int16

        If CFGname = "" Or CFGname = vbNullString Then CFGname = "\CarCost.cfg" 'default name       

        'If the user had renamed (saved as...) during this session, TextBox71 *should* contain the new file name
        If TextBox71.Text <> "" And TextBox71.Text <> vbNullString Then CFGname = "\" & TextBox71.Text & ".cfg"

        FileClose(1)
        Try
            FileOpen(1, Application.StartupPath & CFGname, OpenMode.Input, OpenAccess.Read)
            ' This is reached only once the file has opened.
            bNewCfg = False
            sLine = LineInput(1) : If Not sLine = "<CarCost>" Then FileClose(1) : MsgBox(sThisConfiguration & " is not a CarCost configuration file--try again.", vbCritical, Me.Text & " (6019)") : Exit Sub

            ' If the file ends without </CarCost>, the loop falls through and the percentages are
            ' still recalculated below.
            Do Until EOF(1)
                sLine = LineInput(1)
                Select Case sLine
                    Case "</CarCost>"
                        FileClose(1)
                        Call CalcDepreciationPCs()
                        Exit Sub
                    Case Else

                End Select
                ' nQ, nR and bButtons are passed ByVal, so changes made inside ParseCFGData do not
                ' come back here.
                ParseCFGData(sLine, bButtons, nQ, nR)
            Loop

        Catch
            'this exception block handles the missing configuration files for *other* CarCost users
            GoTo TheEnd
        End Try
        FileClose(1)
        Call CalcDepreciationPCs()
TheEnd:

    End Sub

    ''' <summary>
    ''' Reads one settings line of the form &lt;key&gt;value&lt;/key&gt; and puts the value into the
    ''' matching control. The field sPendingKeyword carries a keyword from one call to the next whenever a line's
    ''' closing tag was not matched.
    ''' </summary>
    Private Sub ParseCFGData(ByVal sL As String, _
                             ByVal bButtons As Boolean, _
                             ByVal nQ As Short, _
                             ByVal nR As Short)

        Dim nZ As Int16

        Try
            Dim sHolder As String = sL
            Dim sU As String = Nothing

            Select Case sL
                ' A blank line is ignored unless a keyword is pending. If one is, that field is
                ' given a line break.
                Case "", vbNullString
                    If sPendingKeyword = "" Or sPendingKeyword = vbNullString Then Exit Sub

                    sL = vbCrLf                         'sent in line had length zero so we know the target word is...
                    nR = Len(sL)                        'forced to the end of the open-std usage
                    sU = UCase(sPendingKeyword)
                    sHolder = ""
                    nZ = Len(sU)

                Case Else
                    If sPendingKeyword <> "" And sPendingKeyword <> vbNullString Then
                        ' A keyword is still pending from an earlier line, so check whether this
                        ' line ends with "</keyword>". For sPendingKeyword = "71" and "Ford</71>", sHolder is
                        ' "</71>", it matches, and sL is cut to "Ford".
                        sHolder = Mid(sL, Len(sL) - Len(sPendingKeyword) - 2)     'this should strip off the </ and the closing >
                        If Mid(sHolder, 1, 2) = "</" Then           'if the first two characters are </ then we're at the *end* of a data block
                            sHolder = Mid(sHolder, 3, Len(sHolder) - 3)
                            If sHolder = sPendingKeyword Then
                                sL = Mid(sL, 1, Len(sL) - Len(sHolder) - 3)
                                sU = UCase(sPendingKeyword)
                                sPendingKeyword = ""
                                nZ = Len(sU)
                                GoTo TheFinalPart     'This call ends it
                            End If
                        End If
                    End If

                    ' Worked example for "<14>123</14>": nQ = 4, so sU = "14". sL then becomes
                    ' "123</14>", nR = 5, sV = "/14", and the tag is cut to leave "123".
                    nQ = InStr(sL, ">")                             'this is the beginning place of the data we want so...
                    If nQ < 0 And (sPendingKeyword = "" Or sPendingKeyword = vbNullString) Then             'look for a ">"  ...if it's missing then...  
                        MsgBox("CAUTION: your config file is corrupt at line:" & vbCrLf & sHolder, MsgBoxStyle.Critical, "OBDANIA®--Job-1 (1319)")
                    End If
                    ' With no ">" in the line, nQ is 0 and the length passed to Mid is negative.
                    ' Mid throws, and the Catch below reports the entry.
                    sU = Mid$(sL, 2, nQ - 2)            'sU should contain the keyword ("1", "BUT", "MONTH", etc.) :==> UCASE when compared
                    nZ = Len(sU)

                    If Mid(sU, 1, 1) = "/" Then                                              'this is my extra at the end of new elements and is skipped
                        If _
                            UCase(Mid(sU, 2, Len(nZ - 1))) = UCase(sPendingKeyword) _
                        Then
                            sU = sPendingKeyword                                              'doc as no slash before the actual closing
                            sPendingKeyword = ""
                            sL = Mid(sL, 1, Len(sL) - nZ - 2)
                            GoTo TheFinalPart             'tie up some loose strings...
                        End If
                    End If

                    ' Keep the keyword in sPendingKeyword, so that if the closing tag is not on this line, the
                    ' next call can finish the entry.
                    sPendingKeyword = sU
                    If sPendingKeyword = "BUT" Then bButtons = True : Exit Sub      'they'll be written to the BUTTONS repository later --- after possible negation is set
                    sL = Mid(sL, nQ + 1, Len(sL) - nQ) 'this puts the ending tag/data into sL
                    ' This is the length of the closing tag "</keyword>", for example 5 for
                    ' "</14>".
                    nR = Len(sU) + 3             'format of esch keyword-containing line is 1) starting tag, 2) the data, 3) the ending tag with a slash

                    'UCASE$ the ending tag and the keyword and compare
                    Dim sV As String = UCase(Mid(sL, Len(sL) - nR + 2, Len(sU) + 1))
                    sU = UCase(sU)
                    If sV <> "/" & sU Then
                    Else
                        sPendingKeyword = ""
                        sL = Mid(sL, 1, Len(sL) - nR)  'remove the ending tag from sL
                    End If
            End Select
            '-------------------------------------------------------------------
TheFinalPart:
            ' These keys must match the ones written by the save routine. An unknown key shows
            ' message 6109.
            Select Case sU
                Case "1" : TextBox1.Text = sL
                Case "2" : TextBox2.Text = sL
                Case "3" : TextBox3.Text = sL
                Case "4" : TextBox4.Text = sL
                Case "5" : TextBox5.Text = sL
                Case "6" : TextBox6.Text = sL
                Case "7" : TextBox7.Text = sL
                Case "14" : TextBox14.Text = sL
                Case "15" : TextBox15.Text = sL
                Case "16" : TextBox16.Text = sL
                Case "17" : TextBox17.Text = sL
                Case "18" : TextBox18.Text = sL
                Case "19" : TextBox19.Text = sL
                Case "20" : TextBox20.Text = sL
                Case "21" : TextBox21.Text = sL
                Case "22" : TextBox22.Text = sL
                Case "23" : TextBox23.Text = sL
                Case "24" : TextBox24.Text = sL
                Case "27" : TextBox27.Text = sL
                Case "28" : TextBox28.Text = sL
                Case "29" : TextBox29.Text = sL
                Case "30" : TextBox30.Text = sL
                Case "31" : TextBox31.Text = sL
                Case "38" : TextBox38.Text = sL
                Case "39" : TextBox39.Text = sL
                Case "53" : TextBox53.Text = sL
                Case "60" : TextBox60.Text = sL
                Case "70" : TextBox70.Text = sL
                ' Loading 71 also sets the group caption, and TextBox71 later decides the settings
                ' file name.
                Case "71" : TextBox71.Text = sL : GroupBox2.Text = sL & " Purchase"
                Case "72"
                    TextBox72.Text = sL

                Case "75" : TextBox75.Text = sL

                ' CBool reads back the "True"/"False" text written by Checked.ToString. Any other
                ' text throws and ends up in the Catch.
                Case "R1" : RadioButton1.Checked = CBool(sL)
                Case "R2" : RadioButton2.Checked = CBool(sL)
                Case "R3" : RadioButton3.Checked = CBool(sL)
                Case "C1" : CheckBox1.Checked = CBool(sL)

                Case Else       'Trap for wrong info loaded
                    MsgBox("Caution--your configuration file has an entry for " & sPendingKeyword & " that is not valid in this version of the Workshop or is corrupt", MsgBoxStyle.Critical, Me.Text & " (6109)")
            End Select

        Catch
            MsgBox("Caution--your configuration file has an entry for " & sPendingKeyword & " that is not valid in this version of the Workshop or is corrupt", vbCritical, Me.Text & " (6111)")
        End Try

    End Sub

    Private Sub OpenAConfigurationToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles OpenAConfigurationToolStripMenuItem.Click
        ' Opening goes through Button3's click handler, so both routes behave the same.
        Button3.PerformClick()

    End Sub

    ''' <summary>
    ''' Each call pairs a value box with the box that shows its percentage.
    ''' </summary>
    Private Sub CalcDepreciationPCs()
        ActualDepreciationCalcs(TextBox2, TextBox9)
        ActualDepreciationCalcs(TextBox3, TextBox10)
        ActualDepreciationCalcs(TextBox4, TextBox11)
        ActualDepreciationCalcs(TextBox5, TextBox12)
        ActualDepreciationCalcs(TextBox6, TextBox13)

    End Sub

    ''' <summary>
    ''' Shows the percentage of the TextBox1 price that the given value has lost, to two decimals.
    ''' For example, 30000 against 20000 gives 10000 / 30000 * 10000 = 3333.33, stored in the
    ''' Integer as 3333, shown as "33.33". A blank or zero price makes the quotient infinite or NaN,
    ''' and storing that in x throws.
    ''' </summary>
    Private Sub ActualDepreciationCalcs(ByVal DownTextBox As TextBox, ByRef DepTextBox As TextBox)
        Dim x As Integer

        x = Val(TextBox1.Text) - Val(DownTextBox.Text)
        x = x / Val(TextBox1.Text) * 10000

        DepTextBox.Text = (x * 0.01).ToString

        '=---------------------------
        'Math manipulations (above) of interger values sometimes return XX.X0 or XX.0 to the display --- this adds back
        '  the *trailing* zero(es) (as necessary)
        x = Len(DepTextBox.Text) - InStr(DepTextBox.Text, ".")     'figure out how many zeros to add
        ' Without a "." InStr returns 0 and x holds the whole length, so this test has to come
        ' before the x checks.
        If InStr(DepTextBox.Text, ".") = 0 Then
            DepTextBox.Text &= ".00"
        ElseIf x = 0 Then
            DepTextBox.Text &= "00"
        ElseIf x = 1 Then
            DepTextBox.Text &= "0"
        End If
    End Sub

    Private Sub ToolStripButton1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        SaveThisConfigurationToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Button3.PerformClick()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Button2.PerformClick()
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        Button1.PerformClick()
    End Sub

    Private Sub KelleyBlueBookToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles KelleyBlueBookToolStripMenuItem.Click
        ' The quotes keep a browser path containing spaces together as one program name.
        Shell("""" & sUseBrowser & """ " & "www.kbb.com", AppWinStyle.MaximizedFocus)
    End Sub

    Private Sub EdToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles EdToolStripMenuItem.Click
        Shell("""" & sUseBrowser & """ " & "www.edmunds.com", AppWinStyle.MaximizedFocus)
    End Sub

    Private Sub NADAcomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NADAcomToolStripMenuItem.Click
        Shell("""" & sUseBrowser & """ " & "www.NADAguides.com", AppWinStyle.MaximizedFocus)
    End Sub

    Private Sub CarPricescomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CarPricescomToolStripMenuItem.Click
        Shell("""" & sUseBrowser & """ " & "www.CarPrices.com", AppWinStyle.MaximizedFocus)
    End Sub

    Private Sub AutowebcomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutowebcomToolStripMenuItem.Click
        Shell("""" & sUseBrowser & """ " & "www.AutoWeb.com", AppWinStyle.MaximizedFocus)
    End Sub

    Private Sub AutoByTelcomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutoByTelcomToolStripMenuItem.Click
        Shell("""" & sUseBrowser & """ " & "www.AutoByTel.com", AppWinStyle.MaximizedFocus)
    End Sub

    Private Sub BlackBookcomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BlackBookcomToolStripMenuItem.Click
        Shell("""" & sUseBrowser & """ " & "www.BlackBookUSA.com", AppWinStyle.MaximizedFocus)
    End Sub

    Private Sub AutomotivecomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AutomotivecomToolStripMenuItem.Click
        Shell("""" & sUseBrowser & """ " & "www.Automotive.com", AppWinStyle.MaximizedFocus)
    End Sub

End Class
End Namespace
