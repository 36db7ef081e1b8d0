Namespace Catapult
''' <summary>
''' The form stays alive after it is hidden. Callers set folders and FTP details through the
''' properties and read GetResults and Cancelled once it returns.
''' </summary>
Public Class IMGinsert
    ' This form is for finding and inserting image tags on a page
    '------------------------------------------------------------

    Private sMyImageFolder As String
    Private sServerFolder As String
    Private sHTMLImgTag As String
    Private bMustCopy As Boolean = False
    Private sFTPServer As String
    Private sFTPID As String
    Private sFTPpwd As String
    Private SHTMLDir As String
    Private sImagesDir As String
    Private bLoading As Boolean
    Private nUseFormat As Short
    Private sWatermarkFilePath As String
    Private sDefaultImageFolder As String = ""
    Private sDefaultOutputImageFolder As String = ""
    Private bCancelled As Boolean = False
    Private bRotFlag As Boolean = False

    Public ReadOnly Property Cancelled() As Boolean
        '---------------------------------------------------
        ' action: Return status of operation via bCancelled
        ' input:  none
        ' output: none
        '---------------------------------------------------
        Get
            Return bCancelled
        End Get
    End Property

    Public Property DefaultOutputImageFolder() As String
        '---------------------------------------------------
        ' action: Return/Set sDefaultOutputImageFolder
        ' input:  none
        ' output: none
        '---------------------------------------------------
        Get
            sDefaultOutputImageFolder = TextBox7.Text
            Return sDefaultOutputImageFolder
        End Get
        Set(ByVal Value As String)
            sDefaultOutputImageFolder = Value
            TextBox7.Text = sDefaultOutputImageFolder
        End Set
    End Property

    Public Property DefaultImageFolder() As String
        '---------------------------------------------------
        ' action: Return/Set sDefaultImageFolder
        ' input:  none
        ' output: none
        '---------------------------------------------------
        Get
            sDefaultImageFolder = TextBox6.Text
            Return sDefaultImageFolder
        End Get
        Set(ByVal Value As String)
            sDefaultImageFolder = Value
            TextBox6.Text = Value

        End Set
    End Property

    Public Property LogoFilePath() As String
        '---------------------------------------------
        ' action: get or set the sWatermarkFilePath
        ' input : none
        ' output: none
        '---------------------------------------------
        Get
            Return sWatermarkFilePath
        End Get
        Set(ByVal Value As String)
            sWatermarkFilePath = Value
        End Set
    End Property

    Public WriteOnly Property SetImageFolder() As String
        '---------------------------------------------
        ' action: set the sImages$ folder
        ' input : none
        ' output: none
        '---------------------------------------------
        Set(ByVal Value As String)
            ' The folder is trimmed, in the "\" form of the picked paths and ends in "\", because it is
            ' later used as a prefix in comparisons and put before file names.
            sMyImageFolder = Trim(Replace(Value, "/", "\"))
            If sMyImageFolder <> "" And Strings.Right(sMyImageFolder, 1) <> "\" Then sMyImageFolder &= "\"
        End Set
    End Property

    Public WriteOnly Property SetServerFolder() As String
        '---------------------------------------------
        ' action: set the server folder
        ' input : none
        ' output: none
        '---------------------------------------------
        Set(ByVal Value As String)
            sServerFolder = Value
        End Set
    End Property

    Public ReadOnly Property GetResults() As String
        '---------------------------------------------------
        ' action: Return tag detail via sHTMLImgTag tag
        ' input:  none
        ' output: none
        '---------------------------------------------------
        Get
            Return sHTMLImgTag
        End Get
    End Property

    ''' <summary>
    ''' Activated fires every time the form regains focus. bLoading, set in Load, limits the initial
    ''' fill to the first activation.
    ''' </summary>
    Private Sub IMGinsert_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        '----------------------------------------------
        ' action: fill in any fields as needed on entry
        ' input : none
        ' output: none
        '----------------------------------------------
        If bLoading = True Then
            TextBox4.Text = sMyImageFolder
            If sDefaultImageFolder <> "" And sDefaultImageFolder <> vbNullString Then
                TextBox1.Text = sDefaultImageFolder
            Else
                TextBox1.Text = ""
            End If

            sHTMLImgTag = ""
        End If
        bLoading = False

        ' With no remote folder, the remote-server controls are hidden.
        If TextBox4.Text = "" Or TextBox4.Text = vbNullString Then
            Label4.Visible = False
            TextBox4.Visible = False
            RadioButton4.Visible = False
        End If

    End Sub

    Private Sub IMGinsert_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        '---------------------------------------------------
        ' action: form initialization and setup here
        ' input: none
        ' output: none
        '---------------------------------------------------
        Me.Left = (Screen.PrimaryScreen.WorkingArea.Width - Me.Width) / 2
        Me.Top = (Screen.PrimaryScreen.WorkingArea.Height - Me.Height) / 2
        bLoading = True

    End Sub

    ''' <summary>
    ''' The form is hidden, not closed, so Cancelled and GetResults can still be read afterwards.
    ''' </summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button2.Click
        '--------------------------------------------
        ' action: cancel and close this window
        ' input : none
        ' output: none
        '--------------------------------------------
        TextBox1.Text = ""
        sHTMLImgTag = ""
        bCancelled = True
        ' Hiding a form shown with ShowDialog returns control to the caller.
        Me.Hide()

    End Sub

    ''' <summary>
    ''' Also hides the form on success. The caller reads GetResults and Cancelled afterwards.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button1.Click
        '--------------------------------------------
        ' action: return data via sHTMLImgTag
        ' input : none
        ' output: none
        '--------------------------------------------
        Dim sTempFile As String = ""

        ' Clears any earlier marker, so only a current problem is shown.
        ErrorProvider1.SetError(TextBox7, "")

        ' bMustCopy is set when the source file lies outside the image folder.
        If bMustCopy = True Then
            ' An output folder is required before any copy is attempted.
            If TextBox7.Text = "" Or TextBox7.Text = vbNullString Then
                ErrorProvider1.SetError(TextBox7, "Required for requested work")
                TextBox7.Focus()
                Exit Sub
            End If
            Try
                ' The old target is deleted first. A failure here is expected when no earlier copy
                ' exists, so it is ignored.
                Kill(TextBox4.Text)
            Catch ex As Exception
                'We don't really care if this effort and failure, but if it succeeds, all the better.
            End Try

            Try
                FileCopy(TextBox1.Text, TextBox4.Text)
            Catch ex As Exception
                MsgBox("Unable to copy " & TextBox1.Text & " to " & TextBox4.Text, MsgBoxStyle.Exclamation, Me.Text & "--COPY FAILED")
                Exit Sub
            End Try

        End If

        ' The trailing backslash lets the folder & name concatenations below form a path.
        If TextBox7.Text <> "" And TextBox7.Text <> vbNullString Then
            ' check for a trailing \ in the output folder
            If Mid(TextBox7.Text, Len(TextBox7.Text), 1) <> "\" Then
                TextBox7.Text &= "\"
            End If
        End If


        ' The trailing slash lets the server folder & file name form a URL path.
        If sServerFolder <> "" And sServerFolder <> vbNullString Then
            ' check for a tralling / in the sImages$ folder fer cryin' out loud
            If Mid(sServerFolder, Len(sServerFolder), 1) <> "/" Then
                sServerFolder &= "/"
            End If
        End If

        ' The tag is restarted with <IMG SRC=" only when the server folder does not already begin
        ' with an image-tag opening (compared in lower case). Otherwise sHTMLImgTag keeps whatever
        ' it already holds.
        If LCase(Mid(sServerFolder, 1, 10)) <> "<img src=""" Then
            sHTMLImgTag = "<IMG SRC="""
        End If

        If RadioButton1.Checked = True Then
            sHTMLImgTag &= TextBox7.Text & TextBox8.Text & """"
            ' Turns each backslash into a forward slash, one per pass, until none are left. For
            ' example "c:\web\cat.jpg" becomes "c:/web/cat.jpg".
            Do
                Dim nSlashAt As Short
                nSlashAt = InStr(sHTMLImgTag, "\")
                If nSlashAt > 0 Then
                    Mid(sHTMLImgTag, nSlashAt, 1) = "/"
                Else
                    Exit Do
                End If
            Loop
            ' Val reads the leading number. A blank or non-numeric entry omits the border, while
            ' "2px" passes the test and is written as typed.
            If Val(TextBox2.Text) > 0 Then
                sHTMLImgTag &= " border=" & TextBox2.Text
            End If
            If Val(TextBox3.Text) > 0 Then
                sHTMLImgTag &= " width=""" & TextBox3.Text & """"
            End If

            If CheckBox1.Checked Then
                sHTMLImgTag &= " align=right"
            End If
            sHTMLImgTag &= ">"

            Clipboard.Clear()
            ' Clipboard.SetText rejects an empty string, so the text set here must not be empty.
            Clipboard.SetText(sHTMLImgTag)


            bCancelled = False
            Me.Hide()
            Exit Sub
        End If

        If RadioButton2.Checked = True Then
            Clipboard.Clear()
            ' TextBox1 must hold a path here, because SetText rejects an empty string.
            Clipboard.SetText(TextBox1.Text)
            bCancelled = False
            Me.Hide()
        End If

        If RadioButton3.Checked Then
            ' The new path is the output folder plus the current name, e.g.
            ' "c:\out\cat_400x320.jpg".
            sTempFile = TextBox7.Text & TextBox8.Text

            Clipboard.Clear()
            Clipboard.SetText(sTempFile)
            bCancelled = False
            Me.Hide()
        End If

        ' The remote-server option counts only while it is shown. It is hidden when no remote
        ' folder is known.
        If RadioButton4.Visible = True And RadioButton4.Checked = True Then
            ' TextBox4 holds the remote folder with the file name, as the pick and rotate handlers set it.
            sHTMLImgTag &= TextBox4.Text & """"

            Do
                Dim nSlashAt As Short
                nSlashAt = InStr(sHTMLImgTag, "\")
                If nSlashAt > 0 Then
                    Mid(sHTMLImgTag, nSlashAt, 1) = "/"
                Else
                    Exit Do
                End If
            Loop

            If Val(TextBox2.Text) > 0 Then
                sHTMLImgTag &= " border=" & TextBox2.Text
            End If
            If Val(TextBox3.Text) > 0 Then
                sHTMLImgTag &= " width=""" & TextBox3.Text & """"
            End If

            If CheckBox1.Checked Then
                sHTMLImgTag &= " align=right"
            End If
            sHTMLImgTag &= ">"

            Clipboard.Clear()
            Clipboard.SetText(sHTMLImgTag)


            bCancelled = False
            Me.Hide()
            Exit Sub

        End If

        ' This runs unless a branch above finished a tag (the HTML and remote-server choices). The
        ' server-folder form is appended, and the combined string is what GetResults returns. The
        ' clipboard keeps only what the branch put there. Here the border attribute is always
        ' written, even when TextBox2 holds 0.
        sHTMLImgTag &= sServerFolder & ParseOutFileName(TextBox4.Text) & """"
        sHTMLImgTag &= " border=" & TextBox2.Text
        If TextBox3.Text <> "" And TextBox3.Text <> vbNullString Then
            sHTMLImgTag &= " width=" & TextBox3.Text
        End If

        sHTMLImgTag &= ">"

        Me.Hide()

    End Sub

    ''' <summary>
    ''' Returns the text after the last backslash. For "c:\pics\cat.jpg" that is "cat.jpg". With no
    ''' backslash, nPosHold stays 0 and the whole string comes back.
    ''' </summary>
    Private Function ParseOutFileName(ByVal sInput As String)
        '-------------------------------------------------------
        ' action: parse out FileName.ext from InputFy$
        '  input: InputFy$ - variable containing filepath info
        ' output: FileName.ext$ - parsed out filename
        '         Returned to calling routine
        '-------------------------------------------------------
        Dim nPosHold, nPos As Long
        nPos = 1
        Do
            nPos = InStr(CInt(nPos), sInput, "\")
            If nPos <= 0 Then
                Exit Do
            Else
                nPosHold = nPos
                nPos = nPos + 1
            End If
        Loop
        Return Mid(sInput, nPosHold + 1, Len(sInput) - nPosHold)

    End Function

    Private Sub Button30_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button30.Click
        '-------------------------------------------------------
        ' action: get the filepath
        ' input : none
        ' output: none
        '-------------------------------------------------------
        Dim sImageFileName As String = ""
        Dim nDirIndicatorAt As Short

        bMustCopy = False

        If TextBox4.Text = "" Or TextBox4.Text = vbNullString Then
            Label4.Visible = False
            TextBox4.Visible = False
            RadioButton4.Visible = False
        End If

        TextBox4.Text = sMyImageFolder

        sHTMLImgTag = ""
        Try
            OpenFileDialog1.Title = "Your image file:"
            OpenFileDialog1.InitialDirectory = TextBox1.Text
            OpenFileDialog1.Filter = "graphics files|*.jpg;*.gif;*.png;*.wmf;*.bmp|All Files(*.*)|*.*"
            OpenFileDialog1.FileName = "*.jpg;*.gif;*.png;*.wmf;*.bmp"
            OpenFileDialog1.CheckFileExists = True
            OpenFileDialog1.CheckPathExists = True
            OpenFileDialog1.ReadOnlyChecked = True
            ' Clears the pattern set above, so the dialog opens with an empty name box.
            OpenFileDialog1.FileName = ""
            OpenFileDialog1.ShowDialog()
        Catch ex As Exception
            MsgBox("Operation cancelled or failed--try again", MsgBoxStyle.Critical, Me.Text & "--Oops")
            Exit Sub
        End Try
        ' The path is kept in lower case, so the prefix test and the generated names below are all
        ' lower case.
        TextBox1.Text = LCase(Replace(OpenFileDialog1.FileName, "/", "\"))

        Try
            ' If no file was chosen, the name is empty, FromFile fails, and the handler leaves
            ' here.
            PictureBox1.Image = Image.FromFile(Replace(TextBox1.Text, "\", "/"))
        Catch ex As Exception
            MsgBox("Please try that again--there's been a problem opening the indicated image file", MsgBoxStyle.Critical, Me.Text & " (Err 126)")
            Exit Sub
        End Try

        ' action: if something is displayed just set the print type as normal
        FindImageFormat()

        ' parse out the file name.ext value from the path
        sImageFileName = ParseOutFileName(TextBox1.Text)

        ' The folder of the chosen file becomes the default, so the next browse starts there.
        sDefaultImageFolder = ParseoutFolder(TextBox1.Text)
        TextBox6.Text = sDefaultImageFolder

        nDirIndicatorAt = Len(sMyImageFolder) ' Determine the length of the sMyImageFolder$ folder value that will be used to compare to the current image folder value, Input$

        ' This is a case-insensitive prefix test. When sMyImageFolder is empty its length is 0,
        ' both sides are "", and the file is treated as already in place.
        If LCase(Mid(TextBox1.Text, 1, nDirIndicatorAt)) = LCase(sMyImageFolder) Then
            Label8.Text = "Image file to be used is"
            bMustCopy = False
        Else
            Label8.Text = "Image will be copied and used as file"
            bMustCopy = True
        End If

        ' Add the file name.ext on the end for initial display
        TextBox8.Text &= sImageFileName
        TextBox4.Text &= sImageFileName

        If sFTPServer <> "" And sFTPServer <> vbNullString Then
            Button52.Enabled = True
        End If

        ' Make sure the output file path has a trailing \ if a value has been given
        If Len(TextBox7.Text) > 0 Then
            Dim sLastChar As String
            sLastChar = Mid(TextBox7.Text, Len(TextBox7.Text), 1)
            If sLastChar <> "\" Then
                TextBox7.Text &= "\"
            End If
        End If


        ' The resize, rotate, format and watermark menus build output paths from TextBox7, so they
        ' are enabled only once it holds a folder.
        If TextBox7.Text <> "" And TextBox7.Text <> vbNullString Then
            PictureToolStripMenuItem.Enabled = True
            RotatePicToolStripMenuItem.Enabled = True
            SaveFormatToolStripMenuItem.Enabled = True
            WatermarkToolStripMenuItem.Enabled = True
        End If

    End Sub

    Private Sub FindImageFormat()
        '-----------------------------------------------------------
        ' action: determine image format from last 3 chars of name
        '         then set the menu item indicating such
        ' input : none
        ' output: none
        '-----------------------------------------------------------
        Dim sFormat$

        If TextBox1.Text = "" Or TextBox1.Text = vbNullString Then
        Else
            ' Only the last three characters are used. A ".jpeg" file yields "peg" and falls
            ' through to the jpg default.
            sFormat = LCase(Mid(TextBox1.Text, Len(TextBox1.Text) - 2, 3))

            JpgToolStripMenuItem.Checked = False
            BmpToolStripMenuItem.Checked = False
            GifToolStripMenuItem.Checked = False
            IcoIconToolStripMenuItem.Checked = False
            PngToolStripMenuItem.Checked = False
            TifToolStripMenuItem.Checked = False
            WmfToolStripMenuItem.Checked = False

            Select Case sFormat
                Case "jpg"
                    nUseFormat = 0
                    JpgToolStripMenuItem.Checked = True
                Case "bmp"
                    nUseFormat = 1
                    BmpToolStripMenuItem.Checked = True
                Case "gif"
                    nUseFormat = 2
                    GifToolStripMenuItem.Checked = True
                Case "ico"
                    nUseFormat = 3
                    IcoIconToolStripMenuItem.Checked = True
                Case "png"
                    nUseFormat = 4
                    PngToolStripMenuItem.Checked = True
                Case "tif"
                    nUseFormat = 5
                    TifToolStripMenuItem.Checked = True
                Case "wmf"
                    nUseFormat = 6
                    WmfToolStripMenuItem.Checked = True
                Case Else
                    nUseFormat = 0 ' default
                    JpgToolStripMenuItem.Checked = True
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Returns the path up to and including the last backslash. For "c:\pics\cat.jpg", the last "\"
    ''' is at 8, nLastFound ends at 9, and 9 - 1 = 8 gives "c:\pics\". With no backslash, nLastFound
    ''' drops to 0 and the result is "".
    ''' </summary>
    Private Function ParseoutFolder(ByVal sQIn As String) As String
        '-----------------------------------------------
        ' action: break out the folder within the file path string
        '         for use in keeping everything in the folder we want to have things in
        '  input: InQ$ - filepath to be checked for the folder only value
        ' output: parsed-out path is returned to this function then for return
        '         to the calling source
        '-----------------------------------------------
        Dim nSlashAt, nLastFound As Short

        nLastFound = 1
        Do
            nSlashAt = InStr(nLastFound, sQIn, "\")
            If nSlashAt <= 0 Then
                Exit Do
            Else
                nLastFound = nSlashAt + 1
            End If
        Loop

        nLastFound -= 1

        ParseoutFolder = Mid(sQIn, 1, nLastFound)

    End Function

    Public WriteOnly Property FTPServer() As String
        '----------------------------------------------------
        ' action: property procedure to enable/disable FTP menu items
        '----------------------------------------------------

        Set(ByVal Value As String)
            sFTPServer = Value
            ' An empty value leaves the FTP items as they were.
            If sFTPServer <> "" And sFTPServer <> vbNullString Then
                FTPUploadPictureToolStripMenuItem.Enabled = True
                Button52.Enabled = True
            End If
        End Set

    End Property

    Public WriteOnly Property FTPID() As String
        '----------------------------------------------------
        ' action: property procedure to set the FTP login id
        '----------------------------------------------------

        Set(ByVal Value As String)
            sFTPID = Value

        End Set

    End Property

    Public WriteOnly Property FTPpwd() As String
        '----------------------------------------------------
        ' action: property procedure to set the FTP password
        '----------------------------------------------------

        Set(ByVal Value As String)
            sFTPpwd = Value

        End Set

    End Property

    Public WriteOnly Property FTPHTMLpath() As String
        '----------------------------------------------------
        ' action: property procedure to set the remote HTML path
        '----------------------------------------------------

        Set(ByVal Value As String)
            SHTMLDir = Value
        End Set

    End Property

    Public WriteOnly Property FTPimagesPath() As String
        '----------------------------------------------------
        ' action: property procedure to set the remote images path
        '----------------------------------------------------

        Set(ByVal Value As String)
            sImagesDir = Value

        End Set

    End Property

    Private Sub FTPUpload(ByRef sLocalFilePath As String, ByRef sRemoteFilePath As String)

        Dim Cu As Cursor
        Dim oSFTP As New SimpleFTP
        Dim bAscii_Flag As Boolean
        Dim bFlag As Boolean
        ' action: open ftp connection and send file, close connection
        'business: get the FTP connection to proceed.
        '  input: none
        ' output: none

        Cu = Me.Cursor ' retrieve the normal cursor
        ' In Visual Basic, a string that was never set compares equal to "". Unset FTP values
        ' therefore also land in Incomplete_Data.
        If sFTPServer = "" Then GoTo Incomplete_Data
        If sFTPID = "" Then GoTo Incomplete_Data
        If sFTPpwd = "" Then GoTo Incomplete_Data

        bFlag = False
        Me.Cursor = Cursors.WaitCursor
        ' From here on, any runtime error jumps to FTP_Busted. That handler reports the error and
        ' resumes at FTP_CloseupShop, so the connection is closed and the cursor restored on every
        ' path after this point.
        On Error GoTo FTP_Busted
        bFlag = oSFTP.OpenConnection(sFTPServer, sFTPID, sFTPpwd)
        If bFlag = False Then
            MsgBox("I am unable to setup an FTP connection and internet session for the FTP configuation specified.", MsgBoxStyle.Critical, Me.Text & "--CRITICAL FTP ERROR!")
        Else
            ' The image goes with the ASCII flag off.
            bAscii_Flag = False

            bFlag = oSFTP.PutFile(sLocalFilePath, sRemoteFilePath, Not bAscii_Flag)

            If bFlag = False Then
                MsgBox("File upload failed using the current FTP configuration", MsgBoxStyle.Critical, Me.Text & "--CRITICAL FTP ERROR!")
            End If
        End If
FTP_CloseupShop:
        ' Any error from CloseConnection is ignored, so it cannot re-enter FTP_Busted and loop.
        On Error Resume Next
        oSFTP.CloseConnection()
FTP_WimpOut:
        On Error GoTo 0
        oSFTP = Nothing
        Me.Cursor = Cu
        Exit Sub
' This is reached before any connection is opened. It jumps past CloseConnection straight to the
' cursor restore.
Incomplete_Data:
        MsgBox("It appears you have not configured for FTP yet. Please see menu item EDIT>>FTP Configuration and then try again", MsgBoxStyle.Exclamation, Me.Text & "--ERROR!")
        GoTo FTP_WimpOut
FTP_Busted:
        MsgBox("FTP upload failed--error number is " & Err.Number & vbCrLf & Err.Description & vbCrLf & "From: " & Err.Source, MsgBoxStyle.Critical, Me.Text & "--CRITICAL FTP ERROR!")
        Resume FTP_CloseupShop

    End Sub

    Private Sub Button52_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button52.Click
        '---------------------------------------------------------
        ' action: upload the picture file for this
        'business: upload the selected picture
        '  input: none
        ' output: none
        '---------------------------------------------------------
        Dim sLocalFilePath, sFileName As String
        Dim nSearchAt, nFileNameAt As Short

        sLocalFilePath = TextBox4.Text
        MsgBox("Remember, any new/changed .htm files must be uploaded separately--this only uploads the image file shown here.", MsgBoxStyle.Exclamation, Me.Text & " (1758)")

        ' Leaves nFileNameAt one past the last backslash. For "c:\web\img\cat.jpg" the last "\" is
        ' at 11, so nFileNameAt is 12.
        nSearchAt = 1 : nFileNameAt = 1
        Do
            nSearchAt = InStr(nSearchAt, sLocalFilePath, "\")
            If nSearchAt > 0 Then
                nSearchAt += 1
                nFileNameAt = nSearchAt
            Else
                Exit Do
            End If
        Loop

        ' Length 18 - 12 + 1 = 7 gives "cat.jpg". A path with no backslash leaves nFileNameAt at
        ' 1, so the whole path is the name.
        sFileName = Mid(sLocalFilePath, nFileNameAt, Len(sLocalFilePath) - nFileNameAt + 1)

        ' No separator is added between folder and name, so sImagesDir must already end with "/".
        FTPUpload(sLocalFilePath, sImagesDir & sFileName)

    End Sub

    Private Sub PictureBox8_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PictureBox8.Click
        '-------------------------------------------------
        ' action: supply some info as needed
        ' input : none
        ' output: none
        '-------------------------------------------------
        MsgBox("Use this button to make an FTP connection and upload the image file you've selected here.  (Note, new/changed images will not be uploaded by this.)", MsgBoxStyle.Information, Me.Text & "--Info (1769)")
    End Sub

#Region " menu action code "
    Private Sub ExitToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        '--------------------------------------------
        ' action: menu file/exit
        ' input : none
        ' output: none
        '--------------------------------------------
        Button1.PerformClick()
    End Sub

    Private Sub FTPUploadPictureToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FTPUploadPictureToolStripMenuItem.Click
        '--------------------------------------------
        ' action: menu path/file/FTP/upload picture
        ' input : none
        ' output: none
        '--------------------------------------------
        Button52.PerformClick()
    End Sub

    Private Sub CustomToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomToolStripMenuItem.Click
        '--------------------------------------------
        ' action: custom style pic resize possibilities
        ' input : none
        ' output: none
        '--------------------------------------------
        Dim NewWidth, NewHeight As Integer
        Dim ResizeForm As New PicResize
        Dim sNewPath As String
        Dim Doit As PictureWork

        ResizeForm.Icon = Icon
        ResizeForm.Text = Text
        ResizeForm.Label1.Text = "Custom sizing"
        ResizeForm.Label3.Visible = True
        ResizeForm.TextBox1.Visible = True
        ResizeForm.Label4.Visible = True
        ResizeForm.TextBox2.Visible = True
        ResizeForm.ComboBox1.Visible = False
        ResizeForm.Label2.Visible = False
        ResizeForm.ShowDialog()

        ' Val gives 0 for blank or non-numeric text. Any width or height of 0 or less ends the
        ' action without a message.
        NewWidth = CInt(Val(ResizeForm.TextBox1.Text))
        If NewWidth <= 0 Then Exit Sub

        NewHeight = CInt(Val(ResizeForm.TextBox2.Text))
        If NewHeight <= 0 Then Exit Sub

        ' do the resizing work
        sNewPath = FormNewFileName(NewWidth, NewHeight)
        ' FormNewFileName runs before SetOutputForm, so nUseFormat already matches the checked
        ' format menu item.
        Doit = New PictureWork
        Doit.SetOutputForm = nUseFormat
        TextBox4.Text = Doit.ResizeImage(TextBox1.Text, NewWidth, NewHeight, sNewPath)


    End Sub

    Private Sub PercentageToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PercentageToolStripMenuItem.Click
        '--------------------------------------------
        ' action: resize pic on percentage off
        ' input : none
        ' output: none
        '--------------------------------------------
        Dim NewWidth, NewHeight, ResizePercent As Integer
        Dim ResizeForm As New PicResize
        Dim sNewPath As String
        Dim Doit As PictureWork

        ' go to the form to get the variable data tossed
        ResizeForm.Icon = Icon
        ResizeForm.Text = Text
        ResizeForm.Label1.Text = "Proportional (Percentage) Sizing"
        ResizeForm.Label3.Visible = False
        ResizeForm.TextBox1.Visible = False
        ResizeForm.Label4.Visible = False
        ResizeForm.TextBox2.Visible = False
        ResizeForm.ComboBox1.Visible = True
        ResizeForm.Label2.Visible = True
        ResizeForm.ShowDialog()
        NewWidth = CInt(Val(ResizeForm.TextBox1.Text))
        If NewWidth <= 0 Then Exit Sub

        'get percentage value
        ResizePercent = CInt(Val(ResizeForm.ComboBox1.Text))
        ' The percentage must be positive. Blank or non-numeric input gives 0.
        If ResizePercent <= 0 Then
            MsgBox("Sorry--try that again, please", MsgBoxStyle.Exclamation, Me.Text & " (358)")
            Exit Sub
        End If

        ' do the resizing work
        Doit = New PictureWork
        Doit.FormPictureSize(TextBox1.Text)
        Doit.SetOutputForm = nUseFormat
        ' NewWidth, NewHeight based upon percentage value
        NewWidth = CInt(Doit.GetPictureWidth * ResizePercent * 0.01)
        NewHeight = CInt(Doit.GetPictureHeight * ResizePercent * 0.01)
        sNewPath = FormNewFileName(NewWidth, NewHeight)
        TextBox4.Text = Doit.ResizeImage(TextBox1.Text, NewWidth, NewHeight, sNewPath)

    End Sub

    Private Sub WProportionalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WProportionalToolStripMenuItem.Click
        '-------------------------------------------------------
        ' action: proportional sizing that sets width
        ' input : none
        ' output: none
        '-------------------------------------------------------
        Dim SelectSize As Integer
        Dim ResizeForm As New PicResize

        'show the form and grab the size info in selectsize
        ResizeForm.Icon = Icon
        ResizeForm.Text = Text
        ResizeForm.Label1.Text = "Proportional Sizing with a set width"
        ResizeForm.Label3.Visible = True
        ResizeForm.TextBox1.Visible = True
        ResizeForm.Label4.Visible = False
        ResizeForm.TextBox2.Visible = False
        ResizeForm.ComboBox1.Visible = False
        ResizeForm.Label2.Visible = False
        ResizeForm.ShowDialog()
        SelectSize = CInt(Val(ResizeForm.TextBox1.Text))
        If SelectSize <= 0 Then Exit Sub

        DoWPResizeHere(SelectSize)

    End Sub

    Private Sub HProportionalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HProportionalToolStripMenuItem.Click
        '-------------------------------------------
        ' action: pic resizing that set max height
        ' input : none
        ' output: none
        '-------------------------------------------
        Dim SelectSize As Integer
        Dim ResizeForm As New PicResize


        'show the form and grab the size info in selectsize
        ResizeForm.Icon = Icon
        ResizeForm.Text = Text
        ResizeForm.Label1.Text = "Proportional Sizing with a set height"
        ResizeForm.Label3.Visible = False
        ResizeForm.TextBox1.Visible = False
        ResizeForm.Label4.Visible = True
        ResizeForm.TextBox2.Visible = True
        ResizeForm.ComboBox1.Visible = False
        ResizeForm.Label2.Visible = False
        ResizeForm.ShowDialog()
        SelectSize = CInt(Val(ResizeForm.TextBox2.Text))
        If SelectSize <= 0 Then Exit Sub
        DoHPResizeHere(SelectSize)

    End Sub

    Private Sub Large600X468ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Large600X468ToolStripMenuItem.Click
        '----------------------------------------
        ' action: do the large sizing work
        ' input : none
        ' output: none
        '----------------------------------------
        Dim NewWidth, NewHeight As Integer
        Dim sNewPath As String
        Dim Doit As PictureWork

        NewWidth = 600
        NewHeight = 400
        sNewPath = FormNewFileName(NewWidth, NewHeight)

        Doit = New PictureWork
        Doit.SetOutputForm = nUseFormat
        TextBox4.Text = Doit.ResizeImage(TextBox1.Text, NewWidth, NewHeight, sNewPath)

    End Sub

    Private Sub X312ToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles X312ToolStripMenuItem.Click
        '----------------------------------------
        ' action: do the main sizing work
        ' input : none
        ' output: none
        '----------------------------------------
        Dim NewWidth, NewHeight As Integer
        Dim sNewPath As String
        Dim Doit As PictureWork

        NewWidth = 400
        NewHeight = 320
        sNewPath = FormNewFileName(NewWidth, NewHeight)

        Doit = New PictureWork
        Doit.SetOutputForm = nUseFormat
        TextBox4.Text = Doit.ResizeImage(TextBox1.Text, NewWidth, NewHeight, sNewPath)


    End Sub

    Private Sub ThumbnailToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ThumbnailToolStripMenuItem.Click
        '----------------------------------------
        ' action: do the thumbnail sizing work
        ' input : none
        ' output: none
        '----------------------------------------
        Dim NewWidth, NewHeight As Integer
        Dim sNewPath As String
        Dim Doit As PictureWork

        NewWidth = 200
        NewHeight = 100
        sNewPath = FormNewFileName(NewWidth, NewHeight)

        Doit = New PictureWork
        Doit.SetOutputForm = nUseFormat
        TextBox4.Text = Doit.ResizeImage(TextBox1.Text, NewWidth, NewHeight, sNewPath)


    End Sub

    Private Sub MiniToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MiniToolStripMenuItem.Click
        '----------------------------------------
        ' action: do the miniture sizing work
        ' input : none
        ' output: none
        '----------------------------------------
        Dim NewWidth, NewHeight As Integer
        Dim sNewPath As String
        Dim Doit As PictureWork

        NewWidth = 150
        NewHeight = 80
        sNewPath = FormNewFileName(NewWidth, NewHeight)

        Doit = New PictureWork
        Doit.SetOutputForm = nUseFormat
        TextBox4.Text = Doit.ResizeImage(TextBox1.Text, NewWidth, NewHeight, sNewPath)


    End Sub

    Private Sub DegreesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DegreesToolStripMenuItem.Click
        Dim NewWidth, NewHeight As Integer
        Dim sNewPath As String
        Dim Doit As New PictureWork
        Dim sFYI As String = ""
        Dim LenInput As Short

        bMustCopy = False
        Label8.Text = sMyImageFolder
        ' With width 90 and height 0, FormNewFileName names the file "<name>_90.<ext>" in the
        ' output folder, e.g. "cat_90.jpg".
        NewWidth = 90 : NewHeight = 0
        ' Set before TextBox1 is changed below, so TextBox1_TextChanged leaves TextBox8 alone.
        ' FormNewFileName has just written the rotated file name into TextBox8, and that name is
        ' still needed.
        bRotFlag = True

        sNewPath = FormNewFileName(NewWidth, NewHeight)
        Doit = New PictureWork
        Doit.SetOutputForm = nUseFormat
        Doit.RotateImage(TextBox1.Text, 90, sNewPath)

        ' From here TextBox1 points at the rotated file, so further resizes or rotations start
        ' from it.
        TextBox1.Text = sNewPath

        TextBox4.Text = sMyImageFolder
        sFYI = ParseOutFileName(TextBox1.Text)
        LenInput = Len(sMyImageFolder) ' Determine the length of the sMyImageFolder$ folder value that will be used to compare to the current image folder value, Input$

        ' Same prefix test as in Button30_Click. A rotated file outside the image folder is marked
        ' to be copied when OK is pressed.
        If LCase(Mid(TextBox1.Text, 1, LenInput)) = LCase(sMyImageFolder) Then
            Label8.Text = "Image file to be used is"
            bMustCopy = False
        Else
            Label8.Text = "Image will be copied and used as file"
            bMustCopy = True
        End If
        TextBox4.Text &= sFYI

        ' Reset so that later changes to TextBox1 clear TextBox8 again.
        bRotFlag = False

        Try
            PictureBox1.Image = Image.FromFile(Replace(TextBox1.Text, "\", "/"))
        Catch ex As Exception
            MsgBox("Please try that again--there's been a problem opening the indicated image file", MsgBoxStyle.Critical, Me.Text & " (Err 556)")
        End Try

    End Sub

    Private Sub DegreesToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DegreesToolStripMenuItem1.Click
        Dim NewWidth, NewHeight As Integer
        Dim sNewPath As String
        Dim Doit As New PictureWork
        Dim sFYI As String = ""
        Dim LenInput As Short

        bMustCopy = False
        Label8.Text = sMyImageFolder
        ' Names the output "<name>_180.<ext>".
        NewWidth = 180 : NewHeight = 0
        bRotFlag = True

        sNewPath = FormNewFileName(NewWidth, NewHeight)
        Doit = New PictureWork
        Doit.SetOutputForm = nUseFormat
        Doit.RotateImage(TextBox1.Text, 180, sNewPath)

        TextBox1.Text = sNewPath

        TextBox4.Text = sMyImageFolder
        sFYI = ParseOutFileName(TextBox1.Text)
        LenInput = Len(sMyImageFolder) ' Determine the length of the sMyImageFolder$ folder value that will be used to compare to the current image folder value, Input$

        If LCase(Mid(TextBox1.Text, 1, LenInput)) = LCase(sMyImageFolder) Then
            Label8.Text = "Image file to be used is"
            bMustCopy = False
        Else
            Label8.Text = "Image will be copied and used as file"
            bMustCopy = True
        End If
        TextBox4.Text &= sFYI

        bRotFlag = False

        Try
            PictureBox1.Image = Image.FromFile(Replace(TextBox1.Text, "\", "/"))
        Catch ex As Exception
            MsgBox("Please try that again--there's been a problem opening the indicated image file", MsgBoxStyle.Critical, Me.Text & " (Err 596)")
        End Try

    End Sub

    Private Sub DegreesToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DegreesToolStripMenuItem2.Click
        Dim NewWidth, NewHeight As Integer
        Dim sNewPath As String
        Dim Doit As New PictureWork
        Dim sFYI As String = ""
        Dim LenInput As Short

        ' Names the output "<name>_270.<ext>".
        NewWidth = 270 : NewHeight = 0
        bRotFlag = True

        ErrorProvider1.SetError(TextBox7, "")

        ' This rotation needs an output folder. Without one, it only marks TextBox7 and resets
        ' bRotFlag.
        If TextBox7.Text = "" Or TextBox7.Text = vbNullString Then
            ErrorProvider1.SetError(TextBox7, "Required for this action")
            bRotFlag = False
        Else
            sFYI = Mid(TextBox7.Text, Len(TextBox7.Text), 1)
            If sFYI <> "\" Then
                TextBox7.Text &= "\"
            End If
            ' The image folder is switched to the output folder, so the rotated file, which is
            ' written there, counts as already in place.
            sMyImageFolder = TextBox7.Text
            sFYI = ""
            bMustCopy = False
            sMyImageFolder = TextBox7.Text

            sNewPath = FormNewFileName(NewWidth, NewHeight)
            Doit = New PictureWork
            Doit.SetOutputForm = nUseFormat
            Doit.RotateImage(TextBox1.Text, 270, sNewPath)

            TextBox1.Text = sNewPath

            TextBox4.Text = sMyImageFolder
            sFYI = ParseOutFileName(TextBox1.Text)
            LenInput = Len(sMyImageFolder) ' Determine the length of the sMyImageFolder$ folder value that will be used to compare to the current image folder value, Input$

            If LCase(Mid(TextBox1.Text, 1, LenInput)) = LCase(sMyImageFolder) Then
                Label8.Text = "Image file to be used is"
                bMustCopy = False
            Else
                Label8.Text = "Image will be copied and used as file"
                bMustCopy = True
            End If
            TextBox4.Text &= sFYI

            bRotFlag = False

            Try
                PictureBox1.Image = Image.FromFile(Replace(TextBox1.Text, "\", "/"))
            Catch ex As Exception
                MsgBox("Please try that again--there's been a problem opening the indicated image file", MsgBoxStyle.Critical, Me.Text & " (Err 636)")
            End Try

        End If

    End Sub

    Private Sub HProporitonalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HProporitonalToolStripMenuItem.Click
        '----------------------------------------------------
        ' action: do the H-320
        ' input : none
        ' output: none
        '----------------------------------------------------
        DoHPResizeHere(320)

    End Sub

    Private Sub HProportionalToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles HProportionalToolStripMenuItem1.Click
        '----------------------------------------------------
        ' action: do the H-100
        ' input : none
        ' output: none
        '----------------------------------------------------
        DoHPResizeHere(100)
    End Sub

    Private Sub DoHPResizeHere(ByVal NewHeight As Integer)
        '-----------------------------------------------------
        ' action: do H resizing here
        ' input : NewHeight%
        ' output: none
        '-----------------------------------------------------
        Dim ProcessIt As New PictureWork
        Dim OrigHeight, NewWidth As Integer

        ProcessIt.SetOutputForm = nUseFormat
        ProcessIt.FormPictureSize(TextBox1.Text)
        OrigHeight = ProcessIt.GetPictureHeight
        ' The width is scaled by the same ratio as the height. For 800x600 at height 320: 800 *
        ' (320 / 600) = 426.67, which CInt rounds to 427. An original height of 0 makes the ratio
        ' infinite, and CInt then throws an OverflowException.
        NewWidth = CInt(ProcessIt.GetPictureWidth * (NewHeight / OrigHeight))

        Dim sNewPath As String = FormNewFileName(NewWidth, NewHeight)
        TextBox4.Text = ProcessIt.ResizeImage(TextBox1.Text, NewWidth, NewHeight, sNewPath)

        Try
            PictureBox1.SizeMode = PictureBoxSizeMode.Normal
            ' Shows the new file, which FormNewFileName placed at TextBox7 & TextBox8. Normal mode
            ' shows it at its real size instead of stretched.
            PictureBox1.Image = Image.FromFile(Replace(TextBox7.Text & TextBox8.Text, "\", "/"))
        Catch ex As Exception
            MsgBox("Please try that again--there's been a problem opening the indicated image file", MsgBoxStyle.Critical, Me.Text & " (Err 556)")
        End Try

    End Sub

    Private Sub WProportionalToolStripMenuItem2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WProportionalToolStripMenuItem2.Click
        '----------------------------------------------------
        ' action: do the W-400
        ' input : none
        ' output: none
        '----------------------------------------------------
        DoWPResizeHere(400)
    End Sub


    Private Sub WProportionalToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WProportionalToolStripMenuItem1.Click
        ' ACTION: do the W-200 pic resize function
        ' INPUT:  none
        ' OUTPUT: none
        DoWPResizeHere(200)

    End Sub

    Private Sub DoWPResizeHere(ByVal NewWidth As Integer)
        '-----------------------------------------------------
        ' action: do W # resizing here
        ' input : NewWidth% width desired for the resized picture
        ' output: none
        '-----------------------------------------------------
        Dim OrigWidth, NewHeight As Integer
        Dim ProcessIt As New PictureWork

        ProcessIt.SetOutputForm = nUseFormat
        ProcessIt.FormPictureSize(TextBox1.Text)
        OrigWidth = ProcessIt.GetPictureWidth
        ' This gives back the requested width, apart from rounding. For an 800-wide picture asked
        ' for 400: 800 * (400 / 800) = 400.
        NewWidth = CInt(ProcessIt.GetPictureWidth * (NewWidth / OrigWidth))
        ' The height follows the same ratio. For 800x600 at width 400: 600 * (400 / 800) = 300.
        NewHeight = CInt(ProcessIt.GetPictureHeight * (NewWidth / OrigWidth))

        Dim sNewPath As String = FormNewFileName(NewWidth, NewHeight)

        TextBox4.Text = ProcessIt.ResizeImage(TextBox1.Text, NewWidth, NewHeight, sNewPath)

        Try
            PictureBox1.SizeMode = PictureBoxSizeMode.Normal
            PictureBox1.Image = Image.FromFile(Replace(TextBox7.Text & TextBox8.Text, "\", "/"))
        Catch ex As Exception
            MsgBox("Please try that again--there's been a problem opening the indicated image file", MsgBoxStyle.Critical, Me.Text & " (Err 556)")
        End Try

    End Sub

    Private Function FormNewFileName(ByVal NewWidth As Integer, ByVal NewHeight As Integer) As String
        '-------------------------------------------------------------
        ' action: form the file name to be used for the new filename.ext
        ' input : NewWidth% - new photo width, NewHeight - new photo height
        'output : FullPath.Filename.ext$ to be used by the called separately here
        '         <<<< NOTE: the filename must already be there to make this work
        '-------------------------------------------------------------
        Dim NewExtension, OldFileNameNoExt, NewFileName As String

        ' check suffix
        NewExtension = LCase(Mid(TextBox1.Text, Len(TextBox1.Text) - 2, 3))

        ' strip the old suffix off of the old filename shown then store the result in a temp variable
        Dim LengthPrimary As Short

        ' This assumes the name ends in a dot and a three-letter extension. For "cat.jpg", 7 - 4 =
        ' 3, which gives "cat". A name shorter than four characters gives a negative length, and
        ' Mid throws an ArgumentException for that.
        LengthPrimary = CShort(Len(TextBox8.Text) - 4)
        OldFileNameNoExt = LCase(Mid(TextBox8.Text, 1, LengthPrimary))

        ' add the new size value here
        NewFileName = OldFileNameNoExt & "_" & NewWidth.ToString

        ' a zero width marks the name as rotated
        If NewWidth = 0 Then
            ' The rotate handlers here pass 90, 180 or 270, so they take the plain width branch
            ' instead of this one.
            NewFileName = LCase(Mid(TextBox8.Text, 1, LengthPrimary)) & "_Rotated_" & NewWidth.ToString
        End If

        ' A height of 0, as passed by the rotate handlers, adds no "x" part.
        If NewHeight > 0 Then
            NewFileName = NewFileName & "x" & NewHeight.ToString
        End If

        ' Each checked format item overrides the ones before it, so if several were checked the
        ' last one (.wmf) would win. nUseFormat is set here as well, so the saved format follows
        ' the menu, not the source file's extension.
        If JpgToolStripMenuItem.Checked Then
            nUseFormat = 0
            NewExtension = "jpg"
        End If

        If BmpToolStripMenuItem.Checked Then
            nUseFormat = 1
            NewExtension = "bmp"
        End If

        If GifToolStripMenuItem.Checked Then
            nUseFormat = 2
            NewExtension = "gif"
        End If

        If IcoIconToolStripMenuItem.Checked Then
            nUseFormat = 3
            NewExtension = "ico"
        End If

        If PngToolStripMenuItem.Checked Then
            nUseFormat = 4
            NewExtension = "png"
        End If

        If TifToolStripMenuItem.Checked Then
            nUseFormat = 5
            NewExtension = "tif"
        End If

        If WmfToolStripMenuItem.Checked Then
            nUseFormat = 6
            NewExtension = "wmf"
        End If

        NewFileName = NewFileName & "." & NewExtension

        ' TextBox8 now holds the new name. Later code that builds the output path from TextBox7 &
        ' TextBox8 depends on this.
        TextBox8.Text = NewFileName
        ' The output folder is lowercased and put in front of the name. TextBox7 is expected to
        ' end with "\".
        NewFileName = LCase(TextBox7.Text) & NewFileName
        Return NewFileName
    End Function

#Region " format menu actions "
    Private Sub BmpToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BmpToolStripMenuItem.Click
        '--------------------------------------------
        ' action: menu format.bmp
        ' input : none
        ' output: none
        '--------------------------------------------
        Dim sExtension, sFilename As String

        ' pull off the last three characters of the filename--they should be a .something
        sExtension = LCase(Mid(TextBox8.Text, Len(TextBox8.Text) - 2, 3))
        sFilename = LCase(Mid(TextBox8.Text, 1, Len(TextBox8.Text) - 3))
        TextBox8.Text = sFilename & "bmp"
        nUseFormat = 1
        BmpToolStripMenuItem.Checked = True
        JpgToolStripMenuItem.Checked = False
        WmfToolStripMenuItem.Checked = False
        TifToolStripMenuItem.Checked = False
        PngToolStripMenuItem.Checked = False
        IcoIconToolStripMenuItem.Checked = False
        GifToolStripMenuItem.Checked = False

    End Sub

    Private Sub GifToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles GifToolStripMenuItem.Click
        '--------------------------------------------
        ' action: menu format.gif
        ' input : none
        ' output: none
        '--------------------------------------------
        Dim sExtension, sFilename As String

        ' pull off the last three characters of the filename--they should be a .something
        sExtension = LCase(Mid(TextBox8.Text, Len(TextBox8.Text) - 2, 3))
        sFilename = LCase(Mid(TextBox8.Text, 1, Len(TextBox8.Text) - 3))
        TextBox8.Text = sFilename & "gif"
        nUseFormat = 2
        BmpToolStripMenuItem.Checked = False
        JpgToolStripMenuItem.Checked = False
        WmfToolStripMenuItem.Checked = False
        TifToolStripMenuItem.Checked = False
        PngToolStripMenuItem.Checked = False
        IcoIconToolStripMenuItem.Checked = False
        GifToolStripMenuItem.Checked = True

    End Sub

    Private Sub IcoIconToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles IcoIconToolStripMenuItem.Click
        '--------------------------------------------
        ' action: menu format.ico(icon)
        ' input : none
        ' output: none
        '--------------------------------------------
        Dim sExtension, sFilename As String

        ' pull off the last three characters of the filename--they should be a .something
        sExtension = LCase(Mid(TextBox8.Text, Len(TextBox8.Text) - 2, 3))
        sFilename = LCase(Mid(TextBox8.Text, 1, Len(TextBox8.Text) - 3))
        TextBox8.Text = sFilename & "ico"
        nUseFormat = 3
        BmpToolStripMenuItem.Checked = False
        JpgToolStripMenuItem.Checked = False
        WmfToolStripMenuItem.Checked = False
        TifToolStripMenuItem.Checked = False
        PngToolStripMenuItem.Checked = False
        IcoIconToolStripMenuItem.Checked = True
        GifToolStripMenuItem.Checked = False

    End Sub

    Private Sub PngToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles PngToolStripMenuItem.Click
        '--------------------------------------------
        ' action: menu format.png
        ' input : none
        ' output: none
        '--------------------------------------------
        Dim sExtension, sFilename As String

        ' pull off the last three characters of the filename--they should be a .something
        sExtension = LCase(Mid(TextBox8.Text, Len(TextBox8.Text) - 2, 3))
        sFilename = LCase(Mid(TextBox8.Text, 1, Len(TextBox8.Text) - 3))
        TextBox8.Text = sFilename & "png"
        nUseFormat = 4
        BmpToolStripMenuItem.Checked = False
        JpgToolStripMenuItem.Checked = False
        WmfToolStripMenuItem.Checked = False
        TifToolStripMenuItem.Checked = False
        PngToolStripMenuItem.Checked = True
        IcoIconToolStripMenuItem.Checked = False
        GifToolStripMenuItem.Checked = False

    End Sub

    Private Sub TifToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles TifToolStripMenuItem.Click
        '--------------------------------------------
        ' action: menu format.tif
        ' input : none
        ' output: none
        '--------------------------------------------
        Dim sExtension, sFilename As String

        ' pull off the last three characters of the filename--they should be a .something
        sExtension = LCase(Mid(TextBox8.Text, Len(TextBox8.Text) - 2, 3))
        sFilename = LCase(Mid(TextBox8.Text, 1, Len(TextBox8.Text) - 3))
        TextBox8.Text = sFilename & "tif"
        nUseFormat = 5
        BmpToolStripMenuItem.Checked = False
        JpgToolStripMenuItem.Checked = False
        WmfToolStripMenuItem.Checked = False
        TifToolStripMenuItem.Checked = True
        PngToolStripMenuItem.Checked = False
        IcoIconToolStripMenuItem.Checked = False
        GifToolStripMenuItem.Checked = False

    End Sub

    Private Sub WmfToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WmfToolStripMenuItem.Click
        '--------------------------------------------
        ' action: menu format.wmf
        ' input : none
        ' output: none
        '--------------------------------------------
        Dim sExtension, sFilename As String

        ' pull off the last three characters of the filename--they should be a .something
        sExtension = LCase(Mid(TextBox8.Text, Len(TextBox8.Text) - 2, 3))
        sFilename = LCase(Mid(TextBox8.Text, 1, Len(TextBox8.Text) - 3))
        TextBox8.Text = sFilename & "wmf"
        nUseFormat = 6
        BmpToolStripMenuItem.Checked = False
        JpgToolStripMenuItem.Checked = False
        WmfToolStripMenuItem.Checked = True
        TifToolStripMenuItem.Checked = False
        PngToolStripMenuItem.Checked = False
        IcoIconToolStripMenuItem.Checked = False
        GifToolStripMenuItem.Checked = False

    End Sub

    Private Sub JpgToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles JpgToolStripMenuItem.Click
        '--------------------------------------------
        ' action: menu format.jpg
        ' input : none
        ' output: none
        '--------------------------------------------
        Dim sExtension, sFilename As String


        ' pull off the last three characters of the filename--they should be a .something
        sExtension = LCase(Mid(TextBox8.Text, Len(TextBox8.Text) - 2, 3))
        sFilename = LCase(Mid(TextBox8.Text, 1, Len(TextBox8.Text) - 3))
        TextBox8.Text = sFilename & "jpg"
        nUseFormat = 0
        BmpToolStripMenuItem.Checked = False
        JpgToolStripMenuItem.Checked = True
        WmfToolStripMenuItem.Checked = False
        TifToolStripMenuItem.Checked = False
        PngToolStripMenuItem.Checked = False
        IcoIconToolStripMenuItem.Checked = False
        GifToolStripMenuItem.Checked = False

    End Sub
#End Region
    Private Sub AutoHomePageSmallImageToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoHomePageSmallImageToolStripMenuItem.Click
        '--------------------------------------------
        ' action: create small image
        ' input : none
        ' output: none
        '--------------------------------------------
        Dim sFilePath As String
        Dim nPercent As Double
        Dim ProcessIt As New PictureWork
        Dim OrigHeight As Integer
        Dim OrigWidth As Integer
        Dim NewHeight As Integer
        Dim NewWidth As Integer

        ProcessIt.SetOutputForm = nUseFormat
        ProcessIt.FormPictureSize(TextBox1.Text)
        OrigWidth = ProcessIt.GetPictureWidth
        OrigHeight = ProcessIt.GetPictureHeight

        ' The picture is fitted inside a 200x100 box. For 800x600: 25% gives a height of 150,
        ' which is over 100, so the height becomes 100 and the width CInt(800 * 0.1667) = 133. For
        ' 1000x200: 20% gives 200x40, which fits as it is.
        nPercent = (200 / OrigWidth) * 100
        NewWidth = 200
        NewHeight = CInt(OrigHeight * nPercent * 0.01)
        If NewHeight <= 100 Then
        Else
            NewHeight = 100
            nPercent = (100 / OrigHeight) * 100
            NewWidth = CInt(OrigWidth * nPercent * 0.01)
        End If

        sFilePath = FormNewFileName(NewWidth, NewHeight)
        TextBox4.Text = ProcessIt.ResizeImage(TextBox1.Text, NewWidth, NewHeight, sFilePath)


    End Sub

    Private Sub AutoMainLToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AutoMainLToolStripMenuItem.Click
        '--------------------------------------------
        ' action: create main large image
        ' input : none
        ' output: none
        '--------------------------------------------
        Dim sFilePath As String
        Dim nPercent As Double
        Dim ProcessIt As New PictureWork
        Dim OrigHeight As Integer
        Dim OrigWidth As Integer
        Dim NewHeight As Integer
        Dim NewWidth As Integer

        ProcessIt.SetOutputForm = nUseFormat
        ProcessIt.FormPictureSize(TextBox1.Text)
        OrigWidth = ProcessIt.GetPictureWidth
        OrigHeight = ProcessIt.GetPictureHeight

        ' The picture is fitted inside a 400x320 box. For 800x600: 50% gives 400x300, which fits.
        ' For 600x800: 66.7% gives a height of 533, so the height becomes 320 and the width 600 *
        ' 0.4 = 240.
        nPercent = (400 / OrigWidth) * 100
        NewWidth = 400
        NewHeight = CInt(OrigHeight * nPercent * 0.01)
        If NewHeight <= 320 Then
        Else
            NewHeight = 320
            nPercent = (320 / OrigHeight) * 100
            NewWidth = CInt(OrigWidth * nPercent * 0.01)
        End If

        sFilePath = FormNewFileName(NewWidth, NewHeight)
        TextBox4.Text = ProcessIt.ResizeImage(TextBox1.Text, NewWidth, NewHeight, sFilePath)

    End Sub

    Private Sub WatermarkFileToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles WatermarkFileToolStripMenuItem.Click
        '--------------------------------------------
        ' action: watermark file to watermark the main image file
        ' input : none
        ' output: none
        '--------------------------------------------
        PictureBox1.Visible = False
        TextBox5.Text = sWatermarkFilePath
        TextBox5.Visible = True
        Label5.Visible = True
        Button3.Visible = True
        Button4.Visible = True
        Button5.Visible = True
    End Sub

    Private Sub Button5_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button5.Click
        '----------------------------------------
        ' action: cancelled watermark file
        ' input : none
        ' output: none
        '----------------------------------------
        PictureBox1.Visible = True
        TextBox5.Visible = False
        Label5.Visible = False
        Button3.Visible = False
        Button4.Visible = False
        Button5.Visible = False

    End Sub

    Private Sub Button4_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button4.Click
        '----------------------------------------
        ' action: accepted selected watermark file
        ' input : none
        ' output: none
        '----------------------------------------
        PictureBox1.Visible = True
        sWatermarkFilePath = TextBox5.Text
        TextBox5.Visible = False
        Label5.Visible = False
        Button3.Visible = False
        Button4.Visible = False
        Button5.Visible = False

        Try
            ' Only a preview, so a file that fails to load is ignored.
            PictureBox1.Image = Image.FromFile(Replace(sWatermarkFilePath, "\", "/"))
        Catch ex As Exception
        End Try

    End Sub

    Private Sub Button3_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button3.Click
        '----------------------------------------
        ' action: select the watermark file for the main image
        ' input : none
        ' output: none
        '----------------------------------------
        OpenFileDialog1.Title = "Watermark file to use"
        OpenFileDialog1.FileName = sWatermarkFilePath
        OpenFileDialog1.CheckFileExists = True

        Try
            OpenFileDialog1.ShowDialog()
        Catch ex As Exception
            Exit Sub
        End Try
        sWatermarkFilePath = OpenFileDialog1.FileName
        TextBox5.Text = sWatermarkFilePath

    End Sub

    Private Sub AddWatermarkNowToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles AddWatermarkNowToolStripMenuItem.Click
        '----------------------------------------
        ' action: add watermark file now
        ' input : none
        ' output: none
        '----------------------------------------
        Dim MyCursor As Cursor
        Dim LastChar, WaterMarkFilePath, Suffix As String
        Dim WMark As ImageWatermarkingUtilities

        ' A source file, a watermark file, an output folder and a name are all needed. If any is
        ' missing, nothing happens.
        If TextBox1.Text = "" Or TextBox1.Text = vbNullString Then Exit Sub
        If sWatermarkFilePath = "" Or sWatermarkFilePath = vbNullString Then Exit Sub
        If TextBox7.Text = "" Or TextBox7.Text = vbNullString Then Exit Sub
        If TextBox8.Text = "" Or TextBox8.Text = vbNullString Then Exit Sub

        ' now go do it
        MyCursor = Cursor
        Cursor = Cursors.WaitCursor
        ' CHECK FOR FOLDER INCLUSIONS
        LastChar = Mid(TextBox7.Text, Len(TextBox7.Text), 1)
        If LastChar <> "\" Then
            TextBox7.Text &= "\"
        End If

        ' make sure the file is \wWM\ and nothing else
        WaterMarkFilePath = Mid(TextBox8.Text, 1, Len(TextBox8.Text) - 4) & "_wWM"
        Suffix = Mid(TextBox8.Text, Len(TextBox8.Text) - 3, 4)
        WaterMarkFilePath &= Suffix
        TextBox8.Text = WaterMarkFilePath ' this is just for display for the moment. It gets changed out later.

        WaterMarkFilePath = TextBox7.Text & WaterMarkFilePath
        WMark = New ImageWatermarkingUtilities
        WMark.SetMinBorder = CShort(Math.Max(Val(TextBox2.Text), 0))
        WMark.WaterMarkIt(TextBox1.Text, sWatermarkFilePath, WaterMarkFilePath)

        Try
            Label5.Visible = False
            TextBox5.Visible = False
            Button3.Visible = False
            Button4.Visible = False
            Button5.Visible = False
            PictureBox1.Visible = True
            ' A preview that fails to load is ignored. The watermarked file itself is already
            ' written.
            PictureBox1.Image = Image.FromFile(Replace(WaterMarkFilePath, "\", "/"))
        Catch ex As Exception
        End Try

        WMark = Nothing
        Cursor = MyCursor
        MyCursor = Nothing
    End Sub

    Private Sub Button6_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles Button6.Click
        '-------------------------------------------
        ' action: folder selection for holding the copied/setup image file
        ' input : none
        ' output: none
        '-------------------------------------------
        Dim sTemp As String

        sDefaultOutputImageFolder = TextBox7.Text
        FolderBrowserDialog1.SelectedPath = sDefaultOutputImageFolder
        ' A cancelled dialog leaves SelectedPath as it was set above.
        FolderBrowserDialog1.ShowDialog()
        sDefaultOutputImageFolder = Replace(FolderBrowserDialog1.SelectedPath, "/", "\")
        TextBox7.Text = sDefaultOutputImageFolder

        If TextBox7.Text <> "" AndAlso Mid(TextBox7.Text, Len(TextBox7.Text), 1) <> "\" Then
            TextBox7.Text &= "\"
        End If

        ' These menus are enabled whether or not a folder was chosen.
        PictureToolStripMenuItem.Enabled = True
        RotatePicToolStripMenuItem.Enabled = True
        SaveFormatToolStripMenuItem.Enabled = True
        WatermarkToolStripMenuItem.Enabled = True

        ' Make sure the output file path has a trailing \ if a value has been given
        If Len(TextBox7.Text) > 0 Then
            sTemp = Mid(TextBox7.Text, Len(TextBox7.Text), 1)
            If sTemp <> "\" Then
                TextBox7.Text &= "\"
            End If
        End If

        If TextBox7.Text <> "" And TextBox7.Text <> vbNullString Then
            PictureToolStripMenuItem.Enabled = True
            RotatePicToolStripMenuItem.Enabled = True
            SaveFormatToolStripMenuItem.Enabled = True
            WatermarkToolStripMenuItem.Enabled = True
        End If

    End Sub

    Private Sub TextBox7_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox7.LostFocus
        '------------------------------------------------------------
        ' action: make sure the folder path ends with a \ for saving things as needed
        ' input : none
        ' output: none
        '------------------------------------------------------------
        ' Make sure the output file path has a trailing \ if a value has been given
        Dim sTemp As String

        If Len(TextBox7.Text) > 0 Then
            sTemp = Mid(TextBox7.Text, Len(TextBox7.Text), 1)
            If sTemp <> "\" Then
                TextBox7.Text &= "\"
            End If
        End If

        If TextBox7.Text <> "" And TextBox7.Text <> vbNullString Then
            PictureToolStripMenuItem.Enabled = True
            RotatePicToolStripMenuItem.Enabled = True
            SaveFormatToolStripMenuItem.Enabled = True
            WatermarkToolStripMenuItem.Enabled = True
        End If

    End Sub

    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.LostFocus
        '--------------------------------------------------------------
        ' action: find the image format characteristics
        ' input : none
        ' output: none
        '--------------------------------------------------------------
        FindImageFormat()
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBox1.TextChanged
        '-----------------------------------------
        ' action: clear TextBox8.Text here if the text's been changed
        ' input : none
        ' output: none
        '-----------------------------------------
        If bRotFlag = False Then TextBox8.Text = ""
    End Sub

    Public Property OutputFolder() As String
        '-----------------------------------------------
        ' action: return TextBox7.Text folder
        ' input : none
        ' output: none
        '-----------------------------------------------
        Get
            ' Handlers here add a trailing backslash to a non-empty folder.
            Return TextBox7.Text
        End Get
        Set(ByVal Value As String)
            TextBox7.Text = Value
        End Set
    End Property

#End Region
End Class
End Namespace
