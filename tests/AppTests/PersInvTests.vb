' Tests of the PersInv screen, each job through the screen as New PersInv() builds it. The screen keeps its
' data file (user name & ".cfg") and InsPics folder in Application.StartupPath: the tests remove what they add.
Public Class PersInvTests
    Implements IDisposable

    ''' <summary>
    ''' Holds the pictures and other data files the tests make; Dispose removes it and their copies
    ''' in InsPics.
    ''' </summary>
    Private ReadOnly sDir As String = IO.Path.Combine(IO.Path.GetTempPath(), "persinv-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Deleted in the constructor and in Dispose, so every test starts with no saved items.
    ''' </summary>
    Private ReadOnly sDataFile As String = Application.StartupPath & "/" & Environment.UserName & ".cfg"
    ''' <summary>
    ''' Every screen made by Screen(), disposed when the test ends.
    ''' </summary>
    Private ReadOnly oForms As New List(Of Form)

    ' Closes the modal windows the screen opens (message boxes, SelectBrowser, file dialogs) and notes their
    ' titles; SelectBrowser gets Path typed in and OK, or Cancel when Path is Nothing.
    Private Class Dialogs
        Implements IDisposable
        ''' <summary>
        ''' The title of every window the timer met, in order.
        ''' </summary>
        Public Titles As New List(Of String)
        Public Path As String
        ''' <summary>
        ''' A WinForms timer ticks on the thread that created it, and only while that thread pumps
        ''' messages. A modal box opened by a PerformClick runs such a loop, so the tick can close
        ''' it and let the click return.
        ''' </summary>
        Private WithEvents T As New Timer With {.Interval = 100, .Enabled = True}
        Private Sub T_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles T.Tick
            ' Copied first, because closing a form changes OpenForms during the loop.
            For Each o As Form In Application.OpenForms.Cast(Of Form).ToArray()
                If TypeOf o Is PersInv Then Continue For
                Titles.Add(o.Text)
                Dim b = TryCast(o, SelectBrowser)
                If b IsNot Nothing AndAlso Path IsNot Nothing Then
                    b.TextBox1.Text = Path
                    b.Button2.PerformClick()
                Else
                    o.Close()
                End If
            Next
        End Sub
        Public Function Seen(ByVal sCode As String) As Boolean
            ' The screen's titles end with a code in brackets, so Seen("(509)") asks whether that
            ' box appeared.
            Return Titles.Any(Function(s) s.EndsWith(sCode))
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Stops the timer so that later steps' windows are left alone.
            T.Dispose()
        End Sub
    End Class

    Public Sub New()
        IO.Directory.CreateDirectory(sDir)
        IO.File.Delete(sDataFile)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f In oForms : f.Dispose() : Next
        IO.File.Delete(sDataFile)
        ' Only InsPics files named like ones made in sDir are removed, since the screen copies
        ' pictures there under their own names.
        For Each s In IO.Directory.GetFiles(sDir) : IO.File.Delete(Application.StartupPath & "/InsPics/" & IO.Path.GetFileName(s)) : Next
        IO.Directory.Delete(sDir, True)
        ' InsPics itself is removed only when nothing is left in it.
        If Not IO.Directory.EnumerateFileSystemEntries(Application.StartupPath & "/InsPics").Any() Then IO.Directory.Delete(Application.StartupPath & "/InsPics")
    End Sub

    Private Function Screen() As PersInv
        Dim f As New PersInv()
        oForms.Add(f)
        ' Shown modelessly, so the test thread goes on to drive the form.
        f.Show()
        Return f
    End Function

    Private Function Picture(ByVal sName As String) As String
        Dim s As String = IO.Path.Combine(sDir, sName)
        Using b As New Bitmap(8, 6)
            ' An 8x6 picture, saved as GIF for a .gif name and as JPEG otherwise; the full path is
            ' returned.
            b.Save(s, If(sName.EndsWith(".gif"), Imaging.ImageFormat.Gif, Imaging.ImageFormat.Jpeg))
        End Using
        Return s
    End Function

    ' Raises a control's own event (Click, DoubleClick, SelectedIndexChanged) as a user's mouse would.
    Private Shared Sub Raise(ByVal c As Control, ByVal sOn As String)
        ' Finds the protected On<event> method through the control's own type and calls it with
        ' empty arguments.
        c.GetType().GetMethod(sOn, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(c, {EventArgs.Empty})
    End Sub

    Private Sub Add(ByVal f As PersInv, ByVal sID As String, Optional ByVal sName As String = "", Optional ByVal bDeep As Boolean = False)
        ' Opens the add form, fills the ID (TextBox10), the name (TextBox9) and the deep-storage
        ' box, then saves with Button6.
        f.AddToolStripMenuItem.PerformClick()
        f.TextBox10.Text = sID
        f.TextBox9.Text = sName
        f.CheckBox1.Checked = bDeep
        f.Button6.PerformClick()
    End Sub

    ' A double-click on the item, in Mono's order: the selection, DoubleClick, then SelectedIndexChanged once more.
    Private Sub Show(ByVal f As PersInv, ByVal sID As String)
        f.ListBox1.SelectedItem = sID
        Raise(f.ListBox1, "OnDoubleClick")
        Raise(f.ListBox1, "OnSelectedIndexChanged")
    End Sub

    Private Shared Sub Wait(ByVal nSeconds As Double)
        Dim t As Date = Now.AddSeconds(nSeconds)
        ' Pumps messages so the screen's timers run during the wait, sleeping 20 ms between
        ' rounds.
        Do While Now < t : Application.DoEvents() : Threading.Thread.Sleep(20) : Loop
    End Sub

    Private Function Listed(ByVal f As PersInv) As String
        ' The list's items joined with commas, e.g. "a,b".
        Return String.Join(",", f.ListBox1.Items.Cast(Of String))
    End Function

    <Fact> Public Sub AddWithTwoPicturesCopiesThemToInsPics()
        Dim f = Screen()
        Using d As New Dialogs
            f.ToolStripButton1.PerformClick()
            f.TextBox10.Text = "card"
            f.TextBox4.Text = Picture("front.jpg")
            f.TextBox6.Text = Picture("back.gif")
            f.Button6.PerformClick()
            ' No window opened, so both pictures were taken without complaint.
            Assert.Empty(d.Titles)
        End Using
        Assert.Equal("card", Listed(f))
        Assert.True(IO.File.Exists(Application.StartupPath & "/InsPics/front.jpg"))
        Assert.True(IO.File.Exists(Application.StartupPath & "/InsPics/back.gif"))
        Show(f, "card")
        ' The box keeps the path as typed, not the path of the InsPics copy.
        Assert.Equal(IO.Path.Combine(sDir, "back.gif"), f.TextBox6.Text)
        Assert.NotNull(f.PictureBox1.Image)
        Assert.NotNull(f.PictureBox2.Image)
        Dim oShown As Image = f.PictureBox1.Image
        f.ListBox1.SelectedIndex = -1
        Assert.Throws(Of ArgumentException)(Function() oShown.Width) ' released with its file
    End Sub

    ''' <summary>
    ''' One picture path names a missing file and the other a text file, and each draws its own
    ''' coded box. Afterwards, a folder named like the local copy blocks the copy, and ShowPic1 and
    ''' ShowPic2 leave the typed paths as they were.
    ''' </summary>
    <Fact> Public Sub AddRefusesPictureThatIsNoImageOrCannotBeCopied()
        Dim f = Screen()
        Using d As New Dialogs
            f.AddToolStripMenuItem.PerformClick()
            f.TextBox10.Text = "note"
            f.TextBox4.Text = IO.Path.Combine(sDir, "note.txt")
            f.TextBox6.Text = IO.Path.Combine(sDir, "fake.jpg")
            IO.File.WriteAllText(f.TextBox6.Text, "not a picture")
            f.Button6.PerformClick()
            Assert.True(d.Seen("(1617)"))
            Assert.True(d.Seen("(1621)"))
        End Using
        Assert.Null(f.PictureBox1.Image)
        Assert.Null(f.PictureBox2.Image)
        Dim sPic As String = Picture("kept.jpg"), sBlock As String = Application.StartupPath & "/InsPics/kept.jpg"
        IO.Directory.CreateDirectory(sBlock) ' the local copy cannot be written
        f.TextBox4.Text = sPic
        f.TextBox6.Text = sPic
        Using d As New Dialogs
            f.ShowPic1()
            f.ShowPic2()
        End Using
        IO.Directory.Delete(sBlock)
        Assert.Equal({sPic, sPic}, {f.TextBox4.Text, f.TextBox6.Text})
    End Sub

    <Fact> Public Sub AddRefusesAnItemWhenAll1024SlotsAreUsed()
        ' The data file holds the root element and one <0>…</0> line per item, 1024 items here, so
        ' every slot is full.
        IO.File.WriteAllText(sDataFile, "<PersInv>" & vbCrLf & String.Join(vbCrLf, Enumerable.Range(0, 1024).Select(Function(i) "<0>" & i & "</0>")) & vbCrLf & "</PersInv>" & vbCrLf)
        Dim f = Screen()
        Using d As New Dialogs
            Add(f, "extra")
            Assert.True(d.Seen("(276)"))
        End Using
        Assert.Equal(1024, f.ListBox1.Items.Count)
        ' The refused add leaves the file as it was, first item included.
        Assert.Contains("<0>0</0>", IO.File.ReadAllText(sDataFile))
    End Sub

    <Fact> Public Sub ChangeRewritesTheItem()
        Dim f = Screen()
        Add(f, "lamp", "old lamp")
        ' Setting the list's text selects "lamp", and the Change item then loads it into the
        ' boxes.
        f.ListBox1.Text = "lamp"
        f.ChangeEnabledToolStripMenuItem.PerformClick()
        Assert.Equal("old lamp", f.TextBox9.Text)
        f.TextBox10.Text = "desk lamp"
        f.TextBox9.Text = "new lamp"
        f.Button6.PerformClick()
        Assert.Equal("desk lamp", Listed(f))
        ' Tag <1> holds the name, as <0> holds the ID.
        Assert.Contains("<1>new lamp</1>", IO.File.ReadAllText(sDataFile))
    End Sub

    <Fact> Public Sub DeleteAsksForASelectionThenRemovesTheItem()
        Dim f = Screen()
        Add(f, "a")
        Add(f, "b")
        f.DelEnabledToolStripMenuItem.PerformClick()
        Show(f, "a")
        f.ListBox1.SelectedIndex = -1
        Using d As New Dialogs
            ' Raising OnClick runs the handler whatever the button's visible or enabled state.
            Raise(f.Button6, "OnClick") ' Save while no item is selected
            Assert.True(d.Seen("(509)"))
        End Using
        Assert.Equal("a,b", Listed(f))
        Show(f, "a")
        Assert.True(f.Label20.Visible) ' the delete warning
        f.Button6.PerformClick()
        Assert.Equal("b", Listed(f))
        Assert.DoesNotContain("<0>a</0>", IO.File.ReadAllText(sDataFile))
    End Sub

    <Fact> Public Sub ShowsAnItemFromTheList()
        Dim f = Screen()
        f.AddToolStripMenuItem.PerformClick()
        f.TextBox10.Text = "watch"
        f.TextBox8.Text = "Ann"
        f.TextBox5.Text = "2"
        f.TextBox11.Text = "W-100"
        f.CheckBox1.Checked = True
        f.Button6.PerformClick()
        ' Until an item is opened from the list, the item box stays hidden.
        Assert.False(f.GroupBox1.Visible)
        Show(f, "watch")
        Assert.True(f.GroupBox1.Visible)
        Assert.Equal(" DISPLAY MODE ONLY ", f.GroupBox1.Text)
        Assert.Equal({"watch", "Ann", "2", "W-100"}, {f.TextBox10.Text, f.TextBox8.Text, f.TextBox5.Text, f.TextBox11.Text})
        Assert.True(f.CheckBox1.Checked)
        Assert.True(f.Button5.Visible)
        ' In display mode Button5 shows and Save is hidden.
        Assert.False(f.Button6.Visible)
    End Sub

    <Fact> Public Sub SearchFindsEachMatchThenNoMore()
        Dim a = Screen()
        Add(a, "red car")
        Add(a, "blue car")
        Add(a, "bike", "Red bike")
        ' The match is case-insensitive and also covers names: "RED" finds "red car", skips "blue
        ' car", and finds "bike" through its name "Red bike".
        Dim f = Screen() ' a fresh start: Find shows the item without Save and Cancel
        f.TextBox1.Text = "RED"
        f.Button2.PerformClick()
        Assert.Equal("red car", f.TextBox10.Text)
        Assert.False(f.Button6.Visible Or f.Button7.Visible)
        Assert.True(f.Button8.Visible)
        f.Button8.PerformClick()
        Assert.Equal("bike", f.TextBox10.Text)
        f.Button8.PerformClick()
        ' After the last match, Label13 reports the end and Find Next (Button8) hides.
        Assert.Equal("No more records found for RED", f.Label13.Text)
        Assert.False(f.Button8.Visible)
    End Sub

    <Fact> Public Sub SaveSaveAsAndReopenKeepItemsAndSettings()
        Dim f = Screen()
        Add(f, "ring", "gold ring")
        f.MaxItemDisplayTimeToolStripMenuItem.PerformClick()
        f.TextBox12.Text = "7"
        f.Button9.PerformClick()
        f.CopyPicturehereToolStripMenuItem.PerformClick()
        f.SaveDataToolStripMenuItem.PerformClick()
        Dim sAs As String = IO.Path.Combine(sDir, "other.cfg")
        Using d As New Dialogs
            ' Dialogs has no Path yet, so SelectBrowser gets Cancel.
            f.SaveDataAsToolStripMenuItem.PerformClick() ' cancelled: nothing written
            Assert.False(IO.File.Exists(sAs))
            d.Path = sAs
            f.SaveDataAsToolStripMenuItem.PerformClick()
        End Using
        ' Save As writes the same text as the user's data file.
        Assert.Equal(IO.File.ReadAllText(sDataFile), IO.File.ReadAllText(sAs))
        Dim g = Screen()
        Assert.Equal("ring", Listed(g))
        Show(g, "ring")
        Assert.Equal("gold ring", g.TextBox9.Text)
        ' The option clicked once before saving comes back unchecked in a new screen, and the
        ' display time comes back as 7.
        Assert.False(g.CopyPicturehereToolStripMenuItem.Checked)
        g.MaxItemDisplayTimeToolStripMenuItem.PerformClick()
        Assert.Equal("7", g.TextBox12.Text)
    End Sub

    <Fact> Public Sub SharePathBackupPathAndConfigurationToUse()
        Dim f = Screen()
        Dim sShare As String = IO.Path.Combine(sDir, "share.cfg"), sBU As String = IO.Path.Combine(sDir, "bu.cfg")
        Using d As New Dialogs With {.Path = sBU}
            f.BackupPathoptionalToolStripMenuItem.PerformClick() ' the list is empty: the add form opens
            f.TextBox10.Text = "local item"
            f.Button6.PerformClick()
            Assert.Equal("local item", Listed(f))
            d.Path = sShare
            ' SelectBrowser is answered with the backup path first and then the share path.
            f.SharePathoptionalToolStripMenuItem.PerformClick()
        End Using
        Assert.True(f.SharePathoptionalToolStripMenuItem.Checked And f.CopyPicturesToSharePathToolStripMenuItem.Enabled)
        Assert.True(f.BackupPathoptionalToolStripMenuItem.Checked And f.CopyPicturesToBackupPaToolStripMenuItem.Enabled)
        Assert.True(f.GroupBox3.Visible And f.RadioButton1.Checked)
        ' Setting the backup path writes the current items to that file.
        Assert.Contains("<0>local item</0>", IO.File.ReadAllText(sBU))
        Using d As New Dialogs With {.Path = ""}
            ' An empty path clears the backup: its menu item stays enabled, but picture copying to
            ' it is turned off.
            f.BackupPathoptionalToolStripMenuItem.PerformClick() ' the backup path cleared
        End Using
        Assert.True(f.BackupPathoptionalToolStripMenuItem.Enabled And Not f.CopyPicturesToBackupPaToolStripMenuItem.Enabled)
        ' Choosing the share's data file hides GroupBox3, and later screens read their items from
        ' the share.
        f.RadioButton2.PerformClick() ' the share's data file
        Assert.False(f.GroupBox3.Visible)
        IO.File.WriteAllText(sShare, IO.File.ReadAllText(sShare).Replace("local item", "shared item"))
        Dim g = Screen()
        Assert.Equal("shared item", Listed(g))
        Assert.True(g.ConfigurationTouseToolStripMenuItem.Enabled)
    End Sub

    <Fact> Public Sub WalletItemsOnlyLeavesOutDeepStorage()
        Dim f = Screen()
        Add(f, "cash card")
        Add(f, "deed", bDeep:=True)
        ' CheckBox2 lists only items saved without the deep-storage mark.
        f.CheckBox2.Checked = True
        Assert.Equal("cash card", Listed(f))
        f.CheckBox2.Checked = False
        Assert.Equal("cash card,deed", Listed(f))
    End Sub

    <Fact> Public Sub DisplayTimesAndTheirTimeouts()
        Dim f = Screen()
        Add(f, "pen")
        f.MaxItemDisplayTimeToolStripMenuItem.PerformClick()
        f.TextBox12.Text = "" ' no timeout
        f.Button9.PerformClick()
        f.MaxItemDisplayTimeToolStripMenuItem.PerformClick()
        ' An empty item time is stored as 0, meaning no timeout.
        Assert.Equal("0", f.TextBox12.Text)
        f.TextBox12.Text = "2"
        f.Button9.PerformClick()
        f.MaxPageDisplayTimeToolStripMenuItem.PerformClick()
        f.TextBox12.Text = "1"
        f.Button9.PerformClick()
        f.MaxPageDisplayTimeToolStripMenuItem.PerformClick()
        Assert.Equal("2", f.TextBox12.Text) ' the page time is never shorter than the item time
        f.TextBox12.Text = "4"
        f.Button9.PerformClick()
        f.ListBox1.Text = "pen"
        f.ChangeEnabledToolStripMenuItem.PerformClick()
        ' Timeline from opening "pen" for change: at 1 s the item is still shown, at 3 s its
        ' 2-second item time has sent it back to the list, and at 5 s the 4-second page time has
        ' also passed and cleared Label13.
        Wait(1)
        Assert.True(f.GroupBox1.Visible)
        Wait(2)
        Assert.False(f.GroupBox1.Visible) ' the item went back to the list
        Assert.NotEqual("", f.Label13.Text)
        Wait(2)
        Assert.Equal("", f.Label13.Text) ' change mode ended with the page
    End Sub

    <Fact> Public Sub PictureClickZoomsAndShrinks()
        Dim f = Screen()
        Raise(f.PictureBox1, "OnClick")
        ' The first click stretches PictureBox1 from GroupBox2's left edge to GroupBox1's right
        ' edge, at GroupBox1's top and height. The second click puts it back at 181x185, top 175,
        ' 5 pixels right of GroupBox1.
        Assert.Equal({f.GroupBox2.Left, f.GroupBox1.Right - f.GroupBox2.Left, f.GroupBox1.Top, f.GroupBox1.Height}, {f.PictureBox1.Left, f.PictureBox1.Width, f.PictureBox1.Top, f.PictureBox1.Height})
        Raise(f.PictureBox1, "OnClick")
        Assert.Equal({f.GroupBox1.Right + 5, 181, 175, 185}, {f.PictureBox1.Left, f.PictureBox1.Width, f.PictureBox1.Top, f.PictureBox1.Height})
        Raise(f.PictureBox2, "OnClick")
        Assert.Equal(f.GroupBox1.Height, f.PictureBox2.Height)
        Raise(f.PictureBox2, "OnClick")
        ' PictureBox2 grows to GroupBox1's height and shrinks back to 181x185 at top 495.
        Assert.Equal({181, 185, 495}, {f.PictureBox2.Width, f.PictureBox2.Height, f.PictureBox2.Top})
    End Sub

    <Fact> Public Sub UrlButtonWritesItsBatchFile()
        Dim f = Screen()
        f.AddToolStripMenuItem.PerformClick()
        f.TextBox10.Text = "bond"
        f.TextBox11.Text = "http://example.test/a%20b?q=""x"""
        f.Button6.PerformClick()
        Show(f, "bond")
        Dim sCwd As String = Environment.CurrentDirectory
        ' Working from sDir makes the relative "c:" folder land inside it, so Dispose removes the
        ' batch file too.
        Environment.CurrentDirectory = sDir
        Try
            Using d As New Dialogs
                f.Button10.PerformClick() ' no folder c: yet: the batch file cannot be written
                Assert.True(d.Seen("(1767)"))
            End Using
            IO.Directory.CreateDirectory(IO.Path.Combine(sDir, "c:")) ' Mono reads c:\catapult.bat as c:/catapult.bat, a relative path
            Try
                f.Button10.PerformClick()
            Catch ex As IO.FileNotFoundException ' Shell: no Windows command interpreter here
            End Try
            ' Each "%" in the URL is doubled and its double quotes are dropped; for example,
            ' a%20b?q="x" becomes a%%20b?q=x.
            Assert.Equal("Start ""c:\program files\internet explorer\iexplore.exe"" ""http://example.test/a%%20b?q=x""" & vbCrLf & "Exit", IO.File.ReadAllText(IO.Path.Combine(sDir, "c:", "catapult.bat")))
        Finally
            ' The working directory is restored even when an assertion fails.
            Environment.CurrentDirectory = sCwd
        End Try
    End Sub

End Class
