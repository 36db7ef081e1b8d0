Namespace Catapult
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class CarCost
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuStrip1 As New MenuStrip
    Friend WithEvents FileToolStripMenuItem, SaveThisConfigurationToolStripMenuItem, OpenAConfigurationToolStripMenuItem, ExitToolStripMenuItem As New ToolStripMenuItem
    Friend WithEvents ToolStrip1 As New ToolStrip
    Friend WithEvents ToolStripButton1, ToolStripButton2, ToolStripButton3, ToolStripButton5 As New ToolStripButton
    Friend WithEvents Button1, Button2 As New Button
    Friend WithEvents RadioButton1, RadioButton2, RadioButton3 As New RadioButton
    Friend WithEvents GroupBox2 As New GroupBox
    Friend WithEvents ErrorProvider1 As New ErrorProvider
    Friend WithEvents Label1, Label2, Label3, Label4, Label5, Label6, Label24, Label45, Label50, Label55, Label56 As New Label
    Friend WithEvents TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6, TextBox7, TextBox8, TextBox9, TextBox10, TextBox11, TextBox12, TextBox13 As New TextBox
    Friend WithEvents TextBox14, TextBox15, TextBox16, TextBox17, TextBox18, TextBox19, TextBox20, TextBox21, TextBox22, TextBox24, TextBox26, TextBox28, TextBox29 As New TextBox
    Friend WithEvents TextBox30, TextBox31, TextBox34, TextBox36, TextBox37, TextBox38, TextBox39, TextBox40, TextBox41, TextBox42, TextBox44, TextBox45, TextBox46 As New TextBox
    Friend WithEvents TextBox47, TextBox48, TextBox49, TextBox51, TextBox54, TextBox56, TextBox57, TextBox59, TextBox62, TextBox64, TextBox65, TextBox66, TextBox67 As New TextBox
    Friend WithEvents TextBox69, TextBox70, TextBox72, TextBox75 As New TextBox

    ' Places control c on p at x, y with width w and text s.
    Private Sub Put(ByVal p As Control, ByVal c As Control, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer, ByVal s As String)
        c.SetBounds(x, y, w, c.Height) : c.Text = s : p.Controls.Add(c)
    End Sub

    ' Places text box t with its caption to the left; lbl is given where the code changes that caption.
    Private Sub Pair(ByVal p As Control, ByVal t As TextBox, ByVal x As Integer, ByVal y As Integer, ByVal s As String, Optional ByVal lbl As Label = Nothing)
        Put(p, If(lbl, New Label), x, y + 3, 175, s) : Put(p, t, x + 178, y, 80, "")
    End Sub

    Private Sub InitializeComponent()
        Label62 = New Label : Label63 = New Label : Label64 = New Label : Label65 = New Label : Label66 = New Label : Label67 = New Label
        Label68 = New Label : Label69 = New Label : Label70 = New Label : Label71 = New Label : Label72 = New Label : Label25 = New Label : Label35 = New Label
        TextBox23 = New TextBox : TextBox25 = New TextBox : TextBox27 = New TextBox : TextBox32 = New TextBox : TextBox33 = New TextBox : TextBox35 = New TextBox
        TextBox43 = New TextBox : TextBox50 = New TextBox : TextBox52 = New TextBox : TextBox53 = New TextBox : TextBox55 = New TextBox : TextBox58 = New TextBox
        TextBox60 = New TextBox : TextBox61 = New TextBox : TextBox63 = New TextBox : TextBox68 = New TextBox : TextBox71 = New TextBox : TextBox73 = New TextBox
        TextBox74 = New TextBox : TextBox76 = New TextBox : TextBox77 = New TextBox : TextBox78 = New TextBox : TextBox79 = New TextBox : TextBox80 = New TextBox
        Button3 = New Button : CheckBox1 = New CheckBox : GroupBox5 = New GroupBox : OpenFileDialog1 = New OpenFileDialog
        PricesOnlineToolStripMenuItem = New ToolStripMenuItem("Prices online") : HelpToolStripMenuItem = New ToolStripMenuItem("Help")
        KelleyBlueBookToolStripMenuItem = New ToolStripMenuItem("Kelley Blue Book") : EdToolStripMenuItem = New ToolStripMenuItem("Edmunds")
        NADAcomToolStripMenuItem = New ToolStripMenuItem("NADA guides") : CarPricescomToolStripMenuItem = New ToolStripMenuItem("CarPrices.com")
        AutowebcomToolStripMenuItem = New ToolStripMenuItem("AutoWeb.com") : AutoByTelcomToolStripMenuItem = New ToolStripMenuItem("AutoByTel.com")
        BlackBookcomToolStripMenuItem = New ToolStripMenuItem("BlackBook USA") : AutomotivecomToolStripMenuItem = New ToolStripMenuItem("Automotive.com")
        UsageInstructionsToolStripMenuItem = New ToolStripMenuItem("Usage instructions") : WwwOBDANIAcomToolStripMenuItem = New ToolStripMenuItem("www site")
        OnlineInformationToolStripMenuItem = New ToolStripMenuItem("Online information")
        Dim gMin As New GroupBox

        Me.SuspendLayout()
        FileToolStripMenuItem.Text = "File" : SaveThisConfigurationToolStripMenuItem.Text = "Save this configuration"
        OpenAConfigurationToolStripMenuItem.Text = "Open a configuration" : ExitToolStripMenuItem.Text = "Exit"
        FileToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {SaveThisConfigurationToolStripMenuItem, OpenAConfigurationToolStripMenuItem, ExitToolStripMenuItem})
        PricesOnlineToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {KelleyBlueBookToolStripMenuItem, EdToolStripMenuItem, NADAcomToolStripMenuItem, CarPricescomToolStripMenuItem, _
            AutowebcomToolStripMenuItem, AutoByTelcomToolStripMenuItem, BlackBookcomToolStripMenuItem, AutomotivecomToolStripMenuItem})
        HelpToolStripMenuItem.DropDownItems.AddRange(New ToolStripItem() {UsageInstructionsToolStripMenuItem, WwwOBDANIAcomToolStripMenuItem, OnlineInformationToolStripMenuItem})
        MenuStrip1.Items.AddRange(New ToolStripItem() {FileToolStripMenuItem, PricesOnlineToolStripMenuItem, HelpToolStripMenuItem})
        ToolStripButton1.Text = "Save" : ToolStripButton2.Text = "Open" : ToolStripButton3.Text = "Calculate" : ToolStripButton5.Text = "Exit"
        ToolStrip1.Items.AddRange(New ToolStripItem() {ToolStripButton1, ToolStripButton2, ToolStripButton3, ToolStripButton5})
        ToolStrip1.Location = New Point(0, 24)

        ' Six model-year columns: price, depreciation %, registration and repairs a year.
        Put(Me, New Label, 10, 78, 175, "Price") : Put(Me, New Label, 10, 103, 175, "Depreciation %") : Put(Me, New Label, 10, 128, 175, "Registration/repairs a year")
        Dim heads() As Label = {Label1, Label2, Label3, Label4, Label5, Label6}
        Dim rows()() As TextBox = {New TextBox() {TextBox1, TextBox2, TextBox3, TextBox4, TextBox5, TextBox6}, _
            New TextBox() {TextBox8, TextBox9, TextBox10, TextBox11, TextBox12, TextBox13}, New TextBox() {TextBox14, TextBox15, TextBox16, TextBox17, TextBox18, TextBox19}}
        For i As Integer = 0 To 5
            Put(Me, heads(i), 190 + 120 * i, 55, 120, "Cost for model " & (i + 1))
            For r As Integer = 0 To 2
                Put(Me, rows(r)(i), 190 + 120 * i, 75 + 25 * r, 110, "")
            Next
        Next
        Put(Me, RadioButton1, 190, 150, 110, "Buy new") : Put(Me, RadioButton2, 430, 150, 110, "Buy 2 yrs old") : Put(Me, RadioButton3, 550, 150, 110, "Buy 3 yrs old")
        Pair(Me, TextBox71, 930, 55, "Configuration (vehicle) name")
        Put(Me, Button3, 930, 85, 85, "Open") : Put(Me, Button2, 1020, 85, 85, "Calculate") : Put(Me, Button1, 1110, 85, 85, "Exit")

        ' What is entered: the purchase, the minimum vehicle, the two loans, investing.
        Pair(Me, TextBox7, 10, 180, "Sales tax %") : Pair(Me, TextBox20, 10, 204, "Insurance, % of value a year")
        Pair(Me, TextBox38, 10, 228, "Insurance, first year") : Pair(Me, TextBox39, 10, 252, "Fees added to the loan")
        Pair(Me, TextBox21, 10, 276, "Trade-in value") : Pair(Me, TextBox22, 10, 300, "Cash down payment") : Pair(Me, TextBox72, 10, 324, "Miles per gallon")
        Pair(Me, TextBox27, 290, 180, "Minimum vehicle cost") : Pair(Me, TextBox28, 290, 204, "Minimum vehicle age, years")
        Pair(Me, TextBox31, 290, 228, "Min. registration/repairs a year") : Pair(Me, TextBox75, 290, 252, "Min. vehicle miles per gallon")
        Pair(Me, TextBox70, 290, 276, "Miles driven a year") : Pair(Me, TextBox53, 290, 300, "Fuel price", Label62) : Put(Me, Label63, 550, 303, 70, "per gallon")
        Put(Me, Label71, 590, 180, 260, "Purchase loan") : Pair(Me, TextBox23, 590, 204, "Months") : Pair(Me, TextBox24, 590, 228, "Interest %")
        Pair(Me, TextBox25, 590, 252, "Monthly payment") : Pair(Me, TextBox26, 590, 276, "Total interest")
        Put(Me, Label72, 870, 180, 260, "Minimum vehicle loan") : Pair(Me, TextBox30, 870, 204, "Months") : Pair(Me, TextBox29, 870, 228, "Interest %")
        Pair(Me, TextBox35, 870, 252, "Monthly payment") : Pair(Me, TextBox34, 870, 276, "Total interest")
        Put(Me, CheckBox1, 590, 322, 260, "Invest the difference")
        Pair(Me, TextBox60, 590, 346, "Your age", Label64) : TextBox60.Visible = False : Label64.Visible = False

        ' Results: the purchase, the minimum vehicle, the investment.
        GroupBox2.SetBounds(10, 370, 600, 280) : GroupBox2.Text = "Purchase" : Controls.Add(GroupBox2)
        Pair(GroupBox2, TextBox32, 10, 20, "Cost of Vehicle", Label24) : Pair(GroupBox2, TextBox33, 10, 44, "Loan Principle", Label25)
        Pair(GroupBox2, TextBox36, 10, 68, "Registration/repairs, first year") : Pair(GroupBox2, TextBox37, 10, 92, "Sales tax")
        Pair(GroupBox2, TextBox44, 10, 116, "Value at the end") : Pair(GroupBox2, TextBox45, 10, 140, "Depreciation")
        Pair(GroupBox2, TextBox46, 10, 164, "Trade-in used") : Pair(GroupBox2, TextBox47, 10, 188, "Down payment used")
        Pair(GroupBox2, TextBox48, 300, 20, "Sales tax paid") : Pair(GroupBox2, TextBox49, 300, 44, "Insurance after first year")
        Pair(GroupBox2, TextBox50, 300, 68, "Insurance, total") : Pair(GroupBox2, TextBox51, 300, 92, "Registration after first year")
        Pair(GroupBox2, TextBox52, 300, 116, "Registration/repairs, total") : Pair(GroupBox2, TextBox54, 300, 140, "Loan interest")
        Pair(GroupBox2, TextBox55, 300, 164, "1% Mntce/Year", Label45) : Pair(GroupBox2, TextBox73, 300, 188, "Fuel")
        Put(GroupBox2, Label55, 10, 225, 400, "Total estimated cost to drive this car") : Put(GroupBox2, TextBox68, 478, 222, 100, "")

        gMin.SetBounds(620, 370, 600, 280) : gMin.Text = "Minimum vehicle" : Controls.Add(gMin)
        Pair(gMin, TextBox43, 10, 20, "Loan Principle", Label35) : Pair(gMin, TextBox40, 10, 44, "Sales tax")
        Pair(gMin, TextBox42, 10, 68, "Trade-in value") : Pair(gMin, TextBox41, 10, 92, "Cash down payment")
        Pair(gMin, TextBox56, 10, 116, "Value at the end") : Pair(gMin, TextBox57, 10, 140, "Depreciation")
        Pair(gMin, TextBox67, 10, 164, "Trade-in used") : Pair(gMin, TextBox66, 10, 188, "Down payment used")
        Pair(gMin, TextBox65, 300, 20, "Sales tax paid") : Pair(gMin, TextBox64, 300, 44, "Insurance after first year")
        Pair(gMin, TextBox63, 300, 68, "Insurance, total") : Pair(gMin, TextBox62, 300, 92, "Registration after first year")
        Pair(gMin, TextBox61, 300, 116, "Registration/repairs, total") : Pair(gMin, TextBox59, 300, 140, "Loan interest")
        Pair(gMin, TextBox58, 300, 164, "3%/year avg. estimated mntce", Label50) : Pair(gMin, TextBox74, 300, 188, "Fuel")
        Put(gMin, Label56, 10, 225, 400, "Total estimated cost to drive this car") : Put(gMin, TextBox69, 478, 222, 100, "")

        GroupBox5.SetBounds(10, 660, 1210, 80) : GroupBox5.Text = "Investing the difference" : GroupBox5.Visible = False : Controls.Add(GroupBox5)
        Put(GroupBox5, Label65, 10, 23, 240, "Amount kept at purchase") : Put(GroupBox5, TextBox76, 255, 20, 100, "")
        Put(GroupBox5, Label66, 10, 47, 240, "Monthly addition") : Put(GroupBox5, TextBox77, 255, 44, 100, "")
        Put(GroupBox5, Label68, 410, 23, 240, "Amount you'll have") : Put(GroupBox5, TextBox78, 655, 20, 100, "")
        Put(GroupBox5, Label69, 410, 47, 240, "Amount you'll have at age 65") : Put(GroupBox5, TextBox79, 655, 44, 100, "")
        Put(GroupBox5, Label70, 810, 23, 240, "True cost to drive") : Put(GroupBox5, TextBox80, 1055, 20, 100, "")
        Put(GroupBox5, Label67, 810, 47, 240, "Invested at 1% a month")

        Controls.Add(ToolStrip1) : Controls.Add(MenuStrip1)
        MainMenuStrip = MenuStrip1
        ClientSize = New Size(1230, 750)
        Text = "Car cost"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

End Class
End Namespace
