' Code-behind for the car-cost form: help menu items open a browser through Shell, Button3 loads a
' named .cfg configuration, and Button2 runs the whole calculation pass. The calculation methods
' share no variables; they pass values only through the form's text boxes, with each reading
' fields that earlier steps or the user wrote. For that reason Button2 calls them in a fixed
' order: MinVehicleCalcs, BigPurchaseCalcs, InvestmentWork, then ReformatValues last. The Min and
' Big methods derive the loan, depreciation, interest, maintenance and fuel figures and total
' them.
Imports Class_GARRALIN001
Imports Class_GARRALIN001Online
Namespace Catapult
Partial Public Class CarCost
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' All three menu handlers start this executable through Shell. The path holds spaces, so every
    ''' caller wraps it in Chr(34) quotes.
    ''' </summary>
    Private sUseBrowser As String = "c:\program files\internet explorer\iexplore.exe"

    Private Sub UsageInstructionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsageInstructionsToolStripMenuItem.Click
        ' Both the browser path and the help page path are quoted, because either may contain
        ' spaces.
        Shell(Chr(34) & Me.sUseBrowser & Chr(34) & " " & Chr(34) & Application.StartupPath & "\Docset\CarCost.html" & Chr(34), AppWinStyle.MaximizedFocus)
    End Sub
    Private Sub WwwOBDANIAcomToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles WwwOBDANIAcomToolStripMenuItem.Click
        Shell(Chr(34) & Me.sUseBrowser & Chr(34) & " " & "www.example-site.example", AppWinStyle.MaximizedFocus)
    End Sub
    Private Sub OnlineInformationToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OnlineInformationToolStripMenuItem.Click
        ' If Shell throws, the same command line is written to a batch file, and that file is run
        ' instead.
        Try
            Shell(Chr(34) & Me.sUseBrowser & Chr(34) & " " & Chr(34) & "http://www.example-site.example/CarCost1/default.aspx" & Chr(34), AppWinStyle.NormalFocus)
        Catch ex As Exception
            ' Any earlier batch file is deleted before file number 1 is reopened for output, so
            ' the file holds just this one command.
            If Dir("c:\catapult.bat") <> "" Then Kill("c:\catapult.bat")
            FileOpen(1, "c:\catapult.bat", OpenMode.Output, OpenAccess.Write)
            Print(1, Chr(34) & Me.sUseBrowser & Chr(34) & " " & Chr(34) & "http://www.example-site.example/CarCost1/default.aspx" & Chr(34))
            FileClose(1)
            Shell("c:\catapult.bat", AppWinStyle.NormalNoFocus)
        End Try
    End Sub
    ''' <summary>
    ''' Standard amortized payment: balance times r / (1 - (1 + r)^-n), with r the annual percent /
    ''' 100 / 12. For example, 10000 over 60 months at 6% gives r = 0.005 and a payment of 193.33. A
    ''' zero rate pays the balance in equal parts, 10000 / 60 = 166.67.
    ''' </summary>
    Private Function PAYMENTIS(ByVal dBalance As Double, ByVal nPeriods As Integer, ByVal dIntR As Double) As Double
        Dim dIntR2, dayfactor As Double
        dIntR2 = dIntR / 100 / 12
        ' This is computed even for a zero rate, where it becomes 0; the next line then replaces
        ' it before any division by it.
        dayfactor = 1 - ((1 + dIntR2) ^ (-nPeriods))
        If dIntR2 = 0 Then dayfactor = 1 / nPeriods Else dayfactor = dIntR2 / dayfactor
        ' Adds just over half a cent and truncates to cents, which rounds half up: 193.328 plus
        ' 0.005 is 193.333, giving 19333 cents, or 193.33.
        PAYMENTIS = Int(((dBalance * dayfactor) + 0.005000001) * 100) / 100
    End Function
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        Dim nG1, nG2 As Short
        Dim bTest As Boolean
        OpenFileDialog1.DefaultExt = ".cfg"
        OpenFileDialog1.Title = "Use this .cfg file"
        OpenFileDialog1.InitialDirectory = Application.StartupPath
        OpenFileDialog1.Filter = "*.cfg|*.cfg|all|*.*"
        OpenFileDialog1.ReadOnlyChecked = False
        OpenFileDialog1.CheckFileExists = True
        Try
            If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Return
            CFGname = Replace(OpenFileDialog1.FileName, "/", "\")
        Catch ex As Exception
            Return
        End Try
        ' The loop leaves nG2 one past the last backslash. For "C:\cfg\car.cfg" the backslashes
        ' are at 3 and 7, so nG2 = 8 and Mid takes 14 - 7 = 7 characters, "car.cfg". With no
        ' backslash, nG2 stays 1 and the whole name is kept.
        nG1 = 1 : nG2 = 1
        Do
            nG1 = InStr(nG1, CFGname, "\")
            bTest = (nG1 > 0)
            If Not bTest Then Exit Do
            nG2 = nG1 + 1 : nG1 = nG1 + 1
        Loop
        nG1 = nG2 - 1
        CFGname = Mid(CFGname, nG2, Len(CFGname) - nG1)
        ' Cuts at the first ".cfg", turning "car.cfg" into "car". The bare name is shown in
        ' TextBox71 before LoadConfigFile runs.
        nG1 = InStr(CFGname, ".cfg")
        bTest = (nG1 > 0)
        If bTest Then CFGname = Mid(CFGname, 1, nG1 - 1)
        TextBox71.Text = CFGname
        LoadConfigFile()
    End Sub
    Private Sub MinVehicleCalcs()
        Dim nInte As Double
        Dim nMonths As Integer
        Dim nDefault As Short
        nDefault = 0 : nMonths = 0
        Dim nYears As Short
        Dim nMiles As Integer
        ' Assigning to a Short rounds, so adding 0.49 rounds nearly any part year up. 24 months
        ' give 2.49, so 2 years; 25 months give 2.57, so 3 years. Miles are TextBox70 times these
        ' whole years.
        nYears = Val(TextBox23.Text) / 12 + 0.49 : nMiles = Val(TextBox70.Text) * nYears
        TextBox29.Visible = True : TextBox30.Visible = True : TextBox34.Visible = True : TextBox35.Visible = True
        Label35.ForeColor = Color.Black
        Label35.Text = "Loan Principle"
        ' A zero or blank TextBox27 ends the method here, after the label and visibility resets
        ' but before any figures are written.
        If Val(TextBox27.Text) <= 0 Then Return
        TextBox42.Text = TextBox21.Text : TextBox41.Text = TextBox22.Text
        ' TextBox40 is TextBox7 percent of TextBox27, for example 7 on 20000 gives 1400.
        nInte = Val(TextBox27.Text) * (Val(TextBox7.Text) * 0.01) : TextBox40.Text = nInte.ToString
        ' Starts from TextBox27, subtracts TextBox41 and TextBox42, and adds TextBox31, TextBox39
        ' and TextBox40. A result of zero or less hides the loan fields. A negative result is
        ' relabelled in red and shown as its absolute value.
        TextBox43.Text = Val(TextBox27.Text) - Val(TextBox41.Text) - Val(TextBox42.Text) + Val(TextBox31.Text) + Val(TextBox39.Text) + Val(TextBox40.Text)
        If Val(TextBox43.Text) <= 0 Then
            TextBox29.Visible = False : TextBox30.Visible = False : TextBox34.Visible = False : TextBox35.Visible = False
            Label72.Visible = False
        End If
        If Val(TextBox43.Text) < 0 Then
            Label35.Text = "Amount you keep"
            Label35.ForeColor = Color.Red
            TextBox43.Text = Val(TextBox43.Text) * (-1)
        End If
        ' Half of TextBox27 goes to TextBox56, or 40% when nYears plus TextBox28 exceeds 5.
        ' TextBox57 takes the rest: 20000 over 3 years with TextBox28 = 3 gives 8000 and 12000.
        TextBox56.Text = (Val(TextBox27.Text) * 0.5).ToString
        If nYears + Val(TextBox28.Text) > 5 Then TextBox56.Text = (Val(TextBox27.Text) * 0.4).ToString
        TextBox57.Text = (Val(TextBox27.Text) - Val(TextBox56.Text)).ToString
        ' TextBox67 is the smaller of TextBox27 and TextBox42. TextBox66 then takes what is left
        ' of TextBox27, capped at TextBox41. For 20000, 5000 and 3000, TextBox67 is 5000 and
        ' TextBox66 is min(15000, 3000), which is 3000.
        If (Val(TextBox27.Text) >= Val(TextBox42.Text)) Then
            TextBox67.Text = TextBox42.Text
        Else
            TextBox67.Text = TextBox27.Text
        End If
        If Val(TextBox67.Text) < Val(TextBox27.Text) Then
            nInte = (Val(TextBox27.Text) - Val(TextBox67.Text))
            If (nInte > Val(TextBox41.Text)) Then
                TextBox66.Text = TextBox41.Text
            Else
                TextBox66.Text = nInte.ToString
            End If
        Else
            TextBox66.Text = "0.00"
        End If
        TextBox65.Text = TextBox40.Text
        ' TextBox20 percent of TextBox27 is charged for each year after the first. TextBox39 is
        ' added to that in TextBox63.
        TextBox64.Text = (Val(TextBox20.Text) * Val(TextBox27.Text) * 0.01) * (nYears - 1)
        TextBox63.Text = (Val(TextBox64.Text) + Val(TextBox39.Text)).ToString
        ' TextBox31 is charged for each year after the first, and TextBox61 adds the first year
        ' back, so TextBox61 is nYears times TextBox31.
        TextBox62.Text = ((nYears - 1) * Val(TextBox31.Text)).ToString
        TextBox61.Text = (Val(TextBox31.Text) + Val(TextBox62.Text)).ToString
        TextBox59.Text = TextBox34.Text
        ' Maintenance is 4% a year when nYears plus TextBox28 exceeds 6, otherwise 3%. For example,
        ' 3 years on 10000 at 3% gives 900.
        If nYears + Val(TextBox28.Text) > 6 Then
            TextBox58.Text = (nYears * 0.04 * Val(TextBox27.Text)).ToString
            Label50.Text = "4%/year avg. estimated mntce"
        Else
            TextBox58.Text = (nYears * 0.03 * Val(TextBox27.Text)).ToString
            Label50.Text = "3%/year avg. estimated mntce"
        End If
        TextBox59.Text = TextBox34.Text
        ' TextBox59 is set to "0.00" when blank, so the total below always gets a number.
        If TextBox59.Text = "" Or TextBox59.Text = Nothing Then TextBox59.Text = "0.00"
        ' A blank or zero TextBox75 counts no fuel.
        If Val(TextBox75.Text) > 0 Then nInte = (nMiles / Val(TextBox75.Text)) * Val(TextBox53.Text) Else nInte = 0

        TextBox74.Text = CInt(nInte).ToString
        ' The total adds nine cost fields written above, each read back through Val.
        TextBox69.Text = (Val(TextBox57.Text) + Val(TextBox67.Text) + Val(TextBox66.Text) + Val(TextBox65.Text) + _
        Val(TextBox63.Text) + Val(TextBox61.Text) + Val(TextBox58.Text) + Val(TextBox59.Text) + Val(TextBox74.Text)).ToString
        nMonths = Val(TextBox23.Text) : Label56.Text = "Total estimated cost to drive this car " & nMonths.ToString & " months"
    End Sub

    Private Sub ReformatValues()
        ' Each result field is rewritten with GARRALIN001.DecimalToMoney applied to its Val. This
        ' runs only after all calculations have read the raw values.
        TextBox25.Text = GARRALIN001.DecimalToMoney(Val(TextBox25.Text))
        TextBox26.Text = GARRALIN001.DecimalToMoney(Val(TextBox26.Text))
        TextBox32.Text = GARRALIN001.DecimalToMoney(Val(TextBox32.Text))
        TextBox34.Text = GARRALIN001.DecimalToMoney(Val(TextBox34.Text))
        TextBox35.Text = GARRALIN001.DecimalToMoney(Val(TextBox35.Text))
        TextBox36.Text = GARRALIN001.DecimalToMoney(Val(TextBox36.Text))
        TextBox37.Text = GARRALIN001.DecimalToMoney(Val(TextBox37.Text))
        TextBox41.Text = GARRALIN001.DecimalToMoney(Val(TextBox41.Text))
        TextBox42.Text = GARRALIN001.DecimalToMoney(Val(TextBox42.Text))
        TextBox43.Text = GARRALIN001.DecimalToMoney(Val(TextBox43.Text))
        TextBox44.Text = GARRALIN001.DecimalToMoney(Val(TextBox44.Text))
        TextBox45.Text = GARRALIN001.DecimalToMoney(Val(TextBox45.Text))
        TextBox46.Text = GARRALIN001.DecimalToMoney(Val(TextBox46.Text))
        TextBox47.Text = GARRALIN001.DecimalToMoney(Val(TextBox47.Text))
        TextBox48.Text = GARRALIN001.DecimalToMoney(Val(TextBox48.Text))
        TextBox49.Text = GARRALIN001.DecimalToMoney(Val(TextBox49.Text))
        TextBox50.Text = GARRALIN001.DecimalToMoney(Val(TextBox50.Text))
        TextBox51.Text = GARRALIN001.DecimalToMoney(Val(TextBox51.Text))
        TextBox52.Text = GARRALIN001.DecimalToMoney(Val(TextBox52.Text))
        TextBox54.Text = GARRALIN001.DecimalToMoney(Val(TextBox54.Text))
        TextBox55.Text = GARRALIN001.DecimalToMoney(Val(TextBox55.Text))
        TextBox56.Text = GARRALIN001.DecimalToMoney(Val(TextBox56.Text))
        TextBox57.Text = GARRALIN001.DecimalToMoney(Val(TextBox57.Text))
        TextBox58.Text = GARRALIN001.DecimalToMoney(Val(TextBox58.Text))
        TextBox59.Text = GARRALIN001.DecimalToMoney(Val(TextBox59.Text))
        TextBox61.Text = GARRALIN001.DecimalToMoney(Val(TextBox61.Text))
        TextBox62.Text = GARRALIN001.DecimalToMoney(Val(TextBox62.Text))
        TextBox63.Text = GARRALIN001.DecimalToMoney(Val(TextBox63.Text))
        TextBox64.Text = GARRALIN001.DecimalToMoney(Val(TextBox64.Text))
        TextBox65.Text = GARRALIN001.DecimalToMoney(Val(TextBox65.Text))
        TextBox66.Text = GARRALIN001.DecimalToMoney(Val(TextBox66.Text))
        TextBox67.Text = GARRALIN001.DecimalToMoney(Val(TextBox67.Text))
        TextBox68.Text = GARRALIN001.DecimalToMoney(Val(TextBox68.Text))
        TextBox69.Text = GARRALIN001.DecimalToMoney(Val(TextBox69.Text))
        TextBox73.Text = GARRALIN001.DecimalToMoney(Val(TextBox73.Text))
        TextBox74.Text = GARRALIN001.DecimalToMoney(Val(TextBox74.Text))
    End Sub
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click

        Dim iResponse As Short
        iResponse = MsgBox("Save this configuration?", MsgBoxStyle.YesNo, Text)
        ' PerformClick runs the save menu's own handler before anything is recalculated.
        If iResponse = vbYes Then SaveThisConfigurationToolStripMenuItem.PerformClick()
        ' These fields and labels are shown again because a previous BigPurchaseCalcs or
        ' MinVehicleCalcs run may have hidden them.
        TextBox23.Visible = True : TextBox24.Visible = True : TextBox25.Visible = True : TextBox26.Visible = True
        Label71.Visible = True : Label72.Visible = True
        Label24.ForeColor = Color.Black
        Label24.Text = "Cost of Vehicle"

        CalcDepreciationPCs()

        ' In a single-line If, both statements after Then are conditional. The checked radio
        ' button decides which pair of fields feeds TextBox32 and TextBox36.
        If RadioButton1.Checked = True Then TextBox32.Text = TextBox1.Text : TextBox36.Text = TextBox14.Text
        If RadioButton2.Checked = True Then TextBox32.Text = TextBox3.Text : TextBox36.Text = TextBox16.Text
        If RadioButton3.Checked = True Then TextBox32.Text = TextBox4.Text : TextBox36.Text = TextBox17.Text

        ' The error marker is cleared, then set again only when investing is checked and TextBox60
        ' is not positive. Even when set, it does not stop the calculations below.
        ErrorProvider1.SetError(TextBox60, "")
        If CheckBox1.Checked = True Then
            If Val(TextBox60.Text) <= 0 Then
                ErrorProvider1.SetError(TextBox60, "Required for investing calculations")
                TextBox60.Focus()
            End If
        End If
        MinVehicleCalcs()
        BigPurchaseCalcs()
        InvestmentWork()
        ReformatValues()
    End Sub

    Private Sub BigPurchaseCalcs()
        Dim nInte As Double
        Dim nDefault As Short
        Dim nMonths, nMiles As Integer
        Dim nYears As Short
        nDefault = 0 : nMonths = 0
        nYears = Val(TextBox23.Text) / 12 + 0.49 : nMiles = Val(TextBox70.Text) * nYears
        nInte = Val(TextBox32.Text) * (Val(TextBox7.Text) * 0.01) : TextBox37.Text = CInt(nInte).ToString
        ' The financed amount starts from TextBox32, subtracts TextBox21 and TextBox22, and adds
        ' TextBox37, TextBox39 and TextBox36. It is the balance passed to PAYMENTIS below.
        nInte = Val(TextBox32.Text) - Val(TextBox21.Text) - Val(TextBox22.Text) + Val(TextBox37.Text) + Val(TextBox39.Text) + Val(TextBox36.Text)

        TextBox33.Text = nInte.ToString
        nInte = PAYMENTIS(Val(TextBox33.Text), CInt(Val(TextBox23.Text)), Val(TextBox24.Text))
        TextBox25.Text = nInte.ToString
        ' TextBox26 is the total of all payments less the principal: 193.33 * 60 - 10000 =
        ' 1599.80.
        nInte = (Val(TextBox25.Text) * Val(TextBox23.Text)) - Val(TextBox33.Text)
        TextBox26.Text = nInte.ToString
        If Val(TextBox33.Text) <= 0 Then
            TextBox23.Visible = False : TextBox24.Visible = False : TextBox25.Visible = False : TextBox26.Visible = False
            Label71.Visible = False
        End If
        If Val(TextBox33.Text) < 0 Then
            TextBox33.Text = (Val(TextBox33.Text) * -1).ToString
            Label25.Text = "Amount you keep"
            Label25.ForeColor = Color.Red
        End If
        ' A nYears of 1 to 5 picks that year's value; more years take the oldest, TextBox6.
        Select Case (nYears - 1)
            Case 0 : TextBox44.Text = TextBox2.Text
            Case 1 : TextBox44.Text = TextBox3.Text
            Case 2 : TextBox44.Text = TextBox4.Text
            Case 3 : TextBox44.Text = TextBox5.Text
            Case Is >= 4 : TextBox44.Text = TextBox6.Text
        End Select

        ' TextBox45 is TextBox32 less the value picked for the ownership year.
        TextBox45.Text = (Val(TextBox32.Text) - Val(TextBox44.Text)).ToString
        ' This uses the same split as MinVehicleCalcs. TextBox46 is the smaller of TextBox21 and
        ' TextBox32, and TextBox47 is what remains of TextBox32, capped at TextBox22, or 0.00 if
        ' nothing remains.
        If Val(TextBox21.Text) >= Val(TextBox32.Text) Then
            TextBox46.Text = TextBox32.Text
        Else
            TextBox46.Text = TextBox21.Text
        End If
        If Val(TextBox21.Text) < Val(TextBox32.Text) Then
            nInte = (Val(TextBox32.Text) - Val(TextBox21.Text))
            If (nInte > Val(TextBox22.Text)) Then
                TextBox47.Text = TextBox22.Text
            Else
                TextBox47.Text = nInte.ToString
            End If
        Else
            TextBox47.Text = "0.00"
        End If
        TextBox37.Text = CInt(Val(TextBox32.Text) * Val(TextBox7.Text)) * 0.01
        TextBox48.Text = TextBox37.Text

        ' TextBox20 percent of TextBox32 is charged for each year after the first, rounded to
        ' cents. TextBox50 adds TextBox38 to it.
        TextBox49.Text = CInt(Val(TextBox32.Text) * Val(TextBox20.Text) * (nYears - 1)) * 0.01
        TextBox50.Text = (Val(TextBox49.Text) + Val(TextBox38.Text)).ToString

        ' Running total of TextBox15 through TextBox19, one per year after the first. If nYears - 1
        ' is 0, there is no year after the first and TextBox51 is 0.
        If nYears - 1 >= 1 Then TextBox51.Text = TextBox15.Text Else TextBox51.Text = "0"
        ' This reads TextBox15 directly instead of TextBox51, which gives the same sum because
        ' TextBox51 equals TextBox15 at this point.
        If nYears - 1 >= 2 Then TextBox51.Text = (Val(TextBox15.Text) + Val(TextBox16.Text)).ToString
        If nYears - 1 >= 3 Then TextBox51.Text = (Val(TextBox51.Text) + Val(TextBox17.Text)).ToString
        If nYears - 1 >= 4 Then TextBox51.Text = (Val(TextBox51.Text) + Val(TextBox18.Text)).ToString
        If nYears - 1 >= 5 Then TextBox51.Text = (Val(TextBox51.Text) + Val(TextBox19.Text)).ToString

        TextBox52.Text = (Val(TextBox51.Text) + Val(TextBox36.Text)).ToString

        Label45.Text = "1% Mntce/Year"

        ' Maintenance is a flat 1% of TextBox32 per year, so 25000 over 3 years gives 750.
        TextBox55.Text = (Val(TextBox32.Text) * 0.01) * nYears

        ' The loan interest from TextBox26 is carried into the total as a cost.
        TextBox54.Text = TextBox26.Text
        ' A blank or zero TextBox72 counts no fuel.
        If Val(TextBox72.Text) > 0 Then nInte = (nMiles / Val(TextBox72.Text)) * Val(TextBox53.Text) Else nInte = 0

        TextBox73.Text = CInt(nInte).ToString

        nMonths = Val(TextBox23.Text) : Label55.Text = "Total estimated cost to drive this car " & nMonths.ToString & " months"
        ' Nine cost fields are added and rounded to a whole number with CInt.
        TextBox68.Text = CInt(Val(TextBox45.Text) + Val(TextBox46.Text) + Val(TextBox47.Text) + Val(TextBox48.Text) + Val(TextBox50.Text) + Val(TextBox52.Text) + Val(TextBox55.Text) + Val(TextBox54.Text) + Val(TextBox73.Text)).ToString
    End Sub

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged

        ' Checking the box shows the investing inputs and blanks TextBox76 through TextBox80.
        ' Unchecking it hides them and clears TextBox60, so Button2 stops flagging it.
        If CheckBox1.Checked = True Then
            TextBox60.Visible = True : GroupBox5.Visible = True : Label64.Visible = True
            TextBox76.Text = "" : TextBox77.Text = "" : TextBox78.Text = "" : TextBox79.Text = "" : TextBox80.Text = ""
        Else
            TextBox60.Visible = False : TextBox60.Text = "" : GroupBox5.Visible = False : Label64.Visible = False
        End If

    End Sub
End Class
End Namespace
