' Manages an in-memory inventory table, sIDPdata, indexed as field 0–8 by slot 0–1023. Field 0
' holds the item id that ListBox1 lists and that selection lookups match on. The change and delete
' menus, and their toolbar buttons, set bChangeFlag or bDelFlag. Double-clicking a list entry
' loads the matching slot into the text boxes, and Button6 then fills a free slot (when bAddFlag
' is set), overwrites the slot, or blanks it, and calls WriteData; ReadData and DisplayLines
' rebuild the list after changes and deletes. Button2 shows the first list entry with any field
' containing the TextBox1 text, and Button8 resumes from nNextSearchRow. Other menus choose file,
' share and backup paths and edit display-time values, and the write-only properties place the
' form.
Namespace Catapult
Partial Public Class PersInv
    Inherits System.Windows.Forms.Form
    ' Bulk routines for PersInv

    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        ' perform db updates for change and delete entries

        Dim n As Integer
        Dim sData As String

        Dim sTemp2 As String
        Dim n0, nCtr As Integer

        ' Any earlier error mark is cleared first. An empty id in TextBox10 sets the mark and
        ' jumps to SkipAll, which resets all three mode flags, so a missing id also ends the
        ' current add or change session instead of leaving it open.
        ErrorProvider1.SetError(TextBox10, "")
        If TextBox10.Text = "" Or TextBox10.Text = Nothing Then
            ErrorProvider1.SetError(TextBox10, "Required entry.")
            GoTo SkipAll
        End If

        ' Add and change share the save path below. Each picks a slot index n0 in sIDPdata and
        ' then falls to gotslot, which writes all nine fields of that slot.
        If bAddFlag Or bChangeFlag Then

            If bAddFlag Then
                ' A slot counts as free when its field 0 is empty. The scan takes the lowest such
                ' slot, so slots blanked by a delete are reused before later ones. When all 1024
                ' are filled, the add is refused and nothing is written.
                For n = 0 To 1023
                    If sIDPdata(0, n) = "" Or sIDPdata(0, n) = Nothing Then
                        n0 = n
                        GoTo gotslot
                    End If
                Next
                MsgBox("All 1024 item slots are in use--delete an item 1st.", MsgBoxStyle.Exclamation, Me.Text & " (276)")
                GoTo ExitSub
            End If

            If bChangeFlag Then
                ' The edited slot is found by matching ListBox1's selected text against field 0,
                ' searching only slot indexes below the list's item count. No match is reported as
                ' error 277 and nothing is written.
                nCounter = ListBox1.Items.Count ' we are in .cfg data entry edit/maint/add
                For n0 = 0 To nCounter - 1
                    If sIDPdata(0, n0) = ListBox1.Text Then
                        GoTo gotslot
                    End If
                Next
                MsgBox("Internal error 277", MsgBoxStyle.Critical, Me.Text & " (277)")
                GoTo ExitSub
            End If
gotslot:
            ' Every field is trimmed before storing, so leading or trailing spaces typed into the
            ' form never reach sIDPdata or the list entry.
            sIDPdata(0, n0) = Trim(TextBox10.Text) ' pid or sid of the parent item being defined
            sIDPdata(1, n0) = Trim(TextBox9.Text) ' name of (pid or sid) parent item
            sIDPdata(2, n0) = Trim(TextBox8.Text) 'OWNER of (pid or sid) parent item
            sIDPdata(3, n0) = Trim(TextBox4.Text) ' path to a jpg or other kind of image FILE to display maybe 1st
            sIDPdata(4, n0) = Trim(TextBox6.Text) ' path of 2nd jpg or other image file
            sIDPdata(5, n0) = Trim(TextBox5.Text) ' quantity of (pid or sid) parent item
            sIDPdata(6, n0) = Trim(TextBox7.Text) ' DATE -- Key date for (pid or sid) parent item, 1st appearance, earliest to display
            sIDPdata(7, n0) = Trim(TextBox11.Text) ' part number maybe
            ' Field 8 is stored as the string "1" or "0". ListBox1Hit and both search handlers
            ' treat only "1" as checked, so any other value shows as unchecked.
            If CheckBox1.Checked Then
                sIDPdata(8, n0) = "1" ' CheckBox1.checked for deep storage
            Else
                sIDPdata(8, n0) = "0"
            End If


            ShowPic1()
            ShowPic2()
            ' Only a new item is appended to ListBox1 directly. A change instead writes, then
            ' reloads through ReadData and rebuilds the list through DisplayLines, so an edited id
            ' appears in the list under its new value.
            If bAddFlag Then
                ListBox1.Items.Add(sIDPdata(0, n0))
            End If
            WriteData()
            If bChangeFlag Then
                ReadData()
                DisplayLines()
                ZapDisplayForm()
            End If
