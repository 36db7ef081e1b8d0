Namespace Catapult
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class IMGinsert
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.Label1 = New System.Windows.Forms.Label
        Me.TextBox1 = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBox2 = New System.Windows.Forms.TextBox
        Me.TextBox3 = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.TextBox4 = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.Button30 = New System.Windows.Forms.Button
        Me.Button3 = New System.Windows.Forms.Button
        Me.TextBox5 = New System.Windows.Forms.TextBox
        Me.Button5 = New System.Windows.Forms.Button
        Me.Button4 = New System.Windows.Forms.Button
        Me.Button2 = New System.Windows.Forms.Button
        Me.Button1 = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.TextBox6 = New System.Windows.Forms.TextBox
        Me.TextBox7 = New System.Windows.Forms.TextBox
        Me.Button6 = New System.Windows.Forms.Button
        Me.TextBox8 = New System.Windows.Forms.TextBox
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FTPUploadPictureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PictureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutoHomePageSmallImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AutoMainLToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator
        Me.CustomToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PercentageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WProportionalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.HProportionalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.HProporitonalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WProportionalToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.HProportionalToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.WProportionalToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.MiniToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ThumbnailToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.X312ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Large600X468ToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.RotatePicToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DegreesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DegreesToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem
        Me.DegreesToolStripMenuItem2 = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveFormatToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.JpgToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.BmpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GifToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.IcoIconToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.PngToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.TifToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WmfToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WatermarkToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.WatermarkFileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.AddWatermarkNowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.Label5 = New System.Windows.Forms.Label
        Me.Button52 = New System.Windows.Forms.Button
        Me.PictureBox8 = New System.Windows.Forms.PictureBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.RadioButton1 = New System.Windows.Forms.RadioButton
        Me.RadioButton2 = New System.Windows.Forms.RadioButton
        Me.RadioButton3 = New System.Windows.Forms.RadioButton
        Me.RadioButton4 = New System.Windows.Forms.RadioButton
        Me.CheckBox1 = New System.Windows.Forms.CheckBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.ErrorProvider1 = New System.Windows.Forms.ErrorProvider(Me.components)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(121, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Image File Now On Disk"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox1.Enabled = False
        Me.TextBox1.Location = New System.Drawing.Point(19, 82)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(539, 20)
        Me.TextBox1.TabIndex = 1
        Me.ToolTip1.SetToolTip(Me.TextBox1, "full path to the image file you want to use")
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(435, 122)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(154, 13)
        Me.Label2.TabIndex = 30
        Me.Label2.Text = "In HTML use a border of width:"
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox2.Location = New System.Drawing.Point(595, 122)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.Size = New System.Drawing.Size(33, 20)
        Me.TextBox2.TabIndex = 14
        Me.TextBox2.Text = "0"
        Me.TextBox2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox2, "If you want a border around the picture, enter a number from 1 to 6 where 6 is t" & _
                "he widest.  Leave at zero for no border")
        '
        'TextBox3
        '
        Me.TextBox3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TextBox3.Location = New System.Drawing.Point(773, 122)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.Size = New System.Drawing.Size(53, 20)
        Me.TextBox3.TabIndex = 15
        Me.TextBox3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ToolTip1.SetToolTip(Me.TextBox3, "Width of the picture as it will render in the browser window.")
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(666, 122)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(101, 13)
        Me.Label3.TabIndex = 32
        Me.Label3.Text = "HTML Picture width"
        '
        'TextBox4
        '
        Me.TextBox4.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.TextBox4.Enabled = False
        Me.TextBox4.Location = New System.Drawing.Point(19, 122)
        Me.TextBox4.Name = "TextBox4"
        Me.TextBox4.Size = New System.Drawing.Size(405, 20)
        Me.TextBox4.TabIndex = 38
        Me.TextBox4.TabStop = False
        Me.ToolTip1.SetToolTip(Me.TextBox4, "This is your images folder on the local hard disk")
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(16, 105)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(155, 13)
        Me.Label4.TabIndex = 37
        Me.Label4.Text = "Image will copy to remote folder"
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'Button30
        '
        Me.Button30.Image = My.Resources.Resources.Eyes4
        Me.Button30.Location = New System.Drawing.Point(558, 74)
        Me.Button30.Name = "Button30"
        Me.Button30.Size = New System.Drawing.Size(41, 28)
        Me.Button30.TabIndex = 2
        Me.ToolTip1.SetToolTip(Me.Button30, "Browse for the image file on your hard disk")
        Me.Button30.UseVisualStyleBackColor = True
        '
        'Button3
        '
        Me.Button3.Image = My.Resources.Resources._31
        Me.Button3.Location = New System.Drawing.Point(587, 302)
        Me.Button3.Name = "Button3"
        Me.Button3.Size = New System.Drawing.Size(41, 40)
        Me.Button3.TabIndex = 7
        Me.ToolTip1.SetToolTip(Me.Button3, "Browse for the image file on your hard disk")
        Me.Button3.UseVisualStyleBackColor = True
        Me.Button3.Visible = False
        '
        'TextBox5
        '
        Me.TextBox5.Location = New System.Drawing.Point(39, 319)
        Me.TextBox5.Name = "TextBox5"
        Me.TextBox5.Size = New System.Drawing.Size(548, 20)
        Me.TextBox5.TabIndex = 6
        Me.ToolTip1.SetToolTip(Me.TextBox5, "full path to the image file you want to use")
        Me.TextBox5.Visible = False
        '
        'Button5
        '
        Me.Button5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button5.Image = My.Resources.Resources.ICON_243
        Me.Button5.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button5.Location = New System.Drawing.Point(520, 348)
        Me.Button5.Name = "Button5"
        Me.Button5.Size = New System.Drawing.Size(48, 53)
        Me.Button5.TabIndex = 8
        Me.Button5.Text = "&Stop"
        Me.Button5.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Button5, "Close this window as if you were never here.")
        Me.Button5.UseVisualStyleBackColor = True
        Me.Button5.Visible = False
        '
        'Button4
        '
        Me.Button4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.5!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button4.Image = My.Resources.Resources.WAYOUT
        Me.Button4.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.Button4.Location = New System.Drawing.Point(574, 348)
        Me.Button4.Name = "Button4"
        Me.Button4.Size = New System.Drawing.Size(54, 53)
        Me.Button4.TabIndex = 9
        Me.Button4.Text = "&Done"
        Me.Button4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        Me.ToolTip1.SetToolTip(Me.Button4, "Close this window and use the image")
        Me.Button4.UseVisualStyleBackColor = True
        Me.Button4.Visible = False
        '
        'Button2
        '
        Me.Button2.Font = New System.Drawing.Font("Microsoft Sans Serif", 1.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button2.Image = My.Resources.Resources.ICON_243
        Me.Button2.Location = New System.Drawing.Point(660, 174)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(65, 54)
        Me.Button2.TabIndex = 17
        Me.Button2.Text = "&C"
        Me.ToolTip1.SetToolTip(Me.Button2, "Close this window as if you were never here.")
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.Font = New System.Drawing.Font("Microsoft Sans Serif", 1.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button1.Image = My.Resources.Resources.WAYOUT
        Me.Button1.Location = New System.Drawing.Point(798, 174)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(65, 54)
        Me.Button1.TabIndex = 19
        Me.Button1.Text = "O&K"
        Me.ToolTip1.SetToolTip(Me.Button1, "Close this window and use the image")
        Me.Button1.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Location = New System.Drawing.Point(19, 242)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(842, 425)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 34
        Me.PictureBox1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.PictureBox1, "Selected image will be shown here to help you be sure you have the right one")
        '
        'TextBox6
        '
        Me.TextBox6.Enabled = False
        Me.TextBox6.Location = New System.Drawing.Point(19, 42)
        Me.TextBox6.Name = "TextBox6"
        Me.TextBox6.Size = New System.Drawing.Size(405, 20)
        Me.TextBox6.TabIndex = 1
        Me.TextBox6.TabStop = False
        Me.ToolTip1.SetToolTip(Me.TextBox6, "This is your images folder on the local hard disk")
        '
        'TextBox7
        '
        Me.TextBox7.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TextBox7.Enabled = False
        Me.TextBox7.Location = New System.Drawing.Point(19, 208)
        Me.TextBox7.Name = "TextBox7"
        Me.TextBox7.Size = New System.Drawing.Size(400, 20)
        Me.TextBox7.TabIndex = 4
        Me.ToolTip1.SetToolTip(Me.TextBox7, "This is your images folder on the local hard disk")
        '
        'Button6
        '
        Me.Button6.Image = My.Resources.Resources._31
        Me.Button6.Location = New System.Drawing.Point(420, 192)
        Me.Button6.Name = "Button6"
        Me.Button6.Size = New System.Drawing.Size(41, 44)
        Me.Button6.TabIndex = 5
        Me.ToolTip1.SetToolTip(Me.Button6, "Browse for the image file on your hard disk")
        Me.Button6.UseVisualStyleBackColor = True
        '
        'TextBox8
        '
        Me.TextBox8.BackColor = System.Drawing.Color.White
        Me.TextBox8.Location = New System.Drawing.Point(19, 165)
        Me.TextBox8.Name = "TextBox8"
        Me.TextBox8.Size = New System.Drawing.Size(405, 20)
        Me.TextBox8.TabIndex = 98
        Me.ToolTip1.SetToolTip(Me.TextBox8, "This is your images folder on the local hard disk")
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.PictureToolStripMenuItem, Me.RotatePicToolStripMenuItem, Me.SaveFormatToolStripMenuItem, Me.WatermarkToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(886, 24)
        Me.MenuStrip1.TabIndex = 80
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FTPUploadPictureToolStripMenuItem, Me.ToolStripSeparator1, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'FTPUploadPictureToolStripMenuItem
        '
        Me.FTPUploadPictureToolStripMenuItem.Enabled = False
        Me.FTPUploadPictureToolStripMenuItem.Name = "FTPUploadPictureToolStripMenuItem"
        Me.FTPUploadPictureToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.FTPUploadPictureToolStripMenuItem.Text = "FT&P Upload Picture"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(172, 6)
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(175, 22)
        Me.ExitToolStripMenuItem.Text = "E&xit"
        '
        'PictureToolStripMenuItem
        '
        Me.PictureToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AutoHomePageSmallImageToolStripMenuItem, Me.AutoMainLToolStripMenuItem, Me.ToolStripSeparator5, Me.CustomToolStripMenuItem, Me.PercentageToolStripMenuItem, Me.WProportionalToolStripMenuItem, Me.HProportionalToolStripMenuItem, Me.ToolStripSeparator2, Me.HProporitonalToolStripMenuItem, Me.WProportionalToolStripMenuItem2, Me.ToolStripSeparator3, Me.HProportionalToolStripMenuItem1, Me.WProportionalToolStripMenuItem1, Me.ToolStripSeparator4, Me.MiniToolStripMenuItem, Me.ThumbnailToolStripMenuItem, Me.X312ToolStripMenuItem, Me.Large600X468ToolStripMenuItem})
        Me.PictureToolStripMenuItem.Enabled = False
        Me.PictureToolStripMenuItem.Name = "PictureToolStripMenuItem"
        Me.PictureToolStripMenuItem.Size = New System.Drawing.Size(72, 20)
        Me.PictureToolStripMenuItem.Text = "&Resize-pic"
        '
        'AutoHomePageSmallImageToolStripMenuItem
        '
        Me.AutoHomePageSmallImageToolStripMenuItem.Name = "AutoHomePageSmallImageToolStripMenuItem"
        Me.AutoHomePageSmallImageToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.AutoHomePageSmallImageToolStripMenuItem.Text = "Auto - Home Page Small Image"
        '
        'AutoMainLToolStripMenuItem
        '
        Me.AutoMainLToolStripMenuItem.Name = "AutoMainLToolStripMenuItem"
        Me.AutoMainLToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.AutoMainLToolStripMenuItem.Text = "Auto - Main Large Image On Pages"
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        Me.ToolStripSeparator5.Size = New System.Drawing.Size(256, 6)
        '
        'CustomToolStripMenuItem
        '
        Me.CustomToolStripMenuItem.Name = "CustomToolStripMenuItem"
        Me.CustomToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.CustomToolStripMenuItem.Text = "&Custom"
        '
        'PercentageToolStripMenuItem
        '
        Me.PercentageToolStripMenuItem.Name = "PercentageToolStripMenuItem"
        Me.PercentageToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.PercentageToolStripMenuItem.Text = "&Percentage"
        '
        'WProportionalToolStripMenuItem
        '
        Me.WProportionalToolStripMenuItem.Name = "WProportionalToolStripMenuItem"
        Me.WProportionalToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.WProportionalToolStripMenuItem.Text = "W-Proportional"
        '
        'HProportionalToolStripMenuItem
        '
        Me.HProportionalToolStripMenuItem.Name = "HProportionalToolStripMenuItem"
        Me.HProportionalToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.HProportionalToolStripMenuItem.Text = "H-Proportional"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(256, 6)
        '
        'HProporitonalToolStripMenuItem
        '
        Me.HProporitonalToolStripMenuItem.Name = "HProporitonalToolStripMenuItem"
        Me.HProporitonalToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.HProporitonalToolStripMenuItem.Text = "320H-Proportional"
        '
        'WProportionalToolStripMenuItem2
        '
        Me.WProportionalToolStripMenuItem2.Name = "WProportionalToolStripMenuItem2"
        Me.WProportionalToolStripMenuItem2.Size = New System.Drawing.Size(259, 22)
        Me.WProportionalToolStripMenuItem2.Text = "400W-Proportional"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        Me.ToolStripSeparator3.Size = New System.Drawing.Size(256, 6)
        '
        'HProportionalToolStripMenuItem1
        '
        Me.HProportionalToolStripMenuItem1.Name = "HProportionalToolStripMenuItem1"
        Me.HProportionalToolStripMenuItem1.Size = New System.Drawing.Size(259, 22)
        Me.HProportionalToolStripMenuItem1.Text = "100H-Proportional"
        '
        'WProportionalToolStripMenuItem1
        '
        Me.WProportionalToolStripMenuItem1.Name = "WProportionalToolStripMenuItem1"
        Me.WProportionalToolStripMenuItem1.Size = New System.Drawing.Size(259, 22)
        Me.WProportionalToolStripMenuItem1.Text = "200W-Proportional"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        Me.ToolStripSeparator4.Size = New System.Drawing.Size(256, 6)
        '
        'MiniToolStripMenuItem
        '
        Me.MiniToolStripMenuItem.Name = "MiniToolStripMenuItem"
        Me.MiniToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.MiniToolStripMenuItem.Text = "Min&i - 150 x 80"
        '
        'ThumbnailToolStripMenuItem
        '
        Me.ThumbnailToolStripMenuItem.Name = "ThumbnailToolStripMenuItem"
        Me.ThumbnailToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.ThumbnailToolStripMenuItem.Text = "&Thumbnail - 200 x 100"
        '
        'X312ToolStripMenuItem
        '
        Me.X312ToolStripMenuItem.Name = "X312ToolStripMenuItem"
        Me.X312ToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.X312ToolStripMenuItem.Text = "Main - &400 x 320"
        '
        'Large600X468ToolStripMenuItem
        '
        Me.Large600X468ToolStripMenuItem.Name = "Large600X468ToolStripMenuItem"
        Me.Large600X468ToolStripMenuItem.Size = New System.Drawing.Size(259, 22)
        Me.Large600X468ToolStripMenuItem.Text = "Large - 600 x 468"
        '
        'RotatePicToolStripMenuItem
        '
        Me.RotatePicToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DegreesToolStripMenuItem, Me.DegreesToolStripMenuItem1, Me.DegreesToolStripMenuItem2})
        Me.RotatePicToolStripMenuItem.Enabled = False
        Me.RotatePicToolStripMenuItem.Name = "RotatePicToolStripMenuItem"
        Me.RotatePicToolStripMenuItem.Size = New System.Drawing.Size(74, 20)
        Me.RotatePicToolStripMenuItem.Text = "Ro&tate-Pic"
        '
        'DegreesToolStripMenuItem
        '
        Me.DegreesToolStripMenuItem.Name = "DegreesToolStripMenuItem"
        Me.DegreesToolStripMenuItem.Size = New System.Drawing.Size(137, 22)
        Me.DegreesToolStripMenuItem.Text = "90 Degrees"
        '
        'DegreesToolStripMenuItem1
        '
        Me.DegreesToolStripMenuItem1.Name = "DegreesToolStripMenuItem1"
        Me.DegreesToolStripMenuItem1.Size = New System.Drawing.Size(137, 22)
        Me.DegreesToolStripMenuItem1.Text = "180 Degrees"
        '
        'DegreesToolStripMenuItem2
        '
        Me.DegreesToolStripMenuItem2.Name = "DegreesToolStripMenuItem2"
        Me.DegreesToolStripMenuItem2.Size = New System.Drawing.Size(137, 22)
        Me.DegreesToolStripMenuItem2.Text = "270 Degrees"
        '
        'SaveFormatToolStripMenuItem
        '
        Me.SaveFormatToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.JpgToolStripMenuItem, Me.BmpToolStripMenuItem, Me.GifToolStripMenuItem, Me.IcoIconToolStripMenuItem, Me.PngToolStripMenuItem, Me.TifToolStripMenuItem, Me.WmfToolStripMenuItem})
        Me.SaveFormatToolStripMenuItem.Enabled = False
        Me.SaveFormatToolStripMenuItem.Name = "SaveFormatToolStripMenuItem"
        Me.SaveFormatToolStripMenuItem.Size = New System.Drawing.Size(81, 20)
        Me.SaveFormatToolStripMenuItem.Text = "SaveF&ormat"
        '
        'JpgToolStripMenuItem
        '
        Me.JpgToolStripMenuItem.Checked = True
        Me.JpgToolStripMenuItem.CheckState = System.Windows.Forms.CheckState.Checked
        Me.JpgToolStripMenuItem.Name = "JpgToolStripMenuItem"
        Me.JpgToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.JpgToolStripMenuItem.Text = ".jpg"
        '
        'BmpToolStripMenuItem
        '
        Me.BmpToolStripMenuItem.Name = "BmpToolStripMenuItem"
        Me.BmpToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.BmpToolStripMenuItem.Text = ".bmp"
        '
        'GifToolStripMenuItem
        '
        Me.GifToolStripMenuItem.Name = "GifToolStripMenuItem"
        Me.GifToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.GifToolStripMenuItem.Text = ".gif"
        '
        'IcoIconToolStripMenuItem
        '
        Me.IcoIconToolStripMenuItem.Name = "IcoIconToolStripMenuItem"
        Me.IcoIconToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.IcoIconToolStripMenuItem.Text = ".ico (Icon)"
        '
        'PngToolStripMenuItem
        '
        Me.PngToolStripMenuItem.Name = "PngToolStripMenuItem"
        Me.PngToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.PngToolStripMenuItem.Text = ".png"
        '
        'TifToolStripMenuItem
        '
        Me.TifToolStripMenuItem.Name = "TifToolStripMenuItem"
        Me.TifToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.TifToolStripMenuItem.Text = ".tif"
        '
        'WmfToolStripMenuItem
        '
        Me.WmfToolStripMenuItem.Name = "WmfToolStripMenuItem"
        Me.WmfToolStripMenuItem.Size = New System.Drawing.Size(127, 22)
        Me.WmfToolStripMenuItem.Text = ".wmf"
        '
        'WatermarkToolStripMenuItem
        '
        Me.WatermarkToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.WatermarkFileToolStripMenuItem, Me.AddWatermarkNowToolStripMenuItem})
        Me.WatermarkToolStripMenuItem.Enabled = False
        Me.WatermarkToolStripMenuItem.Name = "WatermarkToolStripMenuItem"
        Me.WatermarkToolStripMenuItem.Size = New System.Drawing.Size(77, 20)
        Me.WatermarkToolStripMenuItem.Text = "&Watermark"
        '
        'WatermarkFileToolStripMenuItem
        '
        Me.WatermarkFileToolStripMenuItem.Name = "WatermarkFileToolStripMenuItem"
        Me.WatermarkFileToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.WatermarkFileToolStripMenuItem.Text = "Configure &WatermarkFile"
        '
        'AddWatermarkNowToolStripMenuItem
        '
        Me.AddWatermarkNowToolStripMenuItem.Name = "AddWatermarkNowToolStripMenuItem"
        Me.AddWatermarkNowToolStripMenuItem.Size = New System.Drawing.Size(206, 22)
        Me.AddWatermarkNowToolStripMenuItem.Text = "&Add Watermark Now"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(36, 302)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(121, 13)
        Me.Label5.TabIndex = 81
        Me.Label5.Text = "Image File Now On Disk"
        Me.Label5.Visible = False
        '
        'Button52
        '
        Me.Button52.Enabled = False
        Me.Button52.Font = New System.Drawing.Font("Microsoft Sans Serif", 1.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Button52.Image = My.Resources.Resources.Gears
        Me.Button52.Location = New System.Drawing.Point(731, 174)
        Me.Button52.Name = "Button52"
        Me.Button52.Size = New System.Drawing.Size(61, 54)
        Me.Button52.TabIndex = 18
        Me.Button52.Text = "&Upload"
        Me.Button52.UseVisualStyleBackColor = True
        '
        'PictureBox8
        '
        Me.PictureBox8.Image = My.Resources.Resources.W95MBX04
        Me.PictureBox8.Location = New System.Drawing.Point(745, 156)
        Me.PictureBox8.Name = "PictureBox8"
        Me.PictureBox8.Size = New System.Drawing.Size(34, 27)
        Me.PictureBox8.TabIndex = 79
        Me.PictureBox8.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(16, 26)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(177, 13)
        Me.Label6.TabIndex = 87
        Me.Label6.Text = "Default image storage source folder:"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(20, 192)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(191, 13)
        Me.Label7.TabIndex = 89
        Me.Label7.Text = "Copy/Write output image to local folder"
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.RadioButton1.Location = New System.Drawing.Point(619, 34)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(173, 17)
        Me.RadioButton1.TabIndex = 10
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "HTML output on clipboard"
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        Me.RadioButton2.AutoSize = True
        Me.RadioButton2.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.RadioButton2.Location = New System.Drawing.Point(619, 54)
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.Size = New System.Drawing.Size(192, 17)
        Me.RadioButton2.TabIndex = 11
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.Text = "Existing Filepath on clipboard"
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton3
        '
        Me.RadioButton3.AutoSize = True
        Me.RadioButton3.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.RadioButton3.Location = New System.Drawing.Point(619, 74)
        Me.RadioButton3.Name = "RadioButton3"
        Me.RadioButton3.Size = New System.Drawing.Size(170, 17)
        Me.RadioButton3.TabIndex = 12
        Me.RadioButton3.TabStop = True
        Me.RadioButton3.Text = "New filepath on clipboard"
        Me.RadioButton3.UseVisualStyleBackColor = True
        '
        'RadioButton4
        '
        Me.RadioButton4.AutoSize = True
        Me.RadioButton4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.RadioButton4.ForeColor = System.Drawing.Color.Blue
        Me.RadioButton4.Location = New System.Drawing.Point(619, 94)
        Me.RadioButton4.Name = "RadioButton4"
        Me.RadioButton4.Size = New System.Drawing.Size(247, 17)
        Me.RadioButton4.TabIndex = 13
        Me.RadioButton4.TabStop = True
        Me.RadioButton4.Text = "Remote-server image path on clipboard"
        Me.RadioButton4.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CheckBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.CheckBox1.Location = New System.Drawing.Point(438, 144)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(149, 17)
        Me.CheckBox1.TabIndex = 16
        Me.CheckBox1.Text = "For HTML, align=right"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(16, 148)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(175, 13)
        Me.Label8.TabIndex = 97
        Me.Label8.Text = "Name.ext of Image file to be used is"
        '
        'ErrorProvider1
        '
        Me.ErrorProvider1.ContainerControl = Me
        '
        'IMGinsert
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(886, 692)
        Me.ControlBox = False
        Me.Controls.Add(Me.TextBox8)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.RadioButton4)
        Me.Controls.Add(Me.RadioButton3)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.Button6)
        Me.Controls.Add(Me.TextBox7)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.TextBox6)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Button4)
        Me.Controls.Add(Me.Button5)
        Me.Controls.Add(Me.Button3)
        Me.Controls.Add(Me.TextBox5)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Button52)
        Me.Controls.Add(Me.TextBox4)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.TextBox3)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.TextBox2)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Button30)
        Me.Controls.Add(Me.TextBox1)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.PictureBox8)
        Me.Controls.Add(Me.MenuStrip1)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "IMGinsert"
        Me.Text = "Image Tool"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.PictureBox8, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ErrorProvider1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents Button30 As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents Button52 As System.Windows.Forms.Button
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents FileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ExitToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents FTPUploadPictureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents PictureToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents X312ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ThumbnailToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CustomToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PercentageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WProportionalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HProportionalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MiniToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Large600X468ToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RotatePicToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DegreesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DegreesToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DegreesToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents HProporitonalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WProportionalToolStripMenuItem2 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents HProportionalToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WProportionalToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SaveFormatToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents JpgToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents BmpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GifToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents IcoIconToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PngToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TifToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WmfToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoHomePageSmallImageToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AutoMainLToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents WatermarkToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents WatermarkFileToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TextBox5 As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Button5 As System.Windows.Forms.Button
    Friend WithEvents Button4 As System.Windows.Forms.Button
    Friend WithEvents AddWatermarkNowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Button6 As System.Windows.Forms.Button
    Friend WithEvents FolderBrowserDialog1 As System.Windows.Forms.FolderBrowserDialog
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox8 As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ErrorProvider1 As System.Windows.Forms.ErrorProvider
End Class
End Namespace
