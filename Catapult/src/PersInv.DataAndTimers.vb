Namespace Catapult
Partial Public Class PersInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The three mode flags are set together so that only one of add, change and delete is on at a
    ''' time. bDoWriteOnExit makes Button3 save the data before the form closes.
    ''' </summary>
    Private bAddFlag, bChangeFlag, bDelFlag, bDoWriteOnExit, bWalletItemsOnly As Boolean
    Private nCounter, nNextSearchRow As Integer
    Private nFormTop, nFormLeft, nFormWidth, nFormHeight As Integer
    Private sDataFileExt, sMainUserID, sReadFileNameExt, sThisNetworkPath As String

    Private Sub PersInv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The array is sized here as well as in ReadDataFile. ReadDataFile returns without
        ' resizing when it finds no data file or a bad header, and DisplayLines still scans all
        ' 1024 slots.
        ReDim sIDPdata(8, 1023) ' 1024 items of nine fields
        sDataFileExt = ".cfg"
        sMainUserID = System.Environment.UserName
        ' The data file is named after the logged-in user, e.g. user "user" reads "user.cfg".
        ' DataFile then places that bare name in the startup folder.
        sReadFileNameExt = sMainUserID & sDataFileExt
        ' These defaults are set before ReadData, so <Item> and <Page> values in the data file
        ' replace them.
        nPartialDelay = 60 ' seconds, until the data file says otherwise
        nWholeDelay = 300
        ' CreateDirectory does nothing if the folder already exists. ShowPic1 and ShowPic2 copy
        ' pictures into this folder.
        System.IO.Directory.CreateDirectory(Application.StartupPath & "/InsPics")
        ReadData()
        ' Only the page timer starts at load. The item timer starts when an item is selected from
        ' the list.
        ResetStartTimer2()
    End Sub

    Private Sub AddToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles AddToolStripMenuItem.Click
        ' We are in ADD MODE
        GroupBox1.Text = " ADD MODE OPERATION "
        GroupBox1.BackColor = Color.Yellow
        ZapDisplayForm()
        PictureBox1.Image = Nothing
        PictureBox2.Image = Nothing
        ' Add mode is the only mode left on, so the other two flags are cleared here.
        bAddFlag = True
        bChangeFlag = False
        bDelFlag = False
        Label13.Text = "(Add Mode -- Fill in the item, then click Save.)"
        Label13.Visible = True
        GroupBox1.Visible = True
        TextBox10.Visible = True
        Button6.Visible = True
        Button7.Visible = True
        Button12.Visible = True
        Button13.Visible = True
        Button11.Enabled = True
        Timer1.Stop() ' no timeout while an item is typed in
        Timer2.Stop()
        TextBox10.Focus()
    End Sub

    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click
        ' close; a delete session writes the data on the way out
        If bDoWriteOnExit Then WriteData()
        Me.Close()
    End Sub

    Private Sub ResetStartTimer1()
        ' item display timeout, nPartialDelay seconds (0: none)
        Timer1.Stop()
        If nPartialDelay < 1 Then Exit Sub
        ' Timer intervals are in milliseconds, e.g. 60 seconds gives 60000.
        Timer1.Interval = nPartialDelay * 1000
        Timer1.Start()
    End Sub

    Private Sub ResetStartTimer2()
        ' page display timeout, nWholeDelay seconds (0: none)
        Timer2.Stop()
        If nWholeDelay < 1 Then Exit Sub
        Timer2.Interval = nWholeDelay * 1000
        Timer2.Start()
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' the shown item goes back to the list
        If bKeepIt Then Exit Sub
        Timer1.Stop()
        GroupBox1.Visible = False
        PictureBox1.Image = Nothing
        PictureBox2.Image = Nothing
        Button12.Visible = False
        Button13.Visible = False
        Button10.Visible = False
        ListBox1.Visible = True
    End Sub

    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        ' the whole page goes back to the list: the modes end as on Cancel, open panels close
        If bKeepIt Then Exit Sub
        ' Timer1_Tick is called directly, so GroupBox1 and the pictures are hidden and the list
        ' comes back at the same moment. Timer2 stays stopped until ResetStartTimer2 runs again.
        Button7_Click(sender, e)
        Timer1_Tick(sender, e)
        Timer2.Stop()
        GroupBox3.Visible = False
        Label16.Visible = False
        TextBox12.Visible = False
        Button9.Visible = False
        GroupBox2.Visible = True
        TextBox1.Visible = True
    End Sub

    Private Sub DisplayLines()
        ' list the item keys; wallet items only: those not in deep storage
        ListBox1.Items.Clear()
        For n As Integer = 0 To 1023
            ' Slots with an empty key are gaps and are skipped, so the list can have fewer than
            ' 1024 entries. Both sides of And are evaluated.
            If sIDPdata(0, n) <> "" And Not (bWalletItemsOnly And sIDPdata(8, n) = "1") Then ListBox1.Items.Add(sIDPdata(0, n))
        Next
    End Sub

    Private Function DataFile() As String
        ' a bare name lives in the startup folder
        If InStr(sReadFileNameExt, "\") = 0 And InStr(sReadFileNameExt, "/") = 0 Then Return Application.StartupPath & "\" & sReadFileNameExt
        Return sReadFileNameExt
    End Function

    Private Sub WriteData()
        WriteDataFile(DataFile())
        ' sSharePath and sBUPath name files, not folders. Each target is written on its own, so a
        ' failure on one shows its message and the next is still tried.
        If bUseSharedCfg And sSharePath <> "" Then WriteDataFile(sSharePath)
        If sBUPath <> "" Then WriteDataFile(sBUPath)
    End Sub

    Private Sub WriteDataFile(ByVal sFile As String)
        Dim n, i As Integer
        Try
            ' File number 1 is also used by ReadDataFile and Button10, so it is closed first in
            ' case it is still open. Output mode replaces the whole file.
            FileClose(1)
            FileOpen(1, sFile, OpenMode.Output, OpenAccess.Write)
            Print(1, "<PersInv>" & vbCrLf)
            Print(1, "<Share>" & sSharePath & "</Share>" & vbCrLf)
            Print(1, "<Backup>" & sBUPath & "</Backup>" & vbCrLf)
            Print(1, "<Item>" & nPartialDelay & "</Item>" & vbCrLf)
            Print(1, "<Page>" & nWholeDelay & "</Page>" & vbCrLf)
            Print(1, "<Shared>" & bUseSharedCfg.ToString & "</Shared>" & vbCrLf)
            Print(1, "<CopyHere>" & CopyPicturehereToolStripMenuItem.Checked.ToString & "</CopyHere>" & vbCrLf)
            Print(1, "<CopyShare>" & CopyPicturesToSharePathToolStripMenuItem.Checked.ToString & "</CopyShare>" & vbCrLf)
            Print(1, "<CopyBackup>" & CopyPicturesToBackupPaToolStripMenuItem.Checked.ToString & "</CopyBackup>" & vbCrLf)
            ' nine lines <0>..<8> a filled slot; <0> starts the next item on reading
            For n = 0 To 1023
                ' Empty slots are not written. On reading, items are packed in order, e.g. filled
                ' slots 0 and 5 come back as slots 0 and 1.
                If sIDPdata(0, n) <> "" Then
                    For i = 0 To 8
                        Print(1, "<" & i & ">" & sIDPdata(i, n) & "</" & i & ">" & vbCrLf)
                    Next
                End If
            Next
            Print(1, "</PersInv>" & vbCrLf)
            FileClose(1)
        Catch ex As Exception
            FileClose(1)
            MsgBox("Unable to save data: " & vbCrLf & sFile & vbCrLf & Err.Description, MsgBoxStyle.Critical, Me.Text & " (Err 303)")
        End Try
    End Sub

    Private Sub ReadData()
        ReadDataFile(DataFile())
        ' The shared file is read second. Its items fully replace the local items because
        ' ReadDataFile clears the array, and any settings tags it holds overwrite the local ones.
        If bUseSharedCfg And sSharePath <> "" Then ReadDataFile(sSharePath)
        DisplayLines()
    End Sub

    Private Sub ReadDataFile(ByVal sFile As String)
        Dim sLine, sTag, sVal As String
        Dim nT As Integer
        ' n starts at -1 so that the first <0> line goes to slot 0. A field tag before any <0>, a
        ' 1025th item, or a value that CInt or CBool cannot convert raises an error. The Catch
        ' then ends reading silently and keeps what was read so far.
        Dim n As Integer = -1
        FileClose(1)
        Try
            FileOpen(1, sFile, OpenMode.Input, OpenAccess.Read)
            sLine = LineInput(1) : If Not sLine = "<PersInv>" Then MsgBox(sFile & " is not a PersInv data file--try again.", MsgBoxStyle.Critical, Me.Text & " (6019)") : FileClose(1) : Exit Sub
            ' The array is cleared only after the header passes. A file that is not a data file
            ' leaves the current items untouched.
            ReDim sIDPdata(8, 1023)
            Do Until EOF(1)
                sLine = LineInput(1)
                nT = InStr(sLine, ">")
                ' nT > 2 requires a tag of at least one character, and the length test leaves room
                ' for the closing tag. For example, "<Item>60</Item>" has nT 6 and length 15,
                ' which gives tag "Item" and value "60". Because the value length is taken from
                ' the whole line, a value may contain ">".
                If nT > 2 And Len(sLine) > 2 * nT Then
                    sTag = Mid(sLine, 2, nT - 2)
                    sVal = Mid(sLine, nT + 1, Len(sLine) - 2 * nT - 1)
                    Select Case sTag
                        Case "Share" : sSharePath = sVal
                        Case "Backup" : sBUPath = sVal
                        Case "Item" : nPartialDelay = CInt(sVal)
                        Case "Page" : nWholeDelay = CInt(sVal)
                        Case "Shared" : bUseSharedCfg = CBool(sVal)
                        Case "CopyHere" : CopyPicturehereToolStripMenuItem.Checked = CBool(sVal)
                        Case "CopyShare" : CopyPicturesToSharePathToolStripMenuItem.Checked = CBool(sVal)
                        Case "CopyBackup" : CopyPicturesToBackupPaToolStripMenuItem.Checked = CBool(sVal)
                        Case "0" : n += 1 : sIDPdata(0, n) = sVal
                        Case "1", "2", "3", "4", "5", "6", "7", "8" : sIDPdata(CInt(sTag), n) = sVal
                    End Select
                End If
            Loop
        Catch
            ' no data file yet: start empty
        End Try
        FileClose(1)
        ' The menu states follow the paths even when no data file was read.
        CopyPicturesToSharePathToolStripMenuItem.Enabled = sSharePath <> ""
        SharePathoptionalToolStripMenuItem.Checked = sSharePath <> ""
        ConfigurationTouseToolStripMenuItem.Enabled = sSharePath <> ""
        CopyPicturesToBackupPaToolStripMenuItem.Enabled = sBUPath <> ""
        BackupPathoptionalToolStripMenuItem.Checked = sBUPath <> ""
    End Sub

End Class
End Namespace