' This point is reached both after a save and from the refusal branches above.
' Button5.PerformClick runs Button5_Click, which clears the fields and hides Button8 and Label13.
' Control then leaves the If block and runs the shared reset at EndDelete/SkipAll.
ExitSub:
            Button5.Visible = False
            Button6.Visible = False
            Button7.Visible = False
            GroupBox1.Visible = False
            PictureBox1.Image = Nothing
            PictureBox2.Image = Nothing
            Button12.Visible = False
            Button13.Visible = False
            Button10.Visible = False
            Button5.PerformClick()
            bAddFlag = False
            bChangeFlag = False
            bDelFlag = False
            ZapDisplayForm()

        ElseIf bDelFlag Then
            ListBox1.Visible = True
            ' Delete works from the list selection, not from TextBox10. With nothing selected the
            ' method returns early, skipping the reset at the end, so delete mode stays active for
            ' another try.
            sTemp2 = Trim(ListBox1.Text)
            If sTemp2 = "" Or sTemp2 = Nothing Then
                MsgBox("You must select an item in the list 1st--try again.", MsgBoxStyle.Exclamation, Me.Text & " (509)")
                ListBox1.Visible = True
                Exit Sub
            End If

            ' This comparison trims field 0 as well as the selection, unlike the change path. An
            ' id with no matching slot skips the blanking and goes straight to the reset.
            For nCtr = 0 To 1023
                If sTemp2 = Trim(sIDPdata(0, nCtr)) Then
                    n0 = nCtr
                    GoTo GotSearchNumber
                End If
            Next
            GoTo EndDelete

GotSearchNumber:
            sData = sIDPdata(0, n0)
            ' only use this now that we use ListBox1.Text to do the delete-from indexing.
            ' ref'd on sIDPdata(0,n0) above.

            sIDPdata(0, n0) = ""
            ' Blanking every field of the slot marks it free, which is exactly the test the add
            ' path uses when it picks a slot.
            sIDPdata(1, n0) = ""
            sIDPdata(2, n0) = ""
            sIDPdata(3, n0) = ""
            sIDPdata(4, n0) = ""
            sIDPdata(5, n0) = ""
            sIDPdata(6, n0) = ""
            sIDPdata(7, n0) = ""
            sIDPdata(8, n0) = ""
            GroupBox1.Visible = False
            PictureBox1.Image = Nothing
            PictureBox2.Image = Nothing
            Button12.Visible = False
            Button13.Visible = False
            Button10.Visible = False
            ' The emptied slot is written out. ReadData and DisplayLines then reload the data and
            ' rebuild the list, so the deleted id no longer appears.
            WriteData()
            ReadData()
            DisplayLines()
            ZapDisplayForm()
            bDelFlag = False
            Label13.Text = ""

        Else
            ' This branch is reached when Button6 is clicked with no mode flag set, for example
            ' after Button7 cancelled. Nothing is written.
            MsgBox("Internal error 309", MsgBoxStyle.Critical, Me.Text & " (309)")
            bDelFlag = False
            Label13.Text = ""
        End If

