Namespace Catapult
Partial Public Class PersInv
    Inherits System.Windows.Forms.Form

    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents AddToolStripMenuItem, ChangeEnabledToolStripMenuItem, DelEnabledToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents OpenDataToolStripMenuItem, SaveDataToolStripMenuItem, SaveDataAsToolStripMenuItem, ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SharePathoptionalToolStripMenuItem, BackupPathoptionalToolStripMenuItem, ConfigurationTouseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MaxItemDisplayTimeToolStripMenuItem, MaxPageDisplayTimeToolStripMenuItem, UsageInstructionsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1, ToolStripButton2, ToolStripButton3, ToolStripButton4, ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents TextBox5, TextBox8, TextBox9, TextBox10 As System.Windows.Forms.TextBox
    Friend WithEvents Button2, Button3, Button5, Button6, Button7, Button8, Button10, Button11, Button12, Button13 As System.Windows.Forms.Button
    Friend WithEvents Label9, Label13, Label20 As System.Windows.Forms.Label
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
    Friend WithEvents Timer1, Timer2 As System.Windows.Forms.Timer

    Public Sub New()
        InitializeComponent()
    End Sub

    ' Puts c on parent at x, y with width w (0: keep) and the text t.
    Private Sub Place(ByVal parent As Control, ByVal c As Control, ByVal t As String, ByVal x As Integer, ByVal y As Integer, ByVal w As Integer)
        c.Text = t
        c.Location = New Point(x, y)
        If w > 0 Then c.Width = w
        parent.Controls.Add(c)
    End Sub

    Private Sub InitializeComponent()
        AddToolStripMenuItem = New ToolStripMenuItem("&Add item")
        ChangeEnabledToolStripMenuItem = New ToolStripMenuItem("&Change item")
        DelEnabledToolStripMenuItem = New ToolStripMenuItem("&Delete item")
        OpenDataToolStripMenuItem = New ToolStripMenuItem("&Open data")
        SaveDataToolStripMenuItem = New ToolStripMenuItem("&Save data")
        SaveDataAsToolStripMenuItem = New ToolStripMenuItem("Save data &as...")
        ExitToolStripMenuItem = New ToolStripMenuItem("E&xit")
        SharePathoptionalToolStripMenuItem = New ToolStripMenuItem("Share path (optional)...")
        BackupPathoptionalToolStripMenuItem = New ToolStripMenuItem("Backup path (optional)...")
        ConfigurationTouseToolStripMenuItem = New ToolStripMenuItem("Configuration to use...") With {.Enabled = False}
        CopyPicturehereToolStripMenuItem = New ToolStripMenuItem("Copy pictures here") With {.Checked = True}
        CopyPicturesToSharePathToolStripMenuItem = New ToolStripMenuItem("Copy pictures to share path") With {.Enabled = False}
        CopyPicturesToBackupPaToolStripMenuItem = New ToolStripMenuItem("Copy pictures to backup path") With {.Enabled = False}
        MaxItemDisplayTimeToolStripMenuItem = New ToolStripMenuItem("Max item display time...")
        MaxPageDisplayTimeToolStripMenuItem = New ToolStripMenuItem("Max page display time...")
        UsageInstructionsToolStripMenuItem = New ToolStripMenuItem("&Usage instructions")
        MenuStrip1 = New MenuStrip
        MenuStrip1.Items.Add(New ToolStripMenuItem("&File", Nothing, OpenDataToolStripMenuItem, SaveDataToolStripMenuItem, SaveDataAsToolStripMenuItem, ExitToolStripMenuItem))
        MenuStrip1.Items.Add(New ToolStripMenuItem("&Items", Nothing, AddToolStripMenuItem, ChangeEnabledToolStripMenuItem, DelEnabledToolStripMenuItem))
        MenuStrip1.Items.Add(New ToolStripMenuItem("&Options", Nothing, SharePathoptionalToolStripMenuItem, BackupPathoptionalToolStripMenuItem, ConfigurationTouseToolStripMenuItem, _
            CopyPicturehereToolStripMenuItem, CopyPicturesToSharePathToolStripMenuItem, CopyPicturesToBackupPaToolStripMenuItem, MaxItemDisplayTimeToolStripMenuItem, MaxPageDisplayTimeToolStripMenuItem))
        MenuStrip1.Items.Add(New ToolStripMenuItem("&Help", Nothing, UsageInstructionsToolStripMenuItem))
        ToolStripButton1 = New ToolStripButton("Add")
        ToolStripButton2 = New ToolStripButton("Change")
        ToolStripButton3 = New ToolStripButton("Delete")
        ToolStripButton4 = New ToolStripButton("Save")
        ToolStripButton5 = New ToolStripButton("Exit")
        ToolStrip1 = New ToolStrip
        ToolStrip1.Items.AddRange(New ToolStripItem() {ToolStripButton1, ToolStripButton2, ToolStripButton3, ToolStripButton4, ToolStripButton5})

        ' overlays (on the form, above the group boxes): the delete warning, the display-time editor, the configuration choice, the pictures
        Label20 = New Label With {.Visible = False, .AutoSize = False, .BackColor = Color.Red, .ForeColor = Color.White, .TextAlign = ContentAlignment.MiddleCenter}
        Place(Me, Label20, "THIS ITEM WILL BE DELETED WHEN YOU CLICK SAVE", 240, 200, 330)
        Label16 = New Label With {.Visible = False, .AutoSize = True}
        Place(Me, Label16, "Max item display time", 240, 200, 0)
        TextBox12 = New TextBox With {.Visible = False}
        Place(Me, TextBox12, "", 380, 200, 60)
        Button9 = New Button With {.Visible = False}
        Place(Me, Button9, "Set", 445, 200, 50)
        GroupBox3 = New GroupBox With {.Visible = False, .Size = New Size(330, 80)}
        Place(Me, GroupBox3, "Configuration to use", 240, 80, 0)
        RadioButton1 = New RadioButton With {.Checked = True}
        Place(GroupBox3, RadioButton1, "This computer's data file", 10, 20, 300)
        RadioButton2 = New RadioButton
        Place(GroupBox3, RadioButton2, "The share path's data file", 10, 45, 300)
        PictureBox1 = New PictureBox With {.Size = New Size(181, 185), .SizeMode = PictureBoxSizeMode.Zoom, .BorderStyle = BorderStyle.FixedSingle}
        Place(Me, PictureBox1, "", 575, 175, 0)
        PictureBox2 = New PictureBox With {.Size = New Size(181, 185), .SizeMode = PictureBoxSizeMode.Zoom, .BorderStyle = BorderStyle.FixedSingle}
        Place(Me, PictureBox2, "", 575, 495, 0)

        Label13 = New Label With {.AutoSize = False, .Visible = False}
        Place(Me, Label13, "", 10, 55, 560)
        Button3 = New Button
        Place(Me, Button3, "Close", 680, 80, 75)

        ' the list and its search
        GroupBox2 = New GroupBox With {.Size = New Size(220, 600)}
        Place(Me, GroupBox2, "Items", 10, 80, 0)
        TextBox1 = New TextBox
        Place(GroupBox2, TextBox1, "", 10, 20, 130)
        Button2 = New Button
        Place(GroupBox2, Button2, "Find", 145, 18, 65)
        CheckBox2 = New CheckBox
        Place(GroupBox2, CheckBox2, "Wallet items only", 10, 48, 130)
        Button8 = New Button With {.Visible = False}
        Place(GroupBox2, Button8, "Next", 145, 46, 65)
        Label9 = New Label With {.AutoSize = True}
        Place(GroupBox2, Label9, "Double-click an item to show it", 10, 78, 0)
        ListBox1 = New ListBox With {.Size = New Size(200, 490)}
        Place(GroupBox2, ListBox1, "", 10, 100, 0)

        ' the item
        GroupBox1 = New GroupBox With {.Size = New Size(330, 600), .Visible = False}
        Place(Me, GroupBox1, " DISPLAY MODE ONLY ", 240, 80, 0)
        Dim sCaption() As String = {"Item ID", "Name", "Owner", "Quantity", "Date", "Part no./URL", "Picture 1", "Picture 2"}
        For i As Integer = 0 To 7
            Place(GroupBox1, New Label With {.AutoSize = True}, sCaption(i), 10, 28 + 30 * i, 0)
        Next
        TextBox10 = New TextBox
        Place(GroupBox1, TextBox10, "", 100, 25, 180)
        TextBox9 = New TextBox
        Place(GroupBox1, TextBox9, "", 100, 55, 180)
        TextBox8 = New TextBox
        Place(GroupBox1, TextBox8, "", 100, 85, 180)
        TextBox5 = New TextBox
        Place(GroupBox1, TextBox5, "", 100, 115, 180)
        TextBox7 = New TextBox
        Place(GroupBox1, TextBox7, "", 100, 145, 180)
        DateTimePicker1 = New DateTimePicker With {.Visible = False, .Format = DateTimePickerFormat.Short}
        Place(GroupBox1, DateTimePicker1, "", 100, 145, 180)
        Button11 = New Button
        Place(GroupBox1, Button11, "Clear", 285, 144, 40)
        TextBox11 = New TextBox
        Place(GroupBox1, TextBox11, "", 100, 175, 180)
        Button10 = New Button
        Place(GroupBox1, Button10, "Go", 285, 174, 40)
        TextBox4 = New TextBox
        Place(GroupBox1, TextBox4, "", 100, 205, 180)
        Button13 = New Button
        Place(GroupBox1, Button13, "...", 285, 204, 40)
        TextBox6 = New TextBox
        Place(GroupBox1, TextBox6, "", 100, 235, 180)
        Button12 = New Button
        Place(GroupBox1, Button12, "...", 285, 234, 40)
        CheckBox1 = New CheckBox
        Place(GroupBox1, CheckBox1, "Deep storage", 100, 265, 180)
        Button6 = New Button With {.Visible = False}
        Place(GroupBox1, Button6, "Save", 10, 560, 75)
        Button7 = New Button With {.Visible = False}
        Place(GroupBox1, Button7, "Cancel", 95, 560, 75)
        Button5 = New Button
        Place(GroupBox1, Button5, "Close", 180, 560, 75)

        OpenFileDialog1 = New OpenFileDialog
        ErrorProvider1 = New ErrorProvider
        Timer1 = New System.Windows.Forms.Timer
        Timer2 = New System.Windows.Forms.Timer
        Me.Controls.Add(ToolStrip1)
        Me.Controls.Add(MenuStrip1)
        Me.MainMenuStrip = MenuStrip1
        Me.ClientSize = New Size(770, 690)
        Me.Text = "Personal Inventory"
    End Sub

End Class
End Namespace
