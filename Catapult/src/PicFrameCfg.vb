' Dialog form for configuring a picture frame: a background color chosen by name, plus one of
' three content modes (a single picture file, a folder of pictures rotated on an interval, or a
' web address refreshed on an interval). The caller runs Initialize once to size the form and fill
' the color list, sets the public properties, shows the form, and after it hides reads Cancelled
' and the same properties back. Three radio buttons decide which group box and interval fields are
' visible, and Button3_Click validates only the interval for the active mode. Most values live in
' the controls themselves and the properties read and write them directly. The chosen color and
' the last browsed path are kept in fields.
Namespace Catapult
Public Class PicFrameCfg
    ''' <summary>
    ''' Color last chosen, set either from the combo selection through ColorPick or directly by the
    ''' FrameColor setter; FrameColor returns it.
    ''' </summary>
    Dim OurColor As Color
    ''' <summary>
    ''' Set True by the cancel button and False by a successful OK, so Cancelled reflects whichever
    ''' button last hid the form.
    ''' </summary>
    Dim bCancelled As Boolean = False
    ''' <summary>
    ''' Last path returned by either browse dialog, shared by file and folder modes, so a file path
    ''' can seed the folder dialog and a folder path the file dialog.
    ''' </summary>
    Dim sLastPath As String
    ''' <summary>
    ''' Must run before FrameColorIndex is set, because the list is empty until then and any index
    ''' other than -1 would be out of range. Items are appended on each call, and ColorPick maps
    ''' only indexes 0 to 140.
    ''' </summary>
    Public Sub Initialize()

        Me.Height = 369 : Me.Width = 617
        ' GroupBox4 is moved onto GroupBox3's position so the picture group and the web group
        ' occupy the same area and are swapped only by visibility.
        GroupBox4.Left = GroupBox3.Left
        GroupBox4.Top = GroupBox3.Top
        GroupBox3.Visible = False
        GroupBox4.Visible = False
        ' Checking RadioButton1 fires its handler, which shows GroupBox3. The handler runs only
        ' when Checked actually changes, so if the designer already had it checked, GroupBox3
        ' stays hidden from the line above.
        RadioButton1.Checked = True               ' Go with the picture for now

        ' The order of these names is the index contract with ColorPick: item N here must match
        ' case N there. DarkGreen sits at both 25 and 26 in both lists, which keeps every later
        ' entry aligned, so any insertion or removal has to be made in both places.
        ComboBox1.Items.Add("AliceBlue")
        ComboBox1.Items.Add("AntiqueWhite")
        ComboBox1.Items.Add("Aqua")
        ComboBox1.Items.Add("Aquamarine")
        ComboBox1.Items.Add("Azure")
        ComboBox1.Items.Add("Bisque")
        ComboBox1.Items.Add("BurlyWood")
        ComboBox1.Items.Add("Beige")
        ComboBox1.Items.Add("Black")
        ComboBox1.Items.Add("BlanchedAlmond")
        ComboBox1.Items.Add("Blue")
        ComboBox1.Items.Add("BlueViolet")
        ComboBox1.Items.Add("Brown")
        ComboBox1.Items.Add("CadetBlue")
        ComboBox1.Items.Add("Chartreuse")
        ComboBox1.Items.Add("Chocolate")
        ComboBox1.Items.Add("Coral")
        ComboBox1.Items.Add("CornflowerBlue")
        ComboBox1.Items.Add("Cornsilk")
        ComboBox1.Items.Add("Crimson")
        ComboBox1.Items.Add("Cyan")
        ComboBox1.Items.Add("DarkBlue")
        ComboBox1.Items.Add("DarkCyan")
        ComboBox1.Items.Add("DarkGoldenrod")
        ComboBox1.Items.Add("DarkGray")
        ComboBox1.Items.Add("DarkGreen")
        ComboBox1.Items.Add("DarkGreen")
        ComboBox1.Items.Add("DarkKhaki")
        ComboBox1.Items.Add("DarkMagenta")
        ComboBox1.Items.Add("DarkOliveGreen")
        ComboBox1.Items.Add("DarkOrange")
        ComboBox1.Items.Add("DarkOrchid")
        ComboBox1.Items.Add("DarkRed")
        ComboBox1.Items.Add("DarkSalmon")
        ComboBox1.Items.Add("DarkSeaGreen")
        ComboBox1.Items.Add("DarkSlateBlue")
        ComboBox1.Items.Add("DarkSlateGray")
        ComboBox1.Items.Add("DarkTurquoise")
        ComboBox1.Items.Add("DarkViolet")
        ComboBox1.Items.Add("DeepPink")
        ComboBox1.Items.Add("DeepSkyBlue")
        ComboBox1.Items.Add("DimGray")
        ComboBox1.Items.Add("DodgerBlue")
        ComboBox1.Items.Add("Firebrick")
        ComboBox1.Items.Add("FloralWhite")
        ComboBox1.Items.Add("ForestGreen")
        ComboBox1.Items.Add("Fuchsia")
        ComboBox1.Items.Add("Gainsboro")
        ComboBox1.Items.Add("GhostWhite")
        ComboBox1.Items.Add("Gold")
        ComboBox1.Items.Add("Goldenrod")
        ComboBox1.Items.Add("Gray")
        ComboBox1.Items.Add("Green")
        ComboBox1.Items.Add("GreenYellow")
        ComboBox1.Items.Add("Honeydew")
        ComboBox1.Items.Add("HotPink")
        ComboBox1.Items.Add("IndianRed")
        ComboBox1.Items.Add("Indigo")
        ComboBox1.Items.Add("Ivory")
        ComboBox1.Items.Add("Khaki")
        ComboBox1.Items.Add("Lavender")
        ComboBox1.Items.Add("LavenderBlush")
        ComboBox1.Items.Add("LawnGreen")
        ComboBox1.Items.Add("LemonChiffon")
        ComboBox1.Items.Add("LightBlue")
        ComboBox1.Items.Add("LightCoral")
        ComboBox1.Items.Add("LightCyan")
        ComboBox1.Items.Add("LightGoldenrodYellow")
        ComboBox1.Items.Add("LightGray")
        ComboBox1.Items.Add("LightGreen")
        ComboBox1.Items.Add("LightPink")
        ComboBox1.Items.Add("LightSalmon")
        ComboBox1.Items.Add("LightSeaGreen")
        ComboBox1.Items.Add("LightSkyBlue")
        ComboBox1.Items.Add("LightSlateGray")
        ComboBox1.Items.Add("LightSteelBlue")
        ComboBox1.Items.Add("LightYellow")
        ComboBox1.Items.Add("Lime")
        ComboBox1.Items.Add("LimeGreen")
        ComboBox1.Items.Add("Linen")
        ComboBox1.Items.Add("Magenta")
        ComboBox1.Items.Add("Maroon")
        ComboBox1.Items.Add("MediumAquamarine")
        ComboBox1.Items.Add("MediumBlue")
        ComboBox1.Items.Add("MediumOrchid")
        ComboBox1.Items.Add("MediumPurple")
        ComboBox1.Items.Add("MediumSeaGreen")
        ComboBox1.Items.Add("MediumSlateBlue")
        ComboBox1.Items.Add("MediumSpringGreen")
        ComboBox1.Items.Add("MediumTurquoise")
        ComboBox1.Items.Add("MediumVioletRed")
        ComboBox1.Items.Add("MidnightBlue")
        ComboBox1.Items.Add("MintCream")
        ComboBox1.Items.Add("MistyRose")
        ComboBox1.Items.Add("Moccasin")
        ComboBox1.Items.Add("NavajoWhite")
        ComboBox1.Items.Add("Navy")
        ComboBox1.Items.Add("OldLace")
        ComboBox1.Items.Add("Olive")
        ComboBox1.Items.Add("OliveDrab")
        ComboBox1.Items.Add("Orange")
        ComboBox1.Items.Add("OrangeRed")
        ComboBox1.Items.Add("Orchid")
        ComboBox1.Items.Add("PaleGoldenrod")
        ComboBox1.Items.Add("PaleGreen")
        ComboBox1.Items.Add("PaleTurquoise")
        ComboBox1.Items.Add("PaleVioletRed")
        ComboBox1.Items.Add("PapayaWhip")
        ComboBox1.Items.Add("PeachPuff")
        ComboBox1.Items.Add("Peru")
        ComboBox1.Items.Add("Pink")
        ComboBox1.Items.Add("Plum")
        ComboBox1.Items.Add("PowderBlue")
        ComboBox1.Items.Add("Purple")
        ComboBox1.Items.Add("Red")
        ComboBox1.Items.Add("RosyBrown")
        ComboBox1.Items.Add("RoyalBlue")
        ComboBox1.Items.Add("SaddleBrown")
        ComboBox1.Items.Add("Salmon")
        ComboBox1.Items.Add("SandyBrown")
        ComboBox1.Items.Add("SeaGreen")
        ComboBox1.Items.Add("SeaShell")
        ComboBox1.Items.Add("Sienna")
        ComboBox1.Items.Add("Silver")
        ComboBox1.Items.Add("SkyBlue")
        ComboBox1.Items.Add("SlateGray")
        ComboBox1.Items.Add("Snow")
        ComboBox1.Items.Add("SpringGreen")
        ComboBox1.Items.Add("SteelBlue")
        ComboBox1.Items.Add("Tan")
        ComboBox1.Items.Add("Teal")
        ComboBox1.Items.Add("Thistle")
        ComboBox1.Items.Add("Tomato")
        ComboBox1.Items.Add("Transparent")
        ComboBox1.Items.Add("Turquoise")
        ComboBox1.Items.Add("Violet")
        ComboBox1.Items.Add("Wheat")
        ComboBox1.Items.Add("White")
        ComboBox1.Items.Add("WhiteSmoke")
        ComboBox1.Items.Add("Yellow")
        ComboBox1.Items.Add("YellowGreen")
        ' The preview sits 20 pixels above the cancel button until a successful single-picture
        ' browse moves it to 15 above.
        PictureBox1.Top = Button2.Top - 20
    End Sub
    ''' <summary>
    ''' Maps a combo box index to a Color purely by position. For example, index 10 gives Blue and
    ''' index 140 gives YellowGreen. An index of -1 (no selection) or anything above 140 falls to
    ''' Case Else and gives Black.
    ''' </summary>
    Function ColorPick(ByVal nColorIndex As Integer) As Color
        Select Case nColorIndex

            Case 0
                ColorPick = Color.AliceBlue
            Case 1
                ColorPick = Color.AntiqueWhite
            Case 2
                ColorPick = Color.Aqua
            Case 3
                ColorPick = Color.Aquamarine
            Case 4
                ColorPick = Color.Azure
            Case 5
                ColorPick = Color.Bisque
            Case 6
                ColorPick = Color.BurlyWood
            Case 7
                ColorPick = Color.Beige
            Case 8
                ColorPick = Color.Black
            Case 9
                ColorPick = Color.BlanchedAlmond
            Case 10
                ColorPick = Color.Blue
            Case 11
                ColorPick = Color.BlueViolet
            Case 12
                ColorPick = Color.Brown
            Case 13
                ColorPick = Color.CadetBlue
            Case 14
                ColorPick = Color.Chartreuse
            Case 15
                ColorPick = Color.Chocolate
            Case 16
                ColorPick = Color.Coral
            Case 17
                ColorPick = Color.CornflowerBlue
            Case 18
                ColorPick = Color.Cornsilk
            Case 19
                ColorPick = Color.Crimson
            Case 20
                ColorPick = Color.Cyan
            Case 21
                ColorPick = Color.DarkBlue
            Case 22
                ColorPick = Color.DarkCyan
            Case 23
                ColorPick = Color.DarkGoldenrod
            Case 24
                ColorPick = Color.DarkGray
            Case 25
                ColorPick = Color.DarkGreen
            Case 26
                ColorPick = Color.DarkGreen
            Case 27
                ColorPick = Color.DarkKhaki
            Case 28
                ColorPick = Color.DarkMagenta
            Case 29
                ColorPick = Color.DarkOliveGreen
            Case 30
                ColorPick = Color.DarkOrange
            Case 31
                ColorPick = Color.DarkOrchid
            Case 32
                ColorPick = Color.DarkRed
            Case 33
                ColorPick = Color.DarkSalmon
            Case 34
                ColorPick = Color.DarkSeaGreen
            Case 35
                ColorPick = Color.DarkSlateBlue
            Case 36
                ColorPick = Color.DarkSlateGray
            Case 37
                ColorPick = Color.DarkTurquoise
            Case 38
                ColorPick = Color.DarkViolet

            Case 39
                ColorPick = Color.DeepPink
            Case 40
                ColorPick = Color.DeepSkyBlue
            Case 41
                ColorPick = Color.DimGray
            Case 42
                ColorPick = Color.DodgerBlue
            Case 43
                ColorPick = Color.Firebrick
            Case 44
                ColorPick = Color.FloralWhite

            Case 45
                ColorPick = Color.ForestGreen
            Case 46
                ColorPick = Color.Fuchsia
            Case 47
                ColorPick = Color.Gainsboro
            Case 48
                ColorPick = Color.GhostWhite
            Case 49
                ColorPick = Color.Gold
            Case 50
                ColorPick = Color.Goldenrod
            Case 51
                ColorPick = Color.Gray
            Case 52
                ColorPick = Color.Green
            Case 53
                ColorPick = Color.GreenYellow
            Case 54
                ColorPick = Color.Honeydew
            Case 55
                ColorPick = Color.HotPink
            Case 56
                ColorPick = Color.IndianRed
            Case 57
                ColorPick = Color.Indigo
            Case 58
                ColorPick = Color.Ivory
            Case 59
                ColorPick = Color.Khaki
            Case 60
                ColorPick = Color.Lavender
            Case 61
                ColorPick = Color.LavenderBlush
            Case 62
                ColorPick = Color.LawnGreen
            Case 63
                ColorPick = Color.LemonChiffon
            Case 64
                ColorPick = Color.LightBlue
            Case 65
                ColorPick = Color.LightCoral
            Case 66
                ColorPick = Color.LightCyan
            Case 67
                ColorPick = Color.LightGoldenrodYellow
            Case 68
                ColorPick = Color.LightGray
            Case 69
                ColorPick = Color.LightGreen
            Case 70
                ColorPick = Color.LightPink
            Case 71
                ColorPick = Color.LightSalmon
            Case 72
                ColorPick = Color.LightSeaGreen
            Case 73
                ColorPick = Color.LightSkyBlue
            Case 74
                ColorPick = Color.LightSlateGray
            Case 75
                ColorPick = Color.LightSteelBlue
            Case 76
                ColorPick = Color.LightYellow
            Case 77
                ColorPick = Color.Lime
            Case 78
                ColorPick = Color.LimeGreen
            Case 79
                ColorPick = Color.Linen
            Case 80
                ColorPick = Color.Magenta
            Case 81
                ColorPick = Color.Maroon
            Case 82
                ColorPick = Color.MediumAquamarine
            Case 83
                ColorPick = Color.MediumBlue
            Case 84
                ColorPick = Color.MediumOrchid
            Case 85
                ColorPick = Color.MediumPurple
            Case 86
                ColorPick = Color.MediumSeaGreen
            Case 87
                ColorPick = Color.MediumSlateBlue
            Case 88
                ColorPick = Color.MediumSpringGreen
            Case 89
                ColorPick = Color.MediumTurquoise
            Case 90
                ColorPick = Color.MediumVioletRed
            Case 91
                ColorPick = Color.MidnightBlue
            Case 92
                ColorPick = Color.MintCream
            Case 93
                ColorPick = Color.MistyRose
            Case 94
                ColorPick = Color.Moccasin
            Case 95
                ColorPick = Color.NavajoWhite
            Case 96
                ColorPick = Color.Navy
            Case 97
                ColorPick = Color.OldLace
            Case 98
                ColorPick = Color.Olive
            Case 99
                ColorPick = Color.OliveDrab
            Case 100
                ColorPick = Color.Orange
            Case 101
                ColorPick = Color.OrangeRed
            Case 102
                ColorPick = Color.Orchid
            Case 103
                ColorPick = Color.PaleGoldenrod
            Case 104
                ColorPick = Color.PaleGreen
            Case 105
                ColorPick = Color.PaleTurquoise
            Case 106
                ColorPick = Color.PaleVioletRed
            Case 107
                ColorPick = Color.PapayaWhip
            Case 108
                ColorPick = Color.PeachPuff
            Case 109
                ColorPick = Color.Peru
            Case 110
                ColorPick = Color.Pink
            Case 111
                ColorPick = Color.Plum
            Case 112
                ColorPick = Color.PowderBlue
            Case 113
                ColorPick = Color.Purple
            Case 114
                ColorPick = Color.Red
            Case 115
                ColorPick = Color.RosyBrown
            Case 116
                ColorPick = Color.RoyalBlue
            Case 117
                ColorPick = Color.SaddleBrown
            Case 118
                ColorPick = Color.Salmon
            Case 119
                ColorPick = Color.SandyBrown
            Case 120
                ColorPick = Color.SeaGreen
            Case 121
                ColorPick = Color.SeaShell
            Case 122
                ColorPick = Color.Sienna
            Case 123
                ColorPick = Color.Silver
            Case 124
                ColorPick = Color.SkyBlue
            Case 125
                ColorPick = Color.SlateGray
            Case 126
                ColorPick = Color.Snow
            Case 127
                ColorPick = Color.SpringGreen
            Case 128
                ColorPick = Color.SteelBlue
            Case 129
                ColorPick = Color.Tan
            Case 130
                ColorPick = Color.Teal
            Case 131
                ColorPick = Color.Thistle
            Case 132
                ColorPick = Color.Tomato
            Case 133
                ColorPick = Color.Transparent
            Case 134
                ColorPick = Color.Turquoise
            Case 135
                ColorPick = Color.Violet
            Case 136
                ColorPick = Color.Wheat
            Case 137
                ColorPick = Color.White
            Case 138
                ColorPick = Color.WhiteSmoke
            Case 139
                ColorPick = Color.Yellow
            Case 140
                ColorPick = Color.YellowGreen
            Case Else
                ColorPick = Color.Black
        End Select
    End Function


    ''' <summary>
    ''' Reads and writes the combo selection directly. Setting -1 clears the selection and, if one
    ''' existed, raises SelectedIndexChanged, so OurColor becomes Black. Setting a value at or
    ''' beyond the item count makes the combo box throw.
    ''' </summary>
    Public Property FrameColorIndex() As Int16
        Get
            FrameColorIndex = ComboBox1.SelectedIndex
        End Get
        Set(ByVal value As Int16)
            ComboBox1.SelectedIndex = value
        End Set
    End Property
    Public Property FrameColor() As Color
        Get
            ' Returns the stored field rather than re-reading the combo, so a color set through
            ' the setter comes back unchanged even if its name is not in the list.
            FrameColor = OurColor
        End Get
        Set(ByVal value As Color)
            OurColor = value
            ComboBox1.Text = OurColor.Name
            ' An empty Color's Name is "0", so the text is blanked rather than showing a number.
            If ComboBox1.Text = "0" Then ComboBox1.Text = ""
        End Set
    End Property
    ''' <summary>
    ''' The only place that derives OurColor from the list and repaints GroupBox1, which serves as
    ''' the color preview.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        OurColor = ColorPick(ComboBox1.SelectedIndex)
        GroupBox1.BackColor = OurColor
    End Sub

    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        ' Single-picture mode keeps GroupBox3 but hides the rotation interval, since one picture
        ' has nothing to rotate.
        If RadioButton1.Checked Then
            ' The other two buttons are cleared by hand; their handlers then run but do nothing,
            ' because each acts only when its own button becomes checked.
            RadioButton2.Checked = False
            RadioButton3.Checked = False
            GroupBox3.Visible = True
            Label2.Visible = False
            ComboBox2.Visible = False
            GroupBox4.Visible = False
            Button3.Focus()
        End If
    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked Then
            ' Folder mode reuses GroupBox3 and adds the interval label and box that Button3_Click
            ' validates for this mode.
            GroupBox3.Visible = True
            Label2.Visible = True
            ComboBox2.Visible = True
            GroupBox4.Visible = False
            RadioButton1.Checked = False
            RadioButton3.Checked = False
        End If
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        If RadioButton3.Checked Then
            ' Web mode swaps GroupBox3 for GroupBox4, which Initialize placed at the same spot.
            GroupBox3.Visible = False
            GroupBox4.Visible = True
            RadioButton1.Checked = False
            RadioButton2.Checked = False
        End If
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        'exiting with no changes
        bCancelled = True

        ' Hide keeps the form and its control values alive, so the caller can still read Cancelled
        ' and the properties afterwards.
        Me.Hide()
    End Sub
    Public ReadOnly Property Cancelled() As Boolean
        Get
            Cancelled = bCancelled
        End Get
    End Property
    ''' <summary>
    ''' Single-picture mode skips the checks and always closes; the other modes close only when
    ''' their own interval box holds a positive number.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' Old errors are cleared first so a field the user has corrected stops showing its warning
        ' on the next attempt.
        ErrorProvider1.SetError(ComboBox2, "")
        ErrorProvider1.SetError(ComboBox3, "")

        If Not RadioButton1.Checked Then
            ' Val reads the leading number and gives 0 for blank or non-numeric text. For example,
            ' "90s" gives 90 and "abc" gives 0. Each mode needs its own interval.
            If (RadioButton2.Checked And Val(ComboBox2.Text) <= 0) Or (RadioButton3.Checked And Val(ComboBox3.Text) <= 0) Then
                ' Example: folder mode with "0" in ComboBox2 gives Val 0, fails the test, marks
                ' ComboBox2 and leaves the form open with bCancelled unchanged.
                If RadioButton2.Checked Then ErrorProvider1.SetError(ComboBox2, "You must specify a rotation interval--we recommend at least 240 seconds")
                If RadioButton3.Checked Then ErrorProvider1.SetError(ComboBox3, "You must specify a refresh interval.")
                Exit Sub
            End If
        End If

        'all data is good
        bCancelled = False
        ' Hiding rather than closing leaves the entered values in place for the property getters.
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Opens a file picker in single-picture mode and a folder picker otherwise, writes the result
    ''' to TextBox1 and sLastPath, and in single-picture mode then loads the file as a preview.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        Dim curCursor As Cursor
        curCursor = Cursor
        If RadioButton1.Checked Then
            ' on a single picture just make it look nicer for then selector.
            Try
                OpenFileDialog1.Title = "Picture file to use"
                ' Seeded with the last browsed path so the dialog reopens where the user left off.
                OpenFileDialog1.FileName = sLastPath
                OpenFileDialog1.Filter = "image files|*.jpg;*.jpeg;*.gif;*.bmp;*.png;*.wmf|all files|*.*"
                ' The dialog refuses names of files that do not exist, but the chosen file can
                ' still fail to load as an image below.
                OpenFileDialog1.CheckFileExists = True
                OpenFileDialog1.ShowDialog()
                sLastPath = OpenFileDialog1.FileName
                TextBox1.Text = OpenFileDialog1.FileName

            Catch ex As Exception
                Cursor = Cursor
                Exit Sub
            End Try
        Else
            Try
                FolderBrowserDialog1.Description = "Your pictures folder"       ' name to put on the browse screen.
                ' Seeded the same way as the file dialog, from the shared last path.
                FolderBrowserDialog1.SelectedPath = sLastPath
                FolderBrowserDialog1.ShowNewFolderButton = False
                FolderBrowserDialog1.ShowDialog()
                sLastPath = FolderBrowserDialog1.SelectedPath
                TextBox1.Text = FolderBrowserDialog1.SelectedPath
            Catch
                ' Restores the cursor saved at entry before leaving on an error.
                Cursor = curCursor
                Exit Sub
            End Try
        End If
        Cursor = curCursor
        ' Only a single file can be previewed; folder and web modes leave the picture box alone.
        If RadioButton1.Checked = True Then
            PictureBox1.Top = Button2.Top - 15
            Try
                ' Backslashes become forward slashes before loading. Image.FromFile throws on a
                ' missing or unreadable file, and the Catch turns that into a message.
                PictureBox1.Image = Image.FromFile(Replace(TextBox1.Text, "\", "/"))
            Catch
                MsgBox("Sorry, that image is not usable.", MsgBoxStyle.Critical, Text & " (599)")
                ' Clearing the box means PictureFolder returns an empty string rather than the
                ' unusable path.
                TextBox1.Text = ""
            End Try

        End If

    End Sub
    ''' <summary>
    ''' Mode codes shared with the caller. The getter returns 0 when no button is checked, the Int16
    ''' default.
    ''' </summary>
    Public Property FrameType() As Int16
        Get
            If RadioButton1.Checked Then                ' simple Jpeg
                FrameType = 1
            ElseIf RadioButton2.Checked Then
                FrameType = 2                           ' select from a folder of images
            ElseIf RadioButton3.Checked Then
                FrameType = 3                           ' web page.
            End If
        End Get
        Set(ByVal value As Int16)
            ' Checking a button fires its handler, which arranges the panels. Any value outside 1
            ' to 3 falls back to single picture.
            Select Case value
                Case 1
                    RadioButton1.Checked = True
                Case 2
                    RadioButton2.Checked = True
                Case 3
                    RadioButton3.Checked = True
                Case Else
                    RadioButton1.Checked = True         ' safe val to use
            End Select
        End Set
    End Property


    ''' <summary>
    ''' Holds a file path in single-picture mode and a folder path otherwise, because Button1 writes
    ''' whatever the active mode browsed.
    ''' </summary>
    Public Property PictureFolder() As String
        Get
            PictureFolder = TextBox1.Text
        End Get
        Set(ByVal value As String)
            TextBox1.Text = value
        End Set
    End Property
    Public Property PictureFrameSeconds() As Integer
        Get
            ' Val returns a Double, which is rounded to Integer on return. A fraction such as
            ' "2.7" comes back as 3, and text with no leading number comes back as 0.
            PictureFrameSeconds = Val(ComboBox2.Text)
        End Get
        Set(ByVal value As Integer)
            ' A stored 0 shows as "0", which Button3_Click rejects in folder mode until the user
            ' enters a positive interval.
            ComboBox2.Text = value.ToString
        End Set
    End Property
    Public Property PictureFrameURL() As String
        Get
            ' Not validated anywhere here; in web mode Button3_Click checks only the refresh
            ' interval.
            PictureFrameURL = TextBox2.Text
        End Get
        Set(ByVal value As String)
            TextBox2.Text = value
        End Set
    End Property
    Public Property PictureFrameURLRefresh() As Integer
        Get
            ' Converted the same way as PictureFrameSeconds, so blank or non-numeric text reads as
            ' 0.
            PictureFrameURLRefresh = Val(ComboBox3.Text)
        End Get
        Set(ByVal value As Integer)
            ComboBox3.Text = value.ToString
        End Set
    End Property

    Private Sub PicFrameCfg_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This title also begins the caption of the unusable-image message in Button1_Click.
        Me.Text = "Picture frame configuration"
    End Sub
End Class
End Namespace