EndDelete:
' Every path except the empty-selection delete exit ends here. All mode flags go false, the delete
' warning and item panel are hidden, the pictures are dropped, and both ResetStartTimer routines
' are called.
SkipAll:
        Label20.Visible = False
        bAddFlag = False
        bChangeFlag = False
        bDelFlag = False
        Label13.Text = ""

        GroupBox1.Visible = False
        PictureBox1.Image = Nothing
        PictureBox2.Image = Nothing
        Button12.Visible = False
        Button13.Visible = False
        Button10.Visible = False

        ResetStartTimer1()
        ResetStartTimer2()

    End Sub

    ''' <summary>
    ''' Blanks the eight text fields and CheckBox1. The picture boxes, mode flags and panel
    ''' visibility are left to the caller.
    ''' </summary>
    Private Sub ZapDisplayForm()

        TextBox4.Text = ""
        TextBox5.Text = ""
        TextBox6.Text = ""
        TextBox7.Text = ""
        TextBox8.Text = ""
        TextBox9.Text = ""
        TextBox10.Text = ""
        TextBox11.Text = ""
        CheckBox1.Checked = False

    End Sub


    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        ' cancel adds, changes, deletes; leave display as is for review 


        bAddFlag = False
        ' Cancel clears the mode flags and hides the panel with Button12, Button13 and Button10.
        ' It leaves the text boxes filled and the list unchanged. Among these handlers only
        ' Button6_Click writes to sIDPdata, so nothing needs undoing.
        bChangeFlag = False
        Label20.Visible = False
        bDelFlag = False
        GroupBox1.Visible = False
        Button12.Visible = False
        Button13.Visible = False
        Button10.Visible = False
        Label13.Text = ""


        ResetStartTimer1()
        ResetStartTimer2()

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click
        ' 'close' button from displayless entry is clicked

        ZapDisplayForm()
        ' Closing also hides Button8, so a search in progress cannot be continued afterwards. The
        ' mode flags are not changed here.
        GroupBox1.Visible = False
        Button12.Visible = False
        Button13.Visible = False
        Button10.Visible = False
        Button8.Visible = False
        Label13.Visible = False

    End Sub

    Private Sub TextBox7_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox7.GotFocus
        ' While a date is being edited, TextBox7 is swapped for DateTimePicker1. The picker takes
        ' the text box's current value, and focus moves to the picker.
        DateTimePicker1.Text = TextBox7.Text
        DateTimePicker1.Visible = True
        TextBox7.Visible = False
        DateTimePicker1.Focus()
    End Sub

    Private Sub DateTimePicker1_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.LostFocus
        ' The picker's text goes back into TextBox7 in the picker's own format. Focus then moves
        ' on to CheckBox1, because returning to TextBox7 would fire its GotFocus again and reopen
        ' the picker.
        TextBox7.Text = DateTimePicker1.Text
        DateTimePicker1.Visible = False
        TextBox7.Visible = True
        CheckBox1.Focus()
    End Sub

    Private Sub ListBox1_DoubleClick1(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBox1.DoubleClick
        ' Double-click loads the selected item into the form. In change or delete mode it also
        ' brings up the commit and cancel buttons.
        ListBox1Hit()
    End Sub

    Private Sub ListBox1Hit()

        Dim i As Integer
        Dim sel As String

        ' The form is filled from the slot whose field 0 equals the list text. The loop runs
        ' through all 1024 slots instead of stopping at a match, so if two slots share an id, the
        ' later slot is what remains shown.
        sel = ListBox1.Text
        ' With no mode active the panel gets the green display-only banner. In change or delete
        ' mode, the yellow banner set by the menu handler is kept.
        If (bAddFlag = False) And (bChangeFlag = False) And (bDelFlag = False) Then
            GroupBox1.Text = " DISPLAY MODE ONLY "
            GroupBox1.BackColor = Color.LightGreen
        End If
        For i = 0 To 1023
            If sIDPdata(0, i) = sel Then
                TextBox10.Text = sIDPdata(0, i)
                TextBox9.Text = sIDPdata(1, i)
                TextBox8.Text = sIDPdata(2, i)
                TextBox4.Text = sIDPdata(3, i)
                TextBox6.Text = sIDPdata(4, i)
                TextBox5.Text = sIDPdata(5, i)
                TextBox7.Text = sIDPdata(6, i)
                TextBox11.Text = sIDPdata(7, i)
                If sIDPdata(8, i) = "1" Then
                    CheckBox1.Checked = True
                Else
                    CheckBox1.Checked = False
                End If

                GroupBox1.Visible = True
                Button12.Visible = True
                Button13.Visible = True
                Button10.Visible = True

                If (TextBox4.Text <> "") And (TextBox4.Text <> Nothing) Then
                    Try
                        ' Any previous image is disposed before loading, so its resources are
                        ' released at once. Backslashes in the stored path are turned into forward
                        ' slashes before Image.FromFile.
                        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose() : PictureBox1.Image = Nothing
                        PictureBox1.Image = Image.FromFile(Replace(TextBox4.Text, "\", "/"))
                    Catch erp As Exception
                        MsgBox("First image is not usable" & vbCrLf & TextBox4.Text & vbCrLf & "Err: " & Err.Number & " " & Err.Description, MsgBoxStyle.Critical, Me.Text & " (742)")
                        ' When an image fails to load, the search panel and list are shown again;
                        ' a failed first picture still lets the second load, a failed second stops
                        ' the scan.
                        bKeepIt = True
                        GroupBox2.Visible = True
                        TextBox1.Visible = True
                        ListBox1.Visible = True
                    End Try
                End If
                If (TextBox6.Text <> "") And (TextBox6.Text <> Nothing) Then
                    Try
                        If PictureBox2.Image IsNot Nothing Then PictureBox2.Image.Dispose() : PictureBox2.Image = Nothing
                        PictureBox2.Image = Image.FromFile(Replace(TextBox6.Text, "\", "/"))
                    Catch erp As Exception
                        MsgBox("2nd image is not usable" & vbCrLf & TextBox6.Text & vbCrLf & "Err: " & Err.Number & " " & Err.Description, MsgBoxStyle.Critical, Me.Text & " (747)")
                        bKeepIt = True
                        GroupBox2.Visible = True
                        TextBox1.Visible = True
                        ListBox1.Visible = True
                        Exit For
                    End Try
                End If
            End If
        Next

        ' Change and delete show Button6 to commit and Button7 to cancel. Display and add show
        ' only Button5, the close button.
        If (bChangeFlag Or bDelFlag) Then
            Button6.Visible = True
            Button7.Visible = True
            Button5.Visible = False
        Else
            Button6.Visible = False
            Button7.Visible = False
            Button5.Visible = True
        End If

        ' In delete mode the warning label is laid over the form each time an item is loaded.
        If bDelFlag Then
            ShowDelWarning()
        End If
        ResetStartTimer1()
        ResetStartTimer2()
        TextBox10.Focus()

    End Sub

    Private Sub ChangeEnabledToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ChangeEnabledToolStripMenuItem.Click
        ' We are in CHANGE mode
        GroupBox1.Text = " CHANGE MODE OPERATION "
        ' Button5.PerformClick clears any item on display before the flags change, so change mode
        ' starts from an empty form until an item is loaded.
        GroupBox1.BackColor = Color.Yellow


        Button5.PerformClick()
        Button8.Visible = False
        ZapDisplayForm()


        ' Button5_Click just above hid Label13, so it is made visible again after its text is set.
        bChangeFlag = True
        bAddFlag = False
        bDelFlag = False
        Label13.Text = "(Change Mode -- Double-click the item you want to change.)"
        Label13.Visible = True
        Button6.Visible = True
        Button7.Visible = True
        Button11.Enabled = True

        ' maybe keep this here to maximize UI factors, to compensate for potentially
        ' confusing behavior of 'change a pic from nothing' with partially displayed
        ' or incorrect add or change state
        If ListBox1.SelectedIndex >= 0 Then
            ' A row already selected in the list is loaded at once, which saves the double-click.
            ' ListBox1Hit sees bChangeFlag already True and shows the commit and cancel buttons.
            ListBox1Hit()
        End If
    End Sub
    Private Sub DelEnabledToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DelEnabledToolStripMenuItem.Click
        ' We are in DELETE MODE
        GroupBox1.Text = " DELETE MODE OPERATION "
        GroupBox1.BackColor = Color.Yellow
        ' This follows the same sequence as change mode and also sets bDoWriteOnExit True. Button7
        ' gets focus at the end, so pressing Enter cancels instead of deleting.
        Button5.PerformClick()
        ZapDisplayForm()
        Label13.Text = "(Delete Mode -- Double-click the item you want to delete.)"
        bDelFlag = True
        bChangeFlag = False
        bAddFlag = False
        Label13.Visible = True
        Button6.Visible = True
        Button7.Visible = True
        bDoWriteOnExit = True
        Button8.Visible = False
        If (ListBox1.Text <> "") And (ListBox1.Text <> Nothing) Then
            ' With an item selected, it is loaded immediately. ListBox1Hit already calls
            ' ShowDelWarning because bDelFlag is set, and the call after it repeats the same
            ' layout.
            ListBox1Hit()
            ShowDelWarning()
        End If
        Button7.Focus()

    End Sub
    Private Sub ShowDelWarning()
        ' Label20 covers the area from 40 pixels below TextBox8 down to CheckBox1, across the
        ' panel's full width. For example, TextBox8.Top 100 and CheckBox1.Top 300 give a label at
        ' 140 with height 160.
        Label20.Top = TextBox8.Top + 40
        Label20.Height = CheckBox1.Top - Label20.Top
        Label20.Left = GroupBox1.Left
        Label20.Width = GroupBox1.Width
        Label20.Visible = True
    End Sub

    ''' <summary>
    ''' The toolbar buttons click the matching menu items, so each action keeps a single handler.
    ''' </summary>
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' from parent form; manipulate my menu
        AddToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ChangeEnabledToolStripMenuItem.PerformClick()
    End Sub

    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        DelEnabledToolStripMenuItem.PerformClick()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        ' Gimme one
        ' okay, what is in the textbox1?
        Dim myInt, n, i, nCh, nSearch As Integer
        ' which sidpdata matches ListBox1.items(0 to 1023)
        Dim sValue As String
        ' The search is case-insensitive because both sides are lowered. InStr returns a 1-based
        ' position, or 0 for no match; an empty search string matches any non-empty field, so it
        ' stops on the first row with a non-empty field.
        sValue = LCase(TextBox1.Text) ' coerce their text to lowercase for string testing

        ' A search always drops any add, change or delete mode and shows its result in display
        ' mode.
        bAddFlag = False
        bChangeFlag = False
        bDelFlag = False
        GroupBox1.Text = " DISPLAY MODE ONLY "
        GroupBox1.BackColor = Color.LightGreen

        ' List rows are scanned in display order. FindIndex maps each row to its slot and also
        ' selects that row, so when nothing matches in a non-empty list, the selection is left on
        ' the last row.
        For myInt = 0 To ListBox1.Items.Count - 1
            ' to listbox index into sidpdata
            n = FindIndex(myInt)
            ' 0 to 8 loop search of sidpdata for entered string in lowercase
            For i = 0 To 8
                ' does this field have the substring in it?? if yes, leave i alone
                nCh = InStr(LCase(sIDPdata(i, n)), sValue)
                ' A field counts as a hit when the lowered search text occurs anywhere in it. For
                ' example, searching "Lamp" tests "lamp" against "desk lamp" and gets position 6.
                If nCh > 0 Then ' YES
                    ' got it
                    nSearch = n ' this starts the ongoing pointer emulation
                    ' Button8 resumes its scan from nNextSearchRow, the list row after this one.
                    nNextSearchRow = myInt + 1
                    TextBox10.Text = sIDPdata(0, n)
                    TextBox9.Text = sIDPdata(1, n)
                    TextBox8.Text = sIDPdata(2, n)
                    TextBox4.Text = sIDPdata(3, n)
                    TextBox6.Text = sIDPdata(4, n)
                    TextBox5.Text = sIDPdata(5, n)
                    TextBox7.Text = sIDPdata(6, n)
                    TextBox11.Text = sIDPdata(7, n)
                    If sIDPdata(8, n) = "1" Then
                        CheckBox1.Checked = True
                    Else
                        CheckBox1.Checked = False
                    End If

                    GroupBox1.Visible = True
                    Button12.Visible = True
                    Button13.Visible = True
                    Button10.Visible = True

                    Button8.Visible = True ' make 'next one' button visible here
                    ' Unlike ListBox1Hit, a picture that fails to load here only shows a message;
                    ' the search panel and list are not changed.
                    If (TextBox4.Text <> "") And (TextBox4.Text <> Nothing) Then
                        Try
                            If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose() : PictureBox1.Image = Nothing
                            PictureBox1.Image = Image.FromFile(Replace(TextBox4.Text, "\", "/"))
                        Catch erp As Exception
                            MsgBox("First image is not usable", MsgBoxStyle.Critical, Me.Text & " (742)")
                        End Try
                    End If
                    If (TextBox6.Text <> "") And (TextBox6.Text <> Nothing) Then
                        Try
                            If PictureBox2.Image IsNot Nothing Then PictureBox2.Image.Dispose() : PictureBox2.Image = Nothing
                            PictureBox2.Image = Image.FromFile(Replace(TextBox6.Text, "\", "/"))
                        Catch erp As Exception
                            MsgBox("2nd image is not usable", MsgBoxStyle.Critical, Me.Text & " (747)")
                        End Try
                    End If
                    ' select this item in the listbox
                    ListBox1.Text = sIDPdata(0, n)
                    ' The hit is selected in the list, both timers are reset, and the method ends,
                    ' leaving Button8 to continue from nNextSearchRow.
                    ResetStartTimer1()
                    ResetStartTimer2()
                    Exit Sub
                End If
            Next
        Next

    End Sub

    Private Sub ExitToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ExitToolStripMenuItem.Click
        ' Exit from the menu and from ToolStripButton5 both click Button3, so the closing logic
        ' lives in one handler.
        Button3.PerformClick()
    End Sub

    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        ' With no file chosen yet, the name defaults to sMainUserID followed by sDataFileExt
        ' before writing. Open and Save apply the same default.
        If (sReadFileNameExt = "") Or (sReadFileNameExt = Nothing) Then
            sReadFileNameExt = sMainUserID & sDataFileExt
        End If
        WriteData()
    End Sub

    Private Sub OpenDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenDataToolStripMenuItem.Click
        If (sReadFileNameExt = "") Or (sReadFileNameExt = Nothing) Then
            sReadFileNameExt = sMainUserID & sDataFileExt
        End If
        ReadData()
    End Sub

    Private Sub ToolStripButton5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton5.Click
        Button3.PerformClick()
    End Sub

    Private Sub SaveDataToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveDataToolStripMenuItem.Click
        If (sReadFileNameExt = "") Or (sReadFileNameExt = Nothing) Then
            sReadFileNameExt = sMainUserID & sDataFileExt
        End If
        WriteData()
    End Sub

    Private Sub SaveDataAsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveDataAsToolStripMenuItem.Click
        ' save as button on menu is clicked
        ' pop up select browser 
        Dim myselectbrowse As New SelectBrowser
        ' SelectBrowser is shown modally. On Cancelled nothing changes; otherwise its TextBox1
        ' becomes the file name for this save and for later saves and reads.
        myselectbrowse.Icon = Me.Icon
        myselectbrowse.Text = "Save .cfg as file"
        myselectbrowse.Label3.Text = "Enter file path to use"
        myselectbrowse.SetReason = 1
        myselectbrowse.ShowDialog()
        If myselectbrowse.Cancelled Then
            GoTo Cancelled
        End If
        sReadFileNameExt = myselectbrowse.TextBox1.Text
        myselectbrowse = Nothing
        WriteData()
Cancelled:
    End Sub

    Private Sub SharePathoptionalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SharePathoptionalToolStripMenuItem.Click
        Dim myselectbrowse As New SelectBrowser
        myselectbrowse.Icon = Me.Icon
        myselectbrowse.Text = ".cfg as Share filepath"
        myselectbrowse.Label3.Text = "Enter share file path to use"
        myselectbrowse.TextBox1.Text = sSharePath
        myselectbrowse.SetReason = 1
        ' bKeepIt is held True while the share path is chosen and applied, and set back to False
        ' once the list is rebuilt.
        bKeepIt = True
        myselectbrowse.ShowDialog()
        If myselectbrowse.Cancelled Then
            GoTo Cancelled
        End If
        sSharePath = myselectbrowse.TextBox1.Text
        ' A non-empty path enables the copy-pictures-to-share and configuration items and ticks
        ' this item. An empty path unticks it and disables both.
        If (sSharePath <> "") And (sSharePath <> Nothing) Then
            CopyPicturesToSharePathToolStripMenuItem.Enabled = True
            SharePathoptionalToolStripMenuItem.Checked = True
            ConfigurationTouseToolStripMenuItem.Enabled = True
        Else
            CopyPicturesToSharePathToolStripMenuItem.Enabled = False
            SharePathoptionalToolStripMenuItem.Checked = False
            ConfigurationTouseToolStripMenuItem.Enabled = False
        End If
        ' The settings are written before sThisNetworkPath is set and before the configuration
        ' item is clicked, so that handler runs with the new path already saved.
        WriteData()
        sThisNetworkPath = myselectbrowse.TextBox1.Text
        myselectbrowse = Nothing
        ConfigurationTouseToolStripMenuItem.PerformClick()
        ' Afterwards the list view is restored and all mode flags are reset, as after a fresh
        ' load.
        Label9.Visible = True
        MenuStrip1.Enabled = True
        ToolStrip1.Enabled = True
        DisplayLines()
        GroupBox2.Visible = True
        ListBox1.Visible = True
        TextBox1.Visible = True
        Button2.Visible = True
        ResetStartTimer2()
        bAddFlag = False
        bChangeFlag = False
        bDelFlag = False
        Label13.Text = ""
        ' An empty list goes straight into add mode, after the modes above are reset.
        If ListBox1.Items.Count = 0 Then
            AddToolStripMenuItem.PerformClick()
        End If
        bKeepIt = False

Cancelled:
    End Sub

    Private Sub BackupPathOptionalToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BackupPathOptionalToolStripMenuItem.Click
        Dim myselectbrowse As New SelectBrowser
        myselectbrowse.Icon = Me.Icon
        myselectbrowse.Text = ".cfg backup filepath"
        myselectbrowse.Label3.Text = "Enter backup file path to use"
        myselectbrowse.TextBox1.Text = sBUPath
        myselectbrowse.SetReason = 1
        myselectbrowse.ShowDialog()
        If myselectbrowse.Cancelled Then
            GoTo Cancelled
        End If
        sBUPath = myselectbrowse.TextBox1.Text
        myselectbrowse = Nothing
        ' Unlike the share path, this item stays enabled either way. Only the copy-to-backup item
        ' and the tick depend on whether a path was entered.
        If (sBUPath <> "") And (sBUPath <> Nothing) Then
            CopyPicturesToBackupPaToolStripMenuItem.Enabled = True
            BackupPathoptionalToolStripMenuItem.Checked = True
            BackupPathoptionalToolStripMenuItem.Enabled = True
        Else
            CopyPicturesToBackupPaToolStripMenuItem.Enabled = False
            BackupPathoptionalToolStripMenuItem.Checked = False
            BackupPathoptionalToolStripMenuItem.Enabled = True
        End If
        ' The rest mirrors the share-path handler, including switching to add mode when the list
        ' is empty.
        WriteData()
        Label9.Visible = True
        MenuStrip1.Enabled = True
        ToolStrip1.Enabled = True
        DisplayLines()
        GroupBox2.Visible = True
        ListBox1.Visible = True
        TextBox1.Visible = True
        Button2.Visible = True
        ResetStartTimer2()
        bAddFlag = False
        bChangeFlag = False
        bDelFlag = False
        Label13.Text = ""
        If ListBox1.Items.Count = 0 Then
            AddToolStripMenuItem.PerformClick()
        End If

Cancelled:
    End Sub

    '********************* These set-only props are used to recall the window form's previous position ***********
    Public WriteOnly Property FormTop() As Integer
        Set(ByVal Value As Integer)
            ' Each setter stores the value in its field and moves or resizes the form at once, so
            ' a caller can restore a saved placement one property at a time.
            nFormTop = Value
            Me.Top = nFormTop
        End Set
    End Property

    Public WriteOnly Property FormLeft() As Integer
        Set(ByVal Value As Integer)
            nFormLeft = Value
            Me.Left = nFormLeft
        End Set

    End Property

    Public WriteOnly Property formwidth() As Integer
        Set(ByVal Value As Integer)
            nFormWidth = Value
            Me.Width = nFormWidth
        End Set
    End Property

    Public WriteOnly Property formheight() As Integer
        Set(ByVal Value As Integer)
            nFormHeight = Value
            Me.Height = nFormHeight
        End Set
    End Property


    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        ' Find Another
        Dim myInt, n, nInt, i, nCh As Integer

        Dim sValue As String
        ' The search continues with the current TextBox1 text. If the text was changed after
        ' Button2, the new text is used from the saved row onward.
        sValue = LCase(TextBox1.Text) ' coerce their text to lowercase for string testing
        nInt = 0

        ' nNextSearchRow past the last row means an earlier scan already reached the end.
        If nNextSearchRow > ListBox1.Items.Count - 1 Then
            ' we already tried, failed
            GoTo GotNoNext
        End If
        ' nNextSearchRow is both the start row and, on a hit, advanced past the found row at GotNext. For
        ' example, a hit on list row 3 makes the next click start at row 4.
        For myInt = nNextSearchRow To ListBox1.Items.Count - 1
            ' to listbox index into sidpdata
            n = FindIndex(myInt)
            ' When the loop ends without a hit, this leaves nNextSearchRow on the last list row.
            nNextSearchRow = myInt
            For i = 0 To 8
                nCh = InStr(LCase(sIDPdata(i, n)), sValue)
                If nCh > 0 Then
                    ' got it
                    nInt = n
                    TextBox10.Text = sIDPdata(0, n)
                    TextBox9.Text = sIDPdata(1, n)
                    TextBox8.Text = sIDPdata(2, n)
                    TextBox4.Text = sIDPdata(3, n)
                    TextBox6.Text = sIDPdata(4, n)
                    TextBox5.Text = sIDPdata(5, n)
                    TextBox7.Text = sIDPdata(6, n)
                    TextBox11.Text = sIDPdata(7, n)
                    If sIDPdata(8, n) = "1" Then
                        CheckBox1.Checked = True
                    Else
                        CheckBox1.Checked = False
                    End If

                    GroupBox1.Visible = True
                    Button12.Visible = True
                    Button13.Visible = True
                    Button10.Visible = True
                    Button8.Visible = True

                    If (TextBox4.Text <> "") And (TextBox4.Text <> Nothing) Then
                        Try
                            If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose() : PictureBox1.Image = Nothing
                            PictureBox1.Image = Image.FromFile(Replace(TextBox4.Text, "\", "/"))
                        Catch erp As Exception
                            MsgBox("First image is not usable", MsgBoxStyle.Critical, Me.Text & " (742)")
                        End Try
                    End If
                    If (TextBox6.Text <> "") And (TextBox6.Text <> Nothing) Then
                        Try
                            If PictureBox2.Image IsNot Nothing Then PictureBox2.Image.Dispose() : PictureBox2.Image = Nothing
                            PictureBox2.Image = Image.FromFile(Replace(TextBox6.Text, "\", "/"))
                        Catch erp As Exception
                            MsgBox("2nd image is not usable", MsgBoxStyle.Critical, Me.Text & " (747)")
                        End Try
                    End If
                    ListBox1.Text = sIDPdata(0, n) ' select this item in the listbox 'cause
                    ResetStartTimer1() ' doesn't do it by itself
                    ResetStartTimer2()
                    GoTo GotNext
                End If
            Next
        Next
        ' get here: no more records found
GotNoNext:
        ' need to tell em we ran out
        ListBox1.SelectedIndex = nInt
        ' nInt is still 0 when nothing was found, so the first list row is selected. The search
        ' text is shown in red on white in Label13, and Button8 is hidden.
        Label13.Text = "No more records found for " & TextBox1.Text
        Label13.ForeColor = Color.Red
        Label13.BackColor = Color.White
        Label13.Visible = True
        Button8.Visible = False
        ListBox1.Visible = True
        Exit Sub

GotNext:
        nNextSearchRow = nNextSearchRow + 1
    End Sub
    ''' <summary>
    ''' Maps a list row to the first slot whose field 0 equals that row's text, or returns -1 when
    ''' no slot matches. Selecting the row is a side effect that callers rely on to leave the
    ''' selection on the last row examined.
    ''' </summary>
    Private Function FindIndex(ByVal nLBI As Integer) As Integer
        Dim j As Integer
        Dim sSearchThis As String

        ListBox1.SelectedIndex = nLBI
        sSearchThis = ListBox1.Text
        For j = 0 To 1023
            If sIDPdata(0, j) = sSearchThis Then
                Return j
            End If
        Next
        Return -1
    End Function

    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        ' Either state hides the item panel, Button12, Button13 and TextBox10. DisplayLines then
        ' rebuilds the list with bWalletItemsOnly as set here.
        If CheckBox2.Checked Then
            bWalletItemsOnly = True
            GroupBox1.Visible = False
            Button12.Visible = False
            Button13.Visible = False
            TextBox10.Visible = False
        Else
            bWalletItemsOnly = False
            GroupBox1.Visible = False
            Button12.Visible = False
            Button13.Visible = False
            TextBox10.Visible = False

        End If
        DisplayLines()
    End Sub

    Private Sub MaxItemDisplayTimeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaxItemDisplayTimeToolStripMenuItem.Click
        ' on short screen apps (PersInv items or pictures) this ititem is a resource safeguard
        ' to keep objects from hanging on too long -- light them for th amount of time specified here.

        TextBox12.Text = nPartialDelay.ToString
        ' Label16, TextBox12 and Button9 form one small editor laid out on TextBox5's row. The box
        ' sits 5 pixels right of the label, and the button sits 1 pixel right of the box.
        Label16.Top = TextBox5.Top
        Label16.Left = GroupBox1.Left
        Label16.Text = "Max item display time"
        TextBox12.Left = Label16.Left + Label16.Width + 5
        TextBox12.Top = Label16.Top
        Button9.Left = TextBox12.Left + TextBox12.Width + 1
        Button9.Top = TextBox12.Top
        Button9.BackColor = Color.LightGreen
        Label16.Visible = True
        TextBox12.Visible = True
        Button9.Visible = True
        ' False marks the shared editor as holding the item time (nPartialDelay); the page-time
        ' menu sets it True for nWholeDelay.
        bMultiPurposeFlag = False

    End Sub

    Private Sub MaxPageDisplayTimeToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MaxPageDisplayTimeToolStripMenuItem.Click
        ' on short screen apps (PersInv items or pictures) this ititem is a resource safeguard
        ' to keep objects from hanging on too long -- the maximum # of seconds to display our object(s) before
        ' timing out and re-displaying the PersInv page.

        TextBox12.Text = nWholeDelay.ToString
        ' This uses the same editor layout as the item-time menu but is loaded with nWholeDelay.
        Label16.Top = TextBox5.Top
        Label16.Left = GroupBox1.Left
        Label16.Text = "Max page display time"
        TextBox12.Left = Label16.Left + Label16.Width + 5
        TextBox12.Top = Label16.Top
        Button9.Left = TextBox12.Left + TextBox12.Width + 1
        Button9.Top = TextBox12.Top
        Button9.BackColor = Color.LightGreen
        Label16.Visible = True
        TextBox12.Visible = True
        Button9.Visible = True
        bMultiPurposeFlag = True
    End Sub

End Class
End Namespace
