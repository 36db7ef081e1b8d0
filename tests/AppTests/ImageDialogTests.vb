' The App's windows, dialogs and message boxes run one test at a time: Mono's WinForms hangs when
' tests of several classes open windows on their own threads at once.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

Public Class ImageDialogTests
    ''' <summary>
    ''' Eight hex digits of a new Guid keep the folders of separate instances apart. Every path
    ''' below is joined with "/", and expectations that the dialog reports with "\" are built from
    ''' this value by Replace.
    ''' </summary>
    Private ReadOnly Dir As String = IO.Path.Combine(IO.Path.GetTempPath(), "imgdlg" & Guid.NewGuid().ToString("N").Substring(0, 8))
    ''' <summary>
    ''' The head of the queue is the next step: Key is the type name of the window it waits for, and
    ''' Value is what it does to that window. Play fills the queue, and each tick in Arm may take
    ''' one step off.
    ''' </summary>
    Private ReadOnly Steps As New Queue(Of KeyValuePair(Of String, Action(Of Form)))
    Private ReadOnly Boxes As New List(Of String)
    ''' <summary>
    ''' Play sets Done when it ends, so a timer that is still armed stops instead of acting during
    ''' the next Play. Waited counts the ticks in which the top window was not the kind the next
    ''' step wants, and is reset whenever a step runs.
    ''' </summary>
    Private Done As Boolean, Waited As Integer

    Public Sub New()
        ' Creating Dir/out also creates Dir itself, before Picture adds its subfolders.
        IO.Directory.CreateDirectory(Dir & "/out")
        Picture("pics", "cat.jpg", 800, 600)
        Picture("img", "dog.jpg", 800, 600)
    End Sub

    ''' <summary>
    ''' Writes a w by h picture with a red block filling its top-left quarter; for example, 800x600
    ''' gives a 200x150 block at the origin. The data is PNG whatever the extension, which is why
    ''' Info can report Png for a file named .jpg.
    ''' </summary>
    Private Sub Picture(folder As String, name As String, w As Integer, h As Integer)
        IO.Directory.CreateDirectory(Dir & "/" & folder)
        Using b As New Bitmap(w, h), g = Graphics.FromImage(b)
            ' Only pictures in the logo folder get a black ground, so a logo made from one darkens
            ' what it covers. Every other picture is white around the block.
            g.Clear(If(folder = "logo", Color.Black, Color.White))
            g.FillRectangle(Brushes.Red, 0, 0, w \ 4, h \ 4)
            b.Save(Dir & "/" & folder & "/" & name, Imaging.ImageFormat.Png)
        End Using
    End Sub

    ' One thread runs every window of these tests, as in the program (Mono's X11 clipboard and
    ' dialogs answer on the thread that opened them).
    Private Shared ReadOnly Ui As Control = StartUi()

    ''' <summary>
    ''' Starts one background thread that creates a hidden control and then runs a message loop. The
    ''' control is returned only after its handle exists, so Ui.Invoke always has a thread to
    ''' marshal to. IsBackground lets the process end while that loop still runs.
    ''' </summary>
    Private Shared Function StartUi() As Control
        Dim c As New Control, ready As New Threading.ManualResetEvent(False)
        Dim t As New Threading.Thread(Sub()
                                          ' Creating the control here gives its handle to this
                                          ' thread, which makes it the thread every Ui.Invoke call
                                          ' runs on.
                                          c.CreateControl()
                                          ready.Set()
                                          ' A message loop with no main form does not return on
                                          ' its own; it keeps this thread's timers and dialogs
                                          ' served.
                                          Application.Run()
                                      End Sub) With {.IsBackground = True}
        t.Start()
        ' Blocks the caller until the handle exists, since an Invoke on a control without a handle
        ' would fail.
        ready.WaitOne()
        Return c
    End Function

    ' Shows the dialog as the example does. A timer closes each message box (keeping "caption: text"
    ' in Boxes), plays the next step once the top window is of the step's kind and, when no step is
    ' left, hides the top window.
    Private Sub Play(dlg As Form, ParamArray todo() As KeyValuePair(Of String, Action(Of Form)))
        ' All steps are queued before the dialog opens, in the order their windows are expected.
        For Each s In todo : Steps.Enqueue(s) : Next
        Done = False
        ' Invoke blocks the test thread until ShowDialog returns, that is, until the timer hides
        ' the dialog. So when Play returns, every step has either run or been given up on.
        Ui.Invoke(Sub()
                      Try
                          ' Arming before ShowDialog creates the timer on the UI thread, where it
                          ' ticks inside the dialog's modal loop.
                          Arm()
                          dlg.ShowDialog()
                      Finally
                          ' Done stops the timer chain at its next tick. The forms still open on
                          ' this thread are then disposed, so the next Play finds none of them.
                          Done = True
                          For Each f In Mine() : f.Dispose() : Next
                      End Try
                  End Sub)
    End Sub

    ' The open windows of this thread (other tests may have windows of their own).
    Private Shared Function Mine() As Form()
        ' A form whose InvokeRequired is False can be used from the calling thread without
        ' marshalling.
        Return Application.OpenForms.Cast(Of Form)().Where(Function(f) Not f.InvokeRequired).ToArray()
    End Function

    ''' <summary>
    ''' Each timer fires once, disposes itself and arms its successor before acting. When a step
    ''' opens a modal window (a file dialog, a message box, PicResize) and blocks inside this tick,
    ''' the new timer keeps ticking in that window's loop and can answer it.
    ''' </summary>
    Private Sub Arm()
        Dim t As New Timer With {.Interval = 50}
        AddHandler t.Tick, Sub()
                               t.Dispose()
                               If Done Then Return
                               Arm()
                               ' The last visible form in OpenForms is taken as the top window,
                               ' the one opened most recently.
                               Dim top = Mine().LastOrDefault(Function(f) f.Visible)
                               If top Is Nothing Then Return
                               ' Mono lays out the owner when it finalizes a dialog; unowned dialogs finalize safely.
                               top.Owner = Nothing
                               ' Message boxes are recognised by the runtime's own type name, and
                               ' their text is read from its non-public msgbox_text field. A box
                               ' is logged and closed whatever step is pending, so it never uses
                               ' up a step.
                               If top.GetType().Name = "MessageBoxForm" Then
                                   Boxes.Add(top.Text & ": " & CStr(top.GetType().GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(top)))
                                   top.Close()
                               ElseIf Steps.Count > 0 AndAlso Steps.Peek().Key = top.GetType().Name Then
                                   Waited = 0
                                   Steps.Dequeue().Value.Invoke(top)
                               ElseIf Steps.Count > 0 AndAlso Waited < 100 Then
                                   Waited += 1
                               Else
                                   ' With no step left, or the wait used up, the top window is
                                   ' hidden. Hiding a modal form ends its ShowDialog, so nested
                                   ' windows close one per tick until the outer dialog does and
                                   ' Play returns.
                                   top.Hide()
                               End If
                           End Sub
        t.Start()
    End Sub

    Private Shared Function W(kind As String, a As Action(Of Form)) As KeyValuePair(Of String, Action(Of Form))
        ' Pairs a window's type name with the action to run on it; Ins, Cfg, Pick and Resize build
        ' their steps through this.
        Return New KeyValuePair(Of String, Action(Of Form))(kind, a)
    End Function

    ' A control, menu item or error provider of the dialog, by its name in the designer.
    Private Shared Function Part(f As Form, name As String) As Object
        ' Designer controls declared WithEvents are non-public properties in Visual Basic, hence
        ' GetProperty. A name that is not there gives Nothing, and GetValue then throws.
        Return f.GetType().GetProperty(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(f)
    End Function

    Private Shared Function Ctl(f As Form, name As String) As Control
        Return CType(Part(f, name), Control)
    End Function

    ' Raises an event of the form as the window manager does (Activated).
    Private Shared Sub Raise(f As Form, name As String)
        ' Calls Form's protected On<name> method with empty arguments; "Activated", for example,
        ' calls OnActivated, which runs the dialog's handlers for that event.
        GetType(Form).GetMethod("On" & name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
    End Sub

    Private Shared Sub Click(f As Form, name As String)
        Dim p = Part(f, name)
        ' Buttons are clicked directly, and anything else is taken to be a menu item; other kinds
        ' of control fail the cast.
        If TypeOf p Is Button Then CType(p, Button).PerformClick() Else CType(p, ToolStripItem).PerformClick()
    End Sub

    ' Answers the open-file dialog with a path, once it has settled (Mono's file list makes its
    ' thumbnails on another thread, and pressing Open during that can lock).
    Private Shared Function Pick(path As String) As KeyValuePair(Of String, Action(Of Form))
        Return W("DialogForm", Sub(fd)
                                   ' Keeps pumping messages for half a second before answering.
                                   Dim t0 = Now
                                   Do While Now < t0.AddMilliseconds(500) : Application.DoEvents() : Loop
                                   ' The file-name box is the combo box of exactly the base
                                   ' ComboBox type with DropDown style; the path typed there is
                                   ' what Open takes.
                                   fd.Controls.OfType(Of ComboBox)().First(Function(c) c.GetType() Is GetType(ComboBox) And c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                                   fd.Controls.OfType(Of Button)().First(Function(b) b.Text = "Open").PerformClick()
                               End Sub)
    End Function

    Private Function NewImgInsert() As IMGinsert
        ' The dialog is built on the UI thread, so its handle belongs there. Its folders point
        ' into this instance's tree, and its server folder is "/images".
        Dim d As IMGinsert = CType(Ui.Invoke(Function() New IMGinsert), IMGinsert)
        d.SetImageFolder = Dir & "/img"
        d.SetServerFolder = "/images"
        d.OutputFolder = Dir & "/out"
        Return d
    End Function

    ' Size, format and the corner that holds the red block (0 top left, 1 top right, 2 bottom left, 3 bottom right).
    Private Shared Function Info(path As String) As String
        ' Samples pixels five in from each corner. It gives "800x600 Png 0" for a fresh picture,
        ' and "600x800 Png 1" once a quarter turn has moved the block to the top right.
        Using b As New Bitmap(path)
            Dim corners = {b.GetPixel(5, 5), b.GetPixel(b.Width - 6, 5), b.GetPixel(5, b.Height - 6), b.GetPixel(b.Width - 6, b.Height - 6)}
            ' Compares RawFormat with the ImageFormat properties of these names; a format not in
            ' the list leaves the name empty.
            Dim fmt = {"Jpeg", "Png", "Bmp", "Gif", "MemoryBmp"}.FirstOrDefault(Function(n) GetType(Imaging.ImageFormat).GetProperty(n).GetValue(Nothing).Equals(b.RawFormat))
            ' A corner counts as red when R is over 200 and G is under 80; -1 means no corner is
            ' red.
            Return b.Width & "x" & b.Height & " " & fmt & " " & Array.FindIndex(corners, Function(c) c.R > 200 And c.G < 80)
        End Using
    End Function

    Private Shared Function Ins(a As Action(Of Form)) As KeyValuePair(Of String, Action(Of Form))
        ' A step for the main Image Tool dialog, whose type name is IMGinsert.
        Return W("IMGinsert", a)
    End Function

    ' Answers a PicResize dialog: the value for each named box, then OK.
    Private Shared Function Resize(ParamArray boxValue() As String) As KeyValuePair(Of String, Action(Of Form))
        Return W("PicResize", Sub(f)
                                  ' The arguments alternate control name and value; for example,
                                  ' Resize("TextBox1", "120", "TextBox2", "90") fills two boxes.
                                  ' An odd count would index past the end.
                                  For i = 0 To boxValue.Length - 1 Step 2 : Ctl(f, boxValue(i)).Text = boxValue(i + 1) : Next
                                  Click(f, "Button1")
                              End Sub)
    End Function

    ''' <summary>
    ''' The first pick lies outside the image folder, so the dialog offers to copy it under its bare
    ''' name. The second lies inside, so its full path is shown, with "\" separators.
    ''' </summary>
    <Fact>
    Public Sub PickShowsPreviewAndCopyDecision()
        Dim d = NewImgInsert()
        Dim outside = "", inside = "", preview As Size
        Play(d, Ins(Sub(f) Click(f, "Button30")), Pick(Dir & "/pics/cat.jpg"),
             Ins(Sub(f)
                                outside = Ctl(f, "Label8").Text & "|" & Ctl(f, "TextBox8").Text
                                preview = CType(Ctl(f, "PictureBox1"), PictureBox).Image.Size
                                Click(f, "Button30")
                            End Sub), Pick(Dir & "/img/dog.jpg"),
             Ins(Sub(f) inside = Ctl(f, "Label8").Text & "|" & Ctl(f, "TextBox4").Text))
        Assert.Equal("Image will be copied and used as file|cat.jpg", outside)
        Assert.Equal(New Size(800, 600), preview)
        Assert.Equal("Image file to be used is|" & Replace(Dir, "/", "\") & "\img\dog.jpg", inside)
    End Sub

    ''' <summary>
    ''' The border, width and alignment come from the boxes set below, and the same tag goes both to
    ''' the clipboard and to GetResults.
    ''' </summary>
    <Fact>
    Public Sub OkPutsImgTagOnClipboard()
        Dim d = NewImgInsert(), clip = ""
        Play(d, Ins(Sub(f) Click(f, "Button30")), Pick(Dir & "/img/dog.jpg"),
             Ins(Sub(f)
                                Ctl(f, "TextBox2").Text = "2"
                                Ctl(f, "TextBox3").Text = "300"
                                CType(Ctl(f, "CheckBox1"), CheckBox).Checked = True
                                CType(Ctl(f, "RadioButton1"), RadioButton).Checked = True
                                Click(f, "Button1")
                                clip = Clipboard.GetText()
                            End Sub))
        ' The source points into the output folder, and the width is quoted while the border is
        ' not.
        Dim tag = "<IMG SRC=""" & Dir & "/out/dog.jpg"" border=2 width=""300"" align=right>"
        Assert.Equal(tag, clip)
        Assert.False(d.Cancelled)
        Assert.Equal(tag, d.GetResults)
    End Sub

    ''' <summary>
    ''' Each of the three path choices gets a fresh dialog, and the clipboard text of each is
    ''' collected in order.
    ''' </summary>
    <Fact>
    Public Sub PathChoicesPutPathsOnClipboard()
        Dim clip As New List(Of String), d As IMGinsert = Nothing
        For Each choice In {"RadioButton2", "RadioButton3", "RadioButton4"}
            d = NewImgInsert()
            Play(d, Ins(Sub(f)
                                         Raise(f, "Activated")
                                         Click(f, "Button30")
                                     End Sub), Pick(Dir & "/img/dog.jpg"),
                 Ins(Sub(f)
                                    CType(Ctl(f, choice), RadioButton).Checked = True
                                    Click(f, "Button1")
                                    clip.Add(Clipboard.GetText())
                                End Sub))
        Next
        ' RadioButton2 gives the picture's own path in "\" form, RadioButton3 the output folder
        ' joined to the name with "\", and RadioButton4 an IMG tag on the image-folder path.
        Assert.Equal({Replace(Dir, "/", "\") & "\img\dog.jpg", Dir & "/out\dog.jpg", "<IMG SRC=""" & Dir & "/img/dog.jpg"">"}, clip)
        ' d is the last dialog, so its result is the tag.
        Assert.Equal(clip(2), d.GetResults)
    End Sub

    ''' <summary>
    ''' Button2 cancels: Cancelled is set and GetResults is empty.
    ''' </summary>
    <Fact>
    Public Sub CancelReturnsNothing()
        Dim d = NewImgInsert()
        Play(d, Ins(Sub(f) Click(f, "Button30")), Pick(Dir & "/img/dog.jpg"), Ins(Sub(f) Click(f, "Button2")))
        Assert.True(d.Cancelled)
        Assert.Equal("", d.GetResults)
    End Sub

    ''' <summary>
    ''' With no output folder, OK marks TextBox7 and keeps the dialog open. Once a folder is typed
    ''' and RadioButton2 is chosen, OK copies the outside picture into the image folder without any
    ''' message box.
    ''' </summary>
    <Fact>
    Public Sub CopyNeedsOutputFolder()
        Dim d = NewImgInsert()
        d.OutputFolder = ""
        Dim mark = "", stays As Boolean
        Play(d, Ins(Sub(f) Click(f, "Button30")), Pick(Dir & "/pics/cat.jpg"),
             Ins(Sub(f)
                                Click(f, "Button1")
                                mark = CType(Part(f, "ErrorProvider1"), ErrorProvider).GetError(Ctl(f, "TextBox7"))
                                stays = f.Visible
                                Ctl(f, "TextBox7").Text = Dir & "/out"
                                CType(Ctl(f, "RadioButton2"), RadioButton).Checked = True
                                Click(f, "Button1")
                            End Sub))
        Assert.Equal("Required for requested work", mark)
        Assert.True(stays)
        Assert.True(IO.File.Exists(Dir & "/img/cat.jpg"))
        Assert.Empty(Boxes)
    End Sub

    ''' <summary>
    ''' The first Custom resize is cancelled, so TextBox8 keeps "cat.jpg". After that, each item
    ''' resizes the 800x600 picture: Percentage 25 gives 200x150, a width of 400 gives 400x300, and
    ''' a height of 60 gives 80x60. The small home-page size is 100 high and 133.33 wide at the same
    ''' ratio, so it gives 133x100.
    ''' </summary>
    <Fact>
    Public Sub ResizeWritesFilesOfTheChosenSize()
        ' In the default format (.jpg), each file in the output folder; a cancelled resize writes none.
        ' After each, the Image Tool takes input again.
        Dim made As New List(Of String)
        Dim todo As New List(Of KeyValuePair(Of String, Action(Of Form))) From {Ins(Sub(f) Click(f, "Button30")), Pick(Dir & "/pics/cat.jpg"),
            Ins(Sub(f)
                    Click(f, "CustomToolStripMenuItem")
                    made.Add(f.Enabled & " " & Ctl(f, "TextBox8").Text)
                End Sub), W("PicResize", Sub(r) Click(r, "Button2"))}
        For Each item In {"CustomToolStripMenuItem", "PercentageToolStripMenuItem", "WProportionalToolStripMenuItem", "HProportionalToolStripMenuItem",
                          "MiniToolStripMenuItem", "ThumbnailToolStripMenuItem", "X312ToolStripMenuItem", "Large600X468ToolStripMenuItem",
                          "AutoHomePageSmallImageToolStripMenuItem", "AutoMainLToolStripMenuItem"}
            ' A local copy gives each lambda its own item name.
            Dim it = item
            todo.Add(Ins(Sub(f)
                             Click(f, it)
                             ' TextBox8 holds the name of the file just written, which Info then
                             ' opens from the output folder.
                             made.Add(f.Enabled & " " & Info(Dir & "/out/" & Ctl(f, "TextBox8").Text))
                         End Sub))
            ' Only these four items open a PicResize window, which needs values before OK.
            If it = "CustomToolStripMenuItem" Then todo.Add(Resize("TextBox1", "120", "TextBox2", "90"))
            If it = "PercentageToolStripMenuItem" Then todo.Add(Resize("ComboBox1", "25"))
            If it = "WProportionalToolStripMenuItem" Then todo.Add(Resize("TextBox1", "400"))
            If it = "HProportionalToolStripMenuItem" Then todo.Add(Resize("TextBox2", "60"))
        Next
        Play(NewImgInsert(), todo.ToArray())
        Assert.Equal({"True cat.jpg", "True 120x90 Jpeg 0", "True 200x150 Jpeg 0", "True 400x300 Jpeg 0", "True 80x60 Jpeg 0", "True 150x80 Jpeg 0",
                      "True 200x100 Jpeg 0", "True 400x320 Jpeg 0", "True 600x400 Jpeg 0", "True 133x100 Jpeg 0", "True 400x300 Jpeg 0"}, made)
    End Sub

    ''' <summary>
    ''' Each rotation works on the previous output and adds its angle to the name. The files stay
    ''' PNG data because the source is PNG, and the 90 and 270 turns swap width and height.
    ''' </summary>
    <Fact>
    Public Sub RotateWritesRotatedFiles()
        Dim made As New List(Of String)
        Dim todo As New List(Of KeyValuePair(Of String, Action(Of Form))) From {Ins(Sub(f) Click(f, "Button30")), Pick(Dir & "/pics/cat.jpg")}
        For Each item In {"DegreesToolStripMenuItem", "DegreesToolStripMenuItem1", "DegreesToolStripMenuItem2"}
            Dim it = item
            todo.Add(Ins(Sub(f)
                             Click(f, it)
                             made.Add(Ctl(f, "TextBox8").Text & " " & Info(Dir & "/out/" & Ctl(f, "TextBox8").Text))
                         End Sub))
        Next
        Play(NewImgInsert(), todo.ToArray())
        Assert.Equal({"cat_90.jpg 600x800 Png 1", "cat_90_180.jpg 600x800 Png 2", "cat_90_180_270.jpg 800x600 Png 3"}, made)
    End Sub

    <Fact>
    Public Sub OutputFolderCancelAndRotateWithoutFolder()
        ' With no output folder: the folder dialog cancelled, then a 270 rotation refused; the next pick names its file alone.
        Dim d = NewImgInsert(), seen As New List(Of String)
        d.DefaultOutputImageFolder = ""
        ' Button6 opens the folder dialog, which is answered with Cancel, so TextBox7 stays empty.
        Play(d, Ins(Sub(f) Click(f, "Button30")), Pick(Dir & "/pics/cat.jpg"), Ins(Sub(f) Click(f, "Button6")),
             W("DialogForm", Sub(fd) fd.Controls.OfType(Of Button)().First(Function(b) b.Text = "Cancel").PerformClick()),
             Ins(Sub(f)
                     seen.Add(Ctl(f, "TextBox7").Text)
                     Click(f, "DegreesToolStripMenuItem2")
                     Click(f, "Button30")
                 End Sub), Pick(Dir & "/img/dog.jpg"),
             Ins(Sub(f)
                     seen.Add(Ctl(f, "TextBox8").Text)
                     ' Typing in TextBox7 also sets DefaultOutputImageFolder, as the third entry
                     ' in seen shows.
                     Ctl(f, "TextBox7").Text = Dir & "/out\"
                     seen.Add(d.DefaultOutputImageFolder)
                 End Sub))
        Assert.Equal({"", "dog.jpg", Dir & "/out\"}, seen)
    End Sub

    ''' <summary>
    ''' The resize writes a JPEG even though cat.jpg holds PNG data. After the Png item, the next
    ''' file name ends in .png, the data is PNG, and the new size is added to the previous name.
    ''' </summary>
    <Fact>
    Public Sub FormatMenuChangesSavedFormat()
        ' A tif picked before the jpg leaves the jpg's own format.
        Picture("pics", "cow.tif", 800, 600)
        Dim made = ""
        Play(NewImgInsert(), Ins(Sub(f) Click(f, "Button30")), Pick(Dir & "/pics/cow.tif"), Ins(Sub(f) Click(f, "Button30")), Pick(Dir & "/pics/cat.jpg"),
             Ins(Sub(f)
                     Click(f, "MiniToolStripMenuItem")
                     made = Ctl(f, "TextBox8").Text & " " & Info(Dir & "/out/" & Ctl(f, "TextBox8").Text) & ", "
                     Click(f, "PngToolStripMenuItem")
                     Click(f, "ThumbnailToolStripMenuItem")
                     made &= Ctl(f, "TextBox8").Text & " " & Info(Dir & "/out/" & Ctl(f, "TextBox8").Text)
                 End Sub))
        Assert.Equal("cat_150x80.jpg 150x80 Jpeg 0, cat_150x80_200x100.png 200x100 Png 0", made)
    End Sub

    ''' <summary>
    ''' The 1000x700 logo is larger than the 800x600 picture, and the run must show a box containing
    ''' Error 115. The second logo, picked by its bare name, then marks cat_wWM.jpg.
    ''' </summary>
    <Fact>
    Public Sub WatermarkWritesMarkedFile()
        Picture("logo", "big.png", 1000, 700)
        Picture("logo", "small.png", 100, 50)
        Dim d = NewImgInsert(), shown = "", center As Color
        d.LogoFilePath = Dir & "/logo/big.png"
        Play(d, Ins(Sub(f) Click(f, "Button30")), Pick(Dir & "/pics/cat.jpg"),
             Ins(Sub(f) Click(f, "AddWatermarkNowToolStripMenuItem")),
             Ins(Sub(f)
                     Click(f, "WatermarkFileToolStripMenuItem")
                     Click(f, "Button3")
                 End Sub), Pick("small.png"),
             Ins(Sub(f)
                     Click(f, "Button4")
                     Ctl(f, "TextBox8").Text = "cat.jpg"
                     Click(f, "AddWatermarkNowToolStripMenuItem")
                     shown = Ctl(f, "TextBox8").Text & " " & Info(Dir & "/out/cat_wWM.jpg")
                     ' The white centre is dimmed only to a green of 170 to 210 rather than 0, so
                     ' the black logo is blended over the picture, not pasted on it.
                     center = New Bitmap(Dir & "/out/cat_wWM.jpg").GetPixel(400, 300)
                 End Sub))
        Assert.Contains(Boxes, Function(b) b.Contains("Error 115"))
        Assert.Equal("cat_wWM.jpg 800x600 Jpeg 0", shown)
        Assert.InRange(center.G, 170, 210)
    End Sub

    ''' <summary>
    ''' These tests need an FTP server on this machine that accepts this login and stores uploads in
    ''' FtpDir, which they then read directly.
    ''' </summary>
    Private Const FtpUser = "catapult", FtpPass = "catapult-test", FtpDir = "/tmp/catapult-ftp"

    Private Function FtpDialog(pwd As String) As IMGinsert
        Dim d = NewImgInsert()
        ' Points the dialog at the local server with the given password and an empty images path.
        d.FTPServer = "127.0.0.1"
        d.FTPID = FtpUser
        d.FTPpwd = pwd
        d.FTPimagesPath = ""
        Return d
    End Function

    <Fact>
    Public Sub UploadPutsImageOnFtpServer()
        ' Removing any earlier copy first means the comparison proves that this upload happened.
        IO.File.Delete(FtpDir & "/dog.jpg")
        Play(FtpDialog(FtpPass), Ins(Sub(f) Click(f, "Button30")), Pick(Dir & "/img/dog.jpg"), Ins(Sub(f) Click(f, "Button52")))
        Assert.Equal(IO.File.ReadAllBytes(Dir & "/img/dog.jpg"), IO.File.ReadAllBytes(FtpDir & "/dog.jpg"))
        ' Exactly one message box appears during the upload.
        Assert.Single(Boxes)
    End Sub

    <Fact>
    Public Sub UploadReportsMissingSettingsAndRefusedLogin()
        Dim d = NewImgInsert()
        d.FTPServer = "127.0.0.1"
        Play(d, Ins(Sub(f) Click(f, "Button30")), Pick(Dir & "/img/dog.jpg"), Ins(Sub(f) Click(f, "Button52")))
        ' With a server set but no login, the last box says FTP is not configured.
        Assert.Contains("not configured for FTP yet", Boxes.Last())
        Boxes.Clear()
        Play(FtpDialog("wrong"), Ins(Sub(f) Click(f, "Button30")), Pick(Dir & "/img/dog.jpg"), Ins(Sub(f) Click(f, "Button52")))
        ' Boxes(0) is not checked; the second box names the server, and the next line checks that
        ' it leaves out the password.
        Assert.StartsWith("FTP ERROR: Unable to open FTP server at 127.0.0.1", Boxes(1))
        Assert.DoesNotContain("wrong", Boxes(1))
        Assert.Contains("unable to setup an FTP connection", Boxes(2))
        ' With no image folder the path to upload is the bare name.
        Boxes.Clear()
        d = FtpDialog(FtpPass)
        d.SetImageFolder = ""
        Play(d, Ins(Sub(f) Click(f, "Button30")), Pick(Dir & "/img/dog.jpg"), Ins(Sub(f) Click(f, "Button52")))
        Assert.Contains("upload failed", Boxes.Last())
    End Sub
    ' A PicFrameCfg set up as the example does: Initialize, then the frame type.
    Private Shared Function NewFrameCfg(type As Short) As PicFrameCfg
        ' FrameType 1, 2 and 3 are the one-picture, folder and web-page modes, as the settings
        ' each test reads back show.
        Return CType(Ui.Invoke(Function()
                                   Dim c As New PicFrameCfg
                                   c.Initialize()
                                   c.FrameType = type
                                   Return c
                               End Function), PicFrameCfg)
    End Function

    Private Shared Function Cfg(a As Action(Of Form)) As KeyValuePair(Of String, Action(Of Form))
        Return W("PicFrameCfg", a)
    End Function

    ''' <summary>
    ''' Mode 1's Button1 opens the file dialog and shows a preview. Mode 2 keeps the folder and
    ''' ComboBox2's interval in seconds, and mode 3 keeps TextBox2's URL and ComboBox3's refresh.
    ''' Button3 accepts in each mode and leaves Cancelled False.
    ''' </summary>
    <Fact>
    Public Sub FrameModesReturnTheirSettings()
        Dim one = NewFrameCfg(1), folder = NewFrameCfg(2), web = NewFrameCfg(3), preview As Size
        Play(one, Cfg(Sub(f) Click(f, "Button1")), Pick(Dir & "/pics/cat.jpg"),
             Cfg(Sub(f)
                     preview = CType(Ctl(f, "PictureBox1"), PictureBox).Image.Size
                     Click(f, "Button3")
                 End Sub))
        folder.PictureFolder = Dir & "/pics"
        Play(folder, Cfg(Sub(f)
                             Ctl(f, "ComboBox2").Text = "240"
                             Click(f, "Button3")
                         End Sub))
        Play(web, Cfg(Sub(f)
                          Ctl(f, "TextBox2").Text = "http://localhost/frame.htm"
                          Ctl(f, "ComboBox3").Text = "15"
                          Click(f, "Button3")
                      End Sub))
        Assert.Equal(New Size(800, 600), preview)
        ' In mode 1, PictureFolder holds the picked file's path, not a folder.
        Assert.Equal("False 1 " & Dir & "/pics/cat.jpg", one.Cancelled & " " & one.FrameType & " " & one.PictureFolder)
        Assert.Equal("False 2 " & Dir & "/pics 240", folder.Cancelled & " " & folder.FrameType & " " & folder.PictureFolder & " " & folder.PictureFrameSeconds)
        Assert.Equal("False 3 http://localhost/frame.htm 15", web.Cancelled & " " & web.FrameType & " " & web.PictureFrameURL & " " & web.PictureFrameURLRefresh)
    End Sub

    ''' <summary>
    ''' A value in the other mode's box does not satisfy the current mode's check, and each mark
    ''' clears once its own box is filled. Button2 then cancels.
    ''' </summary>
    <Fact>
    Public Sub FrameIntervalIsRequiredAndCancelSetsCancelled()
        Dim c = NewFrameCfg(2), marks As New List(Of String)
        Play(c, Cfg(Sub(f)
                        Dim ep = CType(Part(f, "ErrorProvider1"), ErrorProvider)
                        ' The other mode's interval does not stand in for the chosen one.
                        Ctl(f, "ComboBox3").Text = "5"
                        Click(f, "Button3")
                        marks.Add(ep.GetError(Ctl(f, "ComboBox2")) & "|" & f.Visible)
                        CType(Ctl(f, "RadioButton3"), RadioButton).Checked = True
                        Ctl(f, "ComboBox2").Text = "5" : Ctl(f, "ComboBox3").Text = ""
                        Click(f, "Button3")
                        marks.Add(ep.GetError(Ctl(f, "ComboBox2")) & "|" & ep.GetError(Ctl(f, "ComboBox3")) & "|" & f.Visible)
                        Click(f, "Button2")
                    End Sub))
        Assert.Equal({"You must specify a rotation interval--we recommend at least 240 seconds|True", "|You must specify a refresh interval.|True"}, marks)
        Assert.True(c.Cancelled)
    End Sub

    ''' <summary>
    ''' Every item of ComboBox1 must be a colour name. FrameColor must take that name's ARGB, and
    ''' GroupBox1 must show it as its back colour; Or evaluates both checks for every item.
    ''' </summary>
    <Fact>
    Public Sub ColourPickGivesTheNamedColour()
        Dim c = NewFrameCfg(1), wrong As New List(Of String)
        Play(c, Cfg(Sub(f)
                        Dim box = CType(Ctl(f, "ComboBox1"), ComboBox)
                        For i = 0 To box.Items.Count - 1
                            box.SelectedIndex = i
                            If c.FrameColor.ToArgb() <> Color.FromName(CStr(box.Items(i))).ToArgb() Or Ctl(f, "GroupBox1").BackColor <> c.FrameColor Then wrong.Add(CStr(box.Items(i)))
                        Next
                    End Sub))
        Assert.Empty(wrong)
    End Sub

    <Fact>
    Public Sub IconResizeAndClearLogoAreas()
        ' An .ico resize writes an icon; the transparent half of a logo leaves the picture unmarked.
        Dim pw As New PictureWork
        pw.SetOutputForm = 3
        ' With SetOutputForm set to 3, the returned file opens as a 64x64 icon although 200x100
        ' was asked for.
        Using i As New Icon(pw.ResizeImage(Dir & "/pics/cat.jpg", 200, 100, Dir & "/out/cat.ico"))
            Assert.Equal(New Size(64, 64), i.Size)
        End Using
        Using logo As New Bitmap(100, 50), g = Graphics.FromImage(logo)
            ' The logo is 100x50, with a black left half and a transparent right half.
            g.FillRectangle(Brushes.Black, 0, 0, 50, 50)
            logo.Save(Dir & "/logo.png", Imaging.ImageFormat.Png)
        End Using
        Call New ImageWatermarkingUtilities().WaterMarkIt(Dir & "/pics/cat.jpg", Dir & "/logo.png", Dir & "/out/cat_wWM.jpg")
        Using b As New Bitmap(Dir & "/out/cat_wWM.jpg")
            ' The checks expect the logo to be centred on the 800x600 picture: x 370 falls under
            ' its black half and is dimmed, and x 430 falls under its clear half and stays near
            ' white.
            Assert.InRange(b.GetPixel(370, 300).G, 170, 210)
            Assert.InRange(b.GetPixel(430, 300).G, 240, 255)
        End Using
    End Sub
End Class
