' A Windows Forms screen that collects numeric entries about the cost of a car, with a column of
' cost labels covering the current model year and the five before it. On load it centres itself,
' writes the year labels, fills a few default values and then loads a saved configuration.
' EditEntries checks the required boxes in a fixed order through TextBoxEdit and stops at the
' first bad entry, marking it through ErrorProvider1. Exit, reached from the menu or from Button1,
' may offer to save the configuration, then hides the form and ends the program only when bEndIt
' is set.
Imports Class_GARRALIN001
Imports Class_GARRALIN001Online

Namespace Catapult
Partial Public Class CarCost
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Controls declared WithEvents so that handlers elsewhere in the class can attach to them with
    ''' Handles clauses.
    ''' </summary>
    Friend WithEvents Label62 As System.Windows.Forms.Label
    Friend WithEvents TextBox53 As System.Windows.Forms.TextBox
    Friend WithEvents Label63 As System.Windows.Forms.Label
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents TextBox60 As System.Windows.Forms.TextBox
    Friend WithEvents Label64 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox76 As System.Windows.Forms.TextBox
    Friend WithEvents Label65 As System.Windows.Forms.Label
    Friend WithEvents TextBox77 As System.Windows.Forms.TextBox
    Friend WithEvents Label66 As System.Windows.Forms.Label
    Friend WithEvents TextBox78 As System.Windows.Forms.TextBox
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents TextBox79 As System.Windows.Forms.TextBox
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents TextBox80 As System.Windows.Forms.TextBox
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents PricesOnlineToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents KelleyBlueBookToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents EdToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents NADAcomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CarPricescomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutowebcomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoByTelcomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BlackBookcomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutomotivecomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HelpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents UsageInstructionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WwwOBDANIAcomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OnlineInformationToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label72 As System.Windows.Forms.Label
    ' True when the start runs this screen as the program: Exit then ends it.
    Friend bEndIt As Boolean

    ''' <summary>
    ''' Runs once when the form first loads, before it is shown.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Creates the GARRALIN001 instance here, so any code that uses it must run after Load.
        GARRALIN001 = New Class_GARRALIN001.Class_GARRALIN001
        ' Centres the form in the primary screen's working area, which leaves out the taskbar. For
        ' example, a working-area height of 1040 and a form height of 600 give Top = 220; the
        ' division result is converted to Integer on assignment.
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2

        ' The six labels count back from the current year: in 2024 they read 2024 down to 2019,
        ' and they follow the system clock on each load.
        Label1.Text = "Cost for " & Today.Year.ToString & " model"
        Label2.Text = "Cost for " & (Today.Year - 1).ToString & " model"
        Label3.Text = "Cost for " & (Today.Year - 2).ToString & " model"
        Label4.Text = "Cost for " & (Today.Year - 3).ToString & " model"
        Label5.Text = "Cost for " & (Today.Year - 4).ToString & " model"
        Label6.Text = "Cost for " & (Today.Year - 5).ToString & " model"

        TextBox8.Text = "xxx"

        ' Default entries that satisfy TextBoxEdit, since each is a positive number.
        TextBox27.Text = "15000"
        TextBox28.Text = "3"
        TextBox30.Text = "36"

        RadioButton2.Checked = True

        ' Runs after the defaults above are set, so any value the configuration assigns to these
        ' boxes replaces the default.
        LoadConfigFile()
    End Sub

    ''' <summary>
    ''' Shared exit path; Button1 routes here too, so the save prompt and the end-of-program rule
    ''' behave the same either way.
    ''' </summary>
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        Dim iResponse As Short
        ' Comparing a String with Nothing in VB treats Nothing as an empty string, so both tests
        ' mean that TextBox71 is not empty. The save question is skipped when it is empty.
        If TextBox71.Text <> "" And TextBox71.Text <> Nothing Then
            ' MsgBox returns a MsgBoxResult, which is stored here as a Short and compared with
            ' vbYes.
            iResponse = MsgBox("Save this configuration?", MsgBoxStyle.YesNo, Me.Text)
            If iResponse = vbYes Then
                ' PerformClick raises the save item's Click event, so the same handler runs as
                ' when the user picks that menu item.
                SaveThisConfigurationToolStripMenuItem.PerformClick()
            End If
        End If
        ' Hiding comes first, so when bEndIt is False the form instance and its entries stay in
        ' memory and it can be shown again.
        Me.Hide()

        If bEndIt Then
            End
        End If
    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        ExitToolStripMenuItem.PerformClick()
    End Sub

    ''' <summary>
    ''' Returns True only when every listed box passes TextBoxEdit, because the first line sets the
    ''' result to True and only a failure returns early.
    ''' </summary>
    Private Function EditEntries() As Boolean
        EditEntries = True
        ' Clears every marker first, so a box that was fixed since the last check no longer shows
        ' its old error. TextBox7 is cleared here but is not checked below.
        ErrorProvider1.SetError(TextBox1, "")
        ErrorProvider1.SetError(TextBox2, "")
        ErrorProvider1.SetError(TextBox3, "")
        ErrorProvider1.SetError(TextBox4, "")
        ErrorProvider1.SetError(TextBox5, "")
        ErrorProvider1.SetError(TextBox6, "")
        ErrorProvider1.SetError(TextBox7, "")
        ErrorProvider1.SetError(TextBox14, "")
        ErrorProvider1.SetError(TextBox15, "")
        ErrorProvider1.SetError(TextBox16, "")
        ErrorProvider1.SetError(TextBox17, "")
        ErrorProvider1.SetError(TextBox18, "")
        ErrorProvider1.SetError(TextBox19, "")
        ErrorProvider1.SetError(TextBox20, "")
        ErrorProvider1.SetError(TextBox21, "")
        ErrorProvider1.SetError(TextBox22, "")
        ErrorProvider1.SetError(TextBox23, "")
        ErrorProvider1.SetError(TextBox24, "")
        ErrorProvider1.SetError(TextBox27, "")
        ErrorProvider1.SetError(TextBox28, "")
        ErrorProvider1.SetError(TextBox29, "")
        ErrorProvider1.SetError(TextBox30, "")
        ErrorProvider1.SetError(TextBox31, "")
        ErrorProvider1.SetError(TextBox38, "")
        ErrorProvider1.SetError(TextBox39, "")

        ErrorProvider1.SetError(TextBox53, "")
        ErrorProvider1.SetError(TextBox60, "")
        ErrorProvider1.SetError(TextBox70, "")
        ErrorProvider1.SetError(TextBox72, "")
        ErrorProvider1.SetError(TextBox75, "")

        ' Checks run in screen order and stop at the first failure, so at most one error marker
        ' appears per call and focus goes to that box.
        If TextBoxEdit(TextBox1, False) = False Then
            TextBox1.Focus()
            Return False
        End If
        If TextBoxEdit(TextBox2, False) = False Then
            TextBox2.Focus()
            Return False
        End If
        If TextBoxEdit(TextBox3, False) = False Then
            TextBox3.Focus()
            Return False
        End If
        If TextBoxEdit(TextBox4, False) = False Then
            TextBox4.Focus()
            Return False
        End If
        If TextBoxEdit(TextBox5, False) = False Then
            TextBox5.Focus()
            Return False
        End If
        If TextBoxEdit(TextBox6, False) = False Then
            TextBox6.Focus()
            Return False
        End If

        If TextBoxEdit(TextBox14, False) = False Then
            TextBox14.Focus()
            Return False
        End If
        If TextBoxEdit(TextBox15, False) = False Then
            TextBox15.Focus()
            Return False
        End If
        If TextBoxEdit(TextBox16, False) = False Then
            TextBox16.Focus()
            Return False
        End If
        If TextBoxEdit(TextBox17, False) = False Then
            TextBox17.Focus()
            Return False
        End If
        If TextBoxEdit(TextBox18, False) = False Then
            TextBox18.Focus()
            Return False
        End If
        If TextBoxEdit(TextBox19, False) = False Then
            TextBox19.Focus()
            Return False
        End If
        If TextBoxEdit(TextBox20, False) = False Then
            TextBox20.Focus()
            Return False
        End If
        ' TextBox21, TextBox22, TextBox38 and TextBox39 pass True and so accept zero. All other
        ' checked boxes need a value above zero.
        If TextBoxEdit(TextBox21, True) = False Then
            TextBox21.Focus()
            Return False
        End If
        If TextBoxEdit(TextBox22, True) = False Then
            TextBox22.Focus()
            Return False
        End If
        If TextBoxEdit(TextBox23, False) = False Then
            TextBox23.Focus()
            Return False
        End If
        If TextBoxEdit(TextBox24, False) = False Then
            TextBox24.Focus()
            Return False
        End If

        If TextBoxEdit(TextBox27, False) = False Then
            TextBox27.Focus()
            Return False
        End If
        If TextBoxEdit(TextBox28, False) = False Then
            TextBox28.Focus()
            Return False
        End If
        If TextBoxEdit(TextBox29, False) = False Then
            TextBox29.Focus()
            Return False
        End If
        If TextBoxEdit(TextBox30, False) = False Then
            TextBox30.Focus()
            Return False
        End If
        If TextBoxEdit(TextBox31, False) = False Then
            TextBox31.Focus()
            Return False
        End If

        If TextBoxEdit(TextBox38, True) = False Then
            TextBox38.Focus()
            Return False
        End If
        If TextBoxEdit(TextBox39, True) = False Then
            TextBox39.Focus()
            Return False
        End If

        If TextBoxEdit(TextBox53, False) = False Then
            TextBox53.Focus()
            Return False
        End If

        If TextBoxEdit(TextBox60, False) = False Then
            TextBox60.Focus()
            Return False
        End If

        If TextBoxEdit(TextBox70, False) = False Then
            TextBox70.Focus()
            Return False
        End If

        If TextBoxEdit(TextBox72, False) = False Then
            TextBox72.Focus()
            Return False
        End If

        If TextBoxEdit(TextBox75, False) = False Then
            TextBox75.Focus()
            Return False
        End If
    End Function

    ''' <summary>
    ''' Checks one box and returns True when it passes, or False after setting the "Required numeric
    ''' entry" marker and moving focus to the box. The marker stays until EditEntries clears it on
    ''' its next call.
    ''' </summary>
    Private Function TextBoxEdit(ByVal TB As TextBox, ByVal bZeroOK As Boolean) As Boolean
        TextBoxEdit = True
        ' Val reads leading numeric characters and accepts only a period as the decimal point. For
        ' example, "12abc" gives 12, while "abc" and "" give 0.
        Dim dTextBoxValue As Double = Val(TB.Text)
        ' With bZeroOK True only negatives fail: "-5" fails, while "0" or an empty box passes
        ' because Val gives 0.
        If bZeroOK Then
            If dTextBoxValue < 0 Then
                ErrorProvider1.SetError(TB, "Required numeric entry")
                TB.Focus()
                Return False
            End If
        Else
            ' With bZeroOK False the value must be above zero, so "0", "" and "abc" all fail and
            ' "2.5" passes.
            If dTextBoxValue <= 0 Then
                ErrorProvider1.SetError(TB, "Required numeric entry")
                TB.Focus()
                Return False
            End If
        End If
    End Function

End Class
End Namespace
