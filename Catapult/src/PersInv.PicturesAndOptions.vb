' Handles the picture and option parts of the PersInv form: choosing and showing two images for
' each listed item, enlarging them on click, and setting delays, the configuration choice and copy
' options. Selecting a list item finds its row in sIDPdata and loads that row's two image paths
' into PictureBox1 and PictureBox2. The two browse buttons fill TextBox4 or TextBox6 and then call
' ShowPic1 or ShowPic2. Those two methods check the extension, load the image and, depending on
' the three Copy menu items, place copies under InsPics next to the program, in the backup path
' and in the share path. Option handlers change a field or check mark and then call WriteData.
Namespace Catapult
Partial Public Class PersInv
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Delay read from TextBox12 when bMultiPurposeFlag is True. After Button9 it is never below
    ''' nPartialDelay.
    ''' </summary>
    Private nWholeDelay As Integer
    ''' <summary>
    ''' Delay read from TextBox12 when bMultiPurposeFlag is False.
    ''' </summary>
    Private nPartialDelay As Integer
    ''' <summary>
    ''' Item table read as sIDPdata(column, row) for rows 0 to 1023. Column 0 holds the name shown
    ''' in ListBox1, columns 3 and 4 hold the first and second image paths, and column 8 is "1" when
    ''' CheckBox1 is to be checked. The second dimension must reach index 1023 or the scan fails.
    ''' </summary>
    Private sIDPdata(,) As String
    ''' <summary>
    ''' Only the folder part is used. GetFolderPath strips the file name, and "InsPics\" plus the
    ''' picture's file name is appended for the share copy.
    ''' </summary>
    Private sSharePath As String
    ''' <summary>
    ''' Only the folder part is used, as with sSharePath, for the backup copy.
    ''' </summary>
    Private sBUPath As String
    Private bMultiPurposeFlag As Boolean
    ''' <summary>
    ''' True selects the shared configuration. RadioButton2 shows and sets it; RadioButton1 clears
    ''' it.
    ''' </summary>
    Private bUseSharedCfg As Boolean
    ''' <summary>
    ''' Set True while a browse dialog is open and after a list item's image fails to load. The
    ''' browse buttons set it False again once the picture is shown.
    ''' </summary>
    Private bKeepIt As Boolean

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox7 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox6 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents TextBox11 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox12 As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Button9 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents CopyPicturehereToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyPicturesToSharePathToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CopyPicturesToBackupPaToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        ' The flag chooses which delay the shared text box sets. Val reads text that is not a
        ' number, or nothing, as 0: no timeout.
        If bMultiPurposeFlag = True Then
            nWholeDelay = CInt(Val(TextBox12.Text))
        Else
            nPartialDelay = CInt(Val(TextBox12.Text))
        End If
        ' Keeps the whole delay at least as large as the partial one. For example, whole 10 and
        ' partial 30 gives whole 30, while whole 30 and partial 10 is left alone.
        If Val(nPartialDelay) > Val(nWholeDelay) Then nWholeDelay = nPartialDelay
        ' The prompt label, box and button are hidden again before the values are written.
        Label16.Visible = False
        TextBox12.Visible = False
        Button9.Visible = False
        WriteData()
    End Sub

    Private Sub ConfigurationTouseToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ConfigurationTouseToolStripMenuItem.Click
        ' Shows the configuration choice in GroupBox1's place, with the radio buttons set from
        ' bUseSharedCfg.
        GroupBox3.Left = GroupBox1.Left
        GroupBox3.Top = GroupBox1.Top
        GroupBox3.Visible = True
        If bUseSharedCfg = True Then
            RadioButton1.Checked = False
            RadioButton2.Checked = True
        Else
            RadioButton1.Checked = True
            RadioButton2.Checked = False
        End If
    End Sub

    Private Sub RadioButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.Click
        ' Keeps the pair exclusive by hand. The field changes only when this button ends up
        ' checked; then the choice is written and the panel closed.
        If RadioButton1.Checked = True Then RadioButton2.Checked = False Else RadioButton2.Checked = True
        If RadioButton1.Checked = True Then bUseSharedCfg = False
        WriteData()
        GroupBox3.Visible = False
    End Sub

    Private Sub RadioButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.Click
        ' Mirror of RadioButton1_Click. The field is set True only when this button ends up
        ' checked.
        If RadioButton2.Checked = True Then RadioButton1.Checked = False Else RadioButton1.Checked = True
        If RadioButton2.Checked = True Then bUseSharedCfg = True

        WriteData()
        GroupBox3.Visible = False
    End Sub

    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click
        Dim sBat As String = ""
        Try
            ' Any old batch file is removed first. The error raised when none exists is ignored.
            Kill("c:\catapult.bat")
        Catch
        End Try
        Try
            FileOpen(1, "c:\catapult.bat", OpenMode.Output, OpenAccess.Write)
        Catch
            MsgBox("Unable to write c:\catapult.bat file for this URL:" & vbCrLf & TextBox11.Text & vbCrLf & Err.Description, MsgBoxStyle.Critical, Me.Text & " (1767)")
            Exit Sub
        End Try
        ' Double quotes are dropped so the URL cannot close the quoted argument early. Each % is
        ' doubled because a batch file would otherwise read %...% as a variable; for example,
        ' a%20b becomes a%%20b.
        Dim sUrl As String = Replace(Replace(TextBox11.Text, Chr(34), ""), "%", "%%")
        ' Exit ends the console of this batch file only; other command windows stay open.
        sBat = "Start " & Chr(34) & "c:\program files\internet explorer\iexplore.exe" & Chr(34) & " " & Chr(34) & sUrl & Chr(34) & vbCrLf & _
        "Exit"
        Print(1, sBat)
        FileClose(1)
        ' The batch file runs minimized, and its Start line hands the URL to Internet Explorer.
        Shell("c:\catapult.bat", AppWinStyle.MinimizedFocus)
    End Sub

    Private Sub UsageInstructionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UsageInstructionsToolStripMenuItem.Click
        ' Opens the help page stored under Docset in the program's folder.
        Shell(Chr(34) & "c:\program files\internet explorer\iexplore.exe " & Chr(34) & Application.StartupPath & "\Docset\PersonalInventory.html", AppWinStyle.MaximizedFocus)
    End Sub

    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        TextBox7.Text = ""
    End Sub

    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        ' bKeepIt stays True while the dialog is open. A current path, if there is one, opens the
        ' dialog at that file.
        bKeepIt = True
        If TextBox6.Text <> "" And TextBox6.Text <> Nothing Then
            OpenFileDialog1.FileName = TextBox6.Text
        End If
        OpenFileDialog1.Title = "Image file path"
        OpenFileDialog1.ReadOnlyChecked = True
        OpenFileDialog1.CheckFileExists = True
        Try
            OpenFileDialog1.ShowDialog()
            ' The text box takes whatever FileName holds once the dialog closes.
            TextBox6.Text = OpenFileDialog1.FileName
        Catch
            Exit Sub
        End Try
        ' Runs before ShowPic2, so the timer is reset even if the picture is then refused.
        ResetStartTimer2()
        ShowPic2()
        bKeepIt = False
    End Sub

    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        ' Same steps as Button12_Click, but for TextBox4 and the first picture through ShowPic1.
        bKeepIt = True
        If TextBox4.Text <> "" And TextBox4.Text <> Nothing Then
            OpenFileDialog1.FileName = TextBox4.Text
        End If
        OpenFileDialog1.Title = "Image file path"
        OpenFileDialog1.ReadOnlyChecked = True
        OpenFileDialog1.CheckFileExists = True
        Try
            OpenFileDialog1.ShowDialog()
            TextBox4.Text = OpenFileDialog1.FileName
        Catch
            Exit Sub
        End Try
        ResetStartTimer2()
        ShowPic1()
        bKeepIt = False
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        Dim Item As String = ListBox1.Text
        ' The item already shown stays shown: Mono raises this event again after a double-click.
        If Item <> TextBox10.Text Then GroupBox1.Visible = False
        ' Both pictures are released and cleared first, so a failed or empty path leaves that picture
        ' blank and the files shown before are let go.
        If PictureBox1.Image IsNot Nothing Then PictureBox1.Image.Dispose()
        If PictureBox2.Image IsNot Nothing Then PictureBox2.Image.Dispose()
        PictureBox1.Image = Nothing
        PictureBox2.Image = Nothing
        ' Every row is checked, so with a duplicate name the last matching row sets the check box,
        ' and each match's images are loaded in turn.
        For n As Integer = 0 To 1023
            If sIDPdata(0, n) = Item Then
                Dim s As String = sIDPdata(3, n)
                Dim s2 As String = sIDPdata(4, n)
                If sIDPdata(8, n) = "1" Then CheckBox1.Checked = True Else CheckBox1.Checked = False
                If s <> "" And s <> Nothing Then
                    Try
                        ' Backslashes become "/" so the path also resolves under Mono. Windows
                        ' accepts either separator.
                        PictureBox1.Image = Image.FromFile(Replace(s, "\", "/"))
                    Catch ex As Exception
                        ' A failed first image brings back GroupBox2 and the list and sets
                        ' bKeepIt, but the scan still goes on to the second image.
                        MsgBox("First image is not usable" & vbCrLf & s & vbCrLf & "Err: " & Err.Number & " " & Err.Description, MsgBoxStyle.Critical, Me.Text & " (742)")
                        bKeepIt = True
                        GroupBox2.Visible = True
                        TextBox1.Visible = True
                        ListBox1.Visible = True
                    End Try
                End If
                If s2 <> "" And s2 <> Nothing Then
                    Try
                        PictureBox2.Image = Image.FromFile(Replace(s2, "\", "/"))
                    Catch ex As Exception
                        MsgBox("2nd image is not usable" & vbCrLf & s2 & vbCrLf & "Err: " & Err.Number & " " & Err.Description, MsgBoxStyle.Critical, Me.Text & " (1517)")
                        bKeepIt = True
                        GroupBox2.Visible = True
                        GroupBox2.Visible = True
                        TextBox1.Visible = True
                        ListBox1.Visible = True
                        ' A failed second image stops the scan at this row.
                        Exit For
                    End Try
                End If
            End If
        Next
        ' Both timers are reset after every selection, whether or not a row matched.
        ResetStartTimer1()
        ResetStartTimer2()
    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click
        ' Toggles between a thumbnail beside GroupBox1 and an enlarged view. The thumbnail's Left
        ' is GroupBox1.Left + GroupBox1.Width + 5, which is past GroupBox1.Left, so a click on it
        ' enlarges. The enlarged Left is GroupBox2.Left, which sends the next click to the Else
        ' branch when GroupBox2 lies left of GroupBox1.
        If PictureBox1.Left > GroupBox1.Left Then
            PictureBox1.Left = GroupBox2.Left
            ' The width spans from GroupBox2's left edge to GroupBox1's right edge. For example,
            ' GroupBox2 at 10 and 200 wide with GroupBox1 at 220 and 400 wide gives 400 + 10 + 200
            ' = 610, ending at 620.
            PictureBox1.Width = GroupBox1.Width + (GroupBox1.Left - GroupBox2.Left - GroupBox2.Width) + GroupBox2.Width
            PictureBox1.Top = GroupBox1.Top
            PictureBox1.Height = GroupBox1.Height
        Else
            PictureBox1.Left = GroupBox1.Left + GroupBox1.Width + 5
            ' The thumbnail size is fixed at 181 by 185. The first picture sits at top 175 and the
            ' second at 495.
            PictureBox1.Width = 181
            PictureBox1.Height = 185
            PictureBox1.Top = 175
        End If
    End Sub

    Private Sub Picturebox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Picturebox2.Click
        ' Same toggle as PictureBox1_Click, for the second picture, whose thumbnail sits lower.
        If PictureBox2.Left > GroupBox1.Left Then
            PictureBox2.Left = GroupBox2.Left
            PictureBox2.Width = GroupBox1.Width + (GroupBox1.Left - GroupBox2.Left - GroupBox2.Width) + GroupBox2.Width
            PictureBox2.Top = GroupBox1.Top
            PictureBox2.Height = GroupBox1.Height
        Else
            PictureBox2.Left = GroupBox1.Left + GroupBox1.Width + 5
            PictureBox2.Width = 181
            PictureBox2.Height = 185
            PictureBox2.Top = 495
        End If
    End Sub

    Private Sub CopyPicturehereToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyPicturehereToolStripMenuItem.Click
        ' Flips the check mark and calls WriteData. ShowPic1 and ShowPic2 read this mark to decide
        ' on the local InsPics copy.
        If CopyPicturehereToolStripMenuItem.Checked = True Then CopyPicturehereToolStripMenuItem.Checked = False Else CopyPicturehereToolStripMenuItem.Checked = True
        WriteData()
    End Sub

    Private Sub CopyPicturesToSharePathToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyPicturesToSharePathToolStripMenuItem.Click
        ' Flips the mark that ShowPic1 and ShowPic2 check before copying into the share path's
        ' InsPics folder.
        If CopyPicturesToSharePathToolStripMenuItem.Checked = True Then CopyPicturesToSharePathToolStripMenuItem.Checked = False Else CopyPicturesToSharePathToolStripMenuItem.Checked = True
        WriteData()
    End Sub

    Private Sub CopyPicturesToBackupPaToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyPicturesToBackupPaToolStripMenuItem.Click
        ' Flips the mark that ShowPic1 and ShowPic2 check before copying into the backup path's
        ' InsPics folder.
        If CopyPicturesToBackupPaToolStripMenuItem.Checked = True Then CopyPicturesToBackupPaToolStripMenuItem.Checked = False Else CopyPicturesToBackupPaToolStripMenuItem.Checked = True
        WriteData()
    End Sub

    Sub ShowPic1()
        ' An empty path shows nothing. GetFileExt returns the extension lowercased, so ".PNG"
        ' passes as ".png".
        If TextBox4.Text = "" Or TextBox4.Text = Nothing Then Exit Sub
        Dim sExt As String = GetFileExt(TextBox4.Text)
        If LCase(sExt) <> ".gif" And sExt <> ".jpg" And sExt <> ".bmp" And sExt <> ".png" Then
            MsgBox("Only .gif, .jpg, .bmp., and .png image files are accepted", MsgBoxStyle.Exclamation, Me.Text & " (1617)")
            Exit Sub
        End If
        Try
            ' Loaded with embedded color management. A file that is not a readable image ends here
            ' with a message and no copies are made.
            PictureBox1.Image = Image.FromFile(Replace(TextBox4.Text, "\", "/"), True)
        Catch
            MsgBox("Sorry, that picture file cannot be used", MsgBoxStyle.Critical, Me.Text & " (1577)")
            Exit Sub
        End Try
        Dim s2 As String
        If CopyPicturehereToolStripMenuItem.Checked = True Then
            Dim sFilename As String = ParseOutFileName(TextBox4.Text)
            ' A .gif is copied byte for byte. Other formats are written out from the loaded Image
            ' with Save.
            If sExt = ".gif" Then
                Try
                    FileCopy(TextBox4.Text, Application.StartupPath & "\InsPics\" & sFilename)
                    ' The box is pointed at the local copy only after the copy succeeds, here and
                    ' in the branch below.
                    TextBox4.Text = Application.StartupPath & "\InsPics\" & sFilename
                Catch
                    ' Error numbers 55 here and 5 below are passed over without a message. The
                    ' text box then keeps the original path.
                    If Err.Number = 55 Then
                    Else
                        MsgBox("I could not save this picture here for you as " & vbCrLf & Application.StartupPath & "\InsPics\" & sFilename, MsgBoxStyle.Critical, Me.Text & " -- Critical error 1583")
                    End If
                End Try
            Else
                Try
                    PictureBox1.Image.Save(Replace(Trim(Application.StartupPath & "\InsPics\" & sFilename), "\", "/"))
                    TextBox4.Text = Trim(Application.StartupPath & "\InsPics\" & sFilename)
                Catch
                    If Err.Number = 5 Then
                    Else
                        MsgBox("I could not save this picture here for you as " & vbCrLf & Application.StartupPath & "\InsPics\" & sFilename & vbCrLf & "Error " & Err.Number.ToString & ": " & Err.Description, MsgBoxStyle.Critical, Me.Text & " -- Critical error 1587")
                    End If
                End Try
            End If
        End If
        If CopyPicturesToBackupPaToolStripMenuItem.Checked = True Then
            ' GetFolderPath keeps the trailing separator. For example, sBUPath "E:\Bk\inv.dat"
            ' gives "E:\Bk\", and the target becomes "E:\Bk\InsPics\a.png".
            s2 = GetFolderPath(sBUPath)
            ' The file name is the same whether TextBox4 now points at the local copy or at the
            ' original, so all copies share it.
            Dim sFilename As String = ParseOutFileName(TextBox4.Text)
            Try
                If sExt = ".gif" Then
                    FileCopy(TextBox4.Text, s2 & "InsPics\" & sFilename)
                Else
                    PictureBox1.Image.Save(Replace(s2 & "InsPics\" & sFilename, "\", "/"))
                End If
            Catch
                MsgBox("I could not save this picture to backup for you as " & vbCrLf & s2 & "\InsPics\" & sFilename & vbCrLf & "Error " & Err.Number.ToString & ": " & Err.Description, MsgBoxStyle.Critical, Me.Text & " -- Critical error 1597")
            End Try
        End If
        If CopyPicturesToSharePathToolStripMenuItem.Checked = True Then
            ' Same as the backup copy, but into the share path's folder.
            s2 = GetFolderPath(sSharePath)
            Dim sFilename As String = ParseOutFileName(TextBox4.Text)
            Try
                If sExt = ".gif" Then
                    FileCopy(TextBox4.Text, s2 & "InsPics\" & sFilename)
                Else
                    PictureBox1.Image.Save(Replace(s2 & "InsPics\" & sFilename, "\", "/"))
                End If
            Catch
                MsgBox("I could not save this picture to backup for you as " & vbCrLf & s2 & "\InsPics\" & sFilename & vbCrLf & "Error " & Err.Number.ToString & ": " & Err.Description, MsgBoxStyle.Critical, Me.Text & " -- Critical error 1603")
            End Try
        End If
    End Sub

    Sub ShowPic2()
        ' Mirrors ShowPic1 for TextBox6 and PictureBox2.
        If TextBox6.Text = "" Or TextBox6.Text = Nothing Then Exit Sub
        Dim sExt As String = GetFileExt(TextBox6.Text)
        If LCase(sExt) <> ".gif" And sExt <> ".jpg" And sExt <> ".bmp" And sExt <> ".png" Then
            MsgBox("Only .gif, .jpg, .bmp., and .png image files are accepted", MsgBoxStyle.Exclamation, Me.Text & " (1617)")
            Exit Sub
        End If
        Try
            PictureBox2.Image = Image.FromFile(Replace(TextBox6.Text, "\", "/"), True)
        Catch
            MsgBox("Sorry, that picture file cannot be used", MsgBoxStyle.Critical, Me.Text & " (1621)")
            Exit Sub
        End Try
        Dim s2 As String
        ' As in ShowPic1, the local InsPics copy is made only when the Copy picture here menu item
        ' is checked.
        Dim sFilename As String = ParseOutFileName(TextBox6.Text)
        If CopyPicturehereToolStripMenuItem.Checked = True Then
            ' The outer Try catches a failed Save for non-gif files. A failed gif copy is handled
            ' by the inner Try.
            Try
                If sExt = ".gif" Then
                    Try
                        FileCopy(TextBox6.Text, Application.StartupPath & "\InsPics\" & sFilename)
                        TextBox6.Text = Application.StartupPath & "\InsPics\" & sFilename
                    Catch
                        If Err.Number = 55 Then
                        Else
                            MsgBox("I could not save this picture here for you as " & vbCrLf & Application.StartupPath & "\InsPics\" & sFilename & vbCrLf & "Error " & Err.Number.ToString & ": " & Err.Description, MsgBoxStyle.Critical, Me.Text & " -- Critical error 1583")
                        End If
                    End Try
                Else
                    PictureBox2.Image.Save(Replace(Trim(Application.StartupPath & "\InsPics\" & sFilename), "\", "/"))
                    TextBox6.Text = Trim(Application.StartupPath & "\InsPics\" & sFilename)
                End If
            Catch
                If Err.Number = 5 Then
                Else
                    MsgBox("I could not save this picture here for you as " & vbCrLf & Application.StartupPath & "\InsPics\" & sFilename & vbCrLf & Err.Number.ToString & ": " & Err.Description, MsgBoxStyle.Critical, Me.Text & " -- Critical error 1627")
                End If
            End Try
        End If
        If CopyPicturesToBackupPaToolStripMenuItem.Checked = True Then
            s2 = GetFolderPath(sBUPath)
            ' Recomputed because TextBox6 may now point at the local copy; the name part is
            ' unchanged.
            sFilename = ParseOutFileName(TextBox6.Text)
            Try
                If sExt = ".gif" Then
                    FileCopy(TextBox6.Text, s2 & "InsPics\" & sFilename)
                Else
                    PictureBox2.Image.Save(Replace(s2 & "InsPics\" & sFilename, "\", "/"))
                End If
            Catch
                MsgBox("I could not save this picture to backup for you as " & vbCrLf & s2 & "\InsPics\" & sFilename & vbCrLf & "Error " & Err.Number.ToString & ": " & Err.Description, MsgBoxStyle.Critical, Me.Text & " -- Critical error 1637")
            End Try
        End If
        If CopyPicturesToSharePathToolStripMenuItem.Checked = True Then
            ' Same as the backup copy, but into the share path's folder.
            s2 = GetFolderPath(sSharePath)
            sFilename = ParseOutFileName(TextBox6.Text)
            Try
                If sExt = ".gif" Then
                    FileCopy(TextBox6.Text, s2 & "InsPics\" & sFilename)
                Else
                    PictureBox2.Image.Save(Replace(s2 & "InsPics\" & sFilename, "\", "/"))
                End If
            Catch
                MsgBox("I could not save this picture to backup for you as " & vbCrLf & s2 & "\InsPics\" & sFilename & vbCrLf & "Error " & Err.Number.ToString & ": " & Err.Description, MsgBoxStyle.Critical, Me.Text & " -- Critical error 1647")
            End Try
        End If
    End Sub

    Private Function GetFolderPath(ByVal sinput As String)
        ' Returns sinput without its file name, keeping the trailing separator: "D:\Inv\cfg.ini"
        ' gives "D:\Inv\". With no separator the whole input counts as the file name, so the
        ' result is empty.
        Dim iLen As Short
        Dim sFname As String = ParseOutFileName(sinput)
        iLen = Len(sFname)
        Return Mid(sinput, 1, Len(sinput) - iLen)
    End Function

    ''' <summary>
    ''' Returns the text after the last backslash or "/", e.g. "D:\Inv\a.png" gives "a.png". With no
    ''' backslash, j stays 0 and the whole input comes back.
    ''' </summary>
    Private Function ParseOutFileName(ByVal sInput As String)
        Dim i As Long = 1
        Dim j As Long
        sInput = Replace(sInput, "/", "\") ' a Mono path names its folders with "/"
        ' Each pass finds the next backslash from position i, and j keeps the last one found. For
        ' "D:\Inv\a.png", j becomes 3 and then 7. Mid then starts at 8 and takes 12 - 7 = 5
        ' characters, giving "a.png".
        Do
            i = InStr(CInt(i), sInput, "\")
            If i <= 0 Then Exit Do
            j = i
            i += 1
        Loop
        Return Mid$(sInput, j + 1, Len(sInput) - j)
    End Function
    Private Function GetFileExt(ByVal sinput As String)
        ' Returns the lowercased text from the last dot to the end, dot included, or "" when there
        ' is no dot.
        If sinput = "" Then Return ""
        Dim i As Integer = InStr(sinput, ".")
        If i = 0 Then Return ""
        Dim j As Short
Label1:
        ' The loop moves past each dot it finds; when no further dot exists, j - 1 is the position
        ' of the last dot. For "a.b.PNG", the dots at 2 and 4 leave j = 5. Mid then starts at 4
        ' and takes 7 - 5 + 2 = 4 characters, giving ".PNG", which is returned as ".png".
        j = i + 1
        i = InStr(j, sinput, ".")
        If i > 0 Then GoTo Label1
        Return LCase(Mid(sinput, j - 1, Len(sinput) - j + 2))
    End Function

End Class
End Namespace
