' Loads image files, then rotates or rescales them and saves the result, or records their
' dimensions. The format code set through SetOutputForm chooses both the output extension and the
' encoder in ResizeImage, so set it before resizing; left unset it is 0, which gives JPEG.
' FormPictureSize must run before GetPictureWidth or GetPictureHeight is read, or those return 0
' or the last file's values. BuildPicName supplies the default output name when ResizeImage is
' given an empty one.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Namespace Catapult
Public Class PictureWork

    Private nPicWidth As Integer
    Private nPicHeight As Integer
    ''' <summary>
    ''' Format code read by ResizeImage: 0 jpg, 1 bmp, 2 gif, 3 ico, 4 png, 5 tif, 6 wmf.
    ''' </summary>
    Private nUseFormat As Short

    ''' <summary>
    ''' Only 90, 180 and 270 rotate; any other angle saves the picture unchanged under the output
    ''' name.
    ''' </summary>
    Public Sub RotateImage(ByVal sInputFile As String, ByVal Degrees As Integer, ByRef soutput As String)
        Dim bmp As New Bitmap(Replace(sInputFile, "\", "/"))
        Select Case Degrees
            Case 90
                bmp.RotateFlip(RotateFlipType.Rotate90FlipNone)
            Case 180
                bmp.RotateFlip(RotateFlipType.Rotate180FlipNone)
            Case 270
                bmp.RotateFlip(RotateFlipType.Rotate270FlipNone)
        End Select

        bmp.Save(Replace(soutput, "\", "/"))
        bmp.Dispose()
    End Sub


    Public Function ResizeImage(ByVal sInputFile As String, ByVal NewWidth As Integer, ByVal NewHeight As Integer, ByVal sOutput As String) As String

        ' An empty name is derived from the input, e.g. "C:\pics\cat.png" at 100 by 50 becomes
        ' "C:\pics\cat_100x50.png", before the extension below is swapped.
        If sOutput = "" Or sOutput = vbNullString Then sOutput = BuildPicName(sInputFile, NewWidth, NewHeight)

        Dim bitmap As Bitmap = New Bitmap(Replace(sInputFile, "\", "/"))
        Dim rawImage As Image = Image.FromFile(Replace(sInputFile, "\", "/"))
        Dim rectangle As Rectangle
        Dim drawimage As Bitmap, graphic As Graphics

        Select Case nUseFormat
            Case 0
                ' Drops the last three characters and appends the format's extension, so
                ' "cat_100x50.png" becomes "cat_100x50.jpg"; this expects a three-letter
                ' extension.
                sOutput = Mid(sOutput, 1, Len(sOutput) - 3) + "jpg"
                drawimage = New Bitmap(NewWidth, NewHeight, PixelFormat.Format32bppArgb)
            Case 1
                sOutput = Mid(sOutput, 1, Len(sOutput) - 3) + "bmp"
                drawimage = New Bitmap(NewWidth, NewHeight, PixelFormat.Format32bppArgb)
            Case 2
                sOutput = Mid(sOutput, 1, Len(sOutput) - 3) + "gif"
                drawimage = New Bitmap(NewWidth, NewHeight, PixelFormat.Format32bppArgb)
            Case 3
                sOutput = Mid(sOutput, 1, Len(sOutput) - 3) + "ico"
                ' Icons are capped at 64 pixels per side, and the capped sizes also set the
                ' drawing rectangle, so the picture is squeezed into that size.
                If NewWidth > 64 Then NewWidth = 64
                If NewHeight > 64 Then NewHeight = 64
                drawimage = New Bitmap(NewWidth, NewHeight, PixelFormat.Format32bppArgb)
            Case 4
                sOutput = Mid(sOutput, 1, Len(sOutput) - 3) + "png"
                drawimage = New Bitmap(NewWidth, NewHeight, PixelFormat.Format32bppRgb)
            Case 5
                sOutput = Mid(sOutput, 1, Len(sOutput) - 3) + "tif"
                drawimage = New Bitmap(NewWidth, NewHeight, PixelFormat.Format32bppArgb)
            Case 6
                sOutput = Mid(sOutput, 1, Len(sOutput) - 3) + "wmf"
                drawimage = New Bitmap(NewWidth, NewHeight, PixelFormat.Format32bppRgb)
        End Select

        graphic = Graphics.FromImage(drawimage)

        graphic.CompositingQuality = System.Drawing.Drawing2D.CompositingQuality.HighQuality
        graphic.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.HighQuality
        graphic.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBicubic

        ' Drawing into the full rectangle stretches the source to exactly the requested size,
        ' without keeping its aspect ratio.
        rectangle = New Rectangle(0, 0, NewWidth, NewHeight)
        Try
            graphic.DrawImage(rawImage, rectangle)
        Finally
            graphic.Dispose()
        End Try

        Try
            Select Case nUseFormat
                Case 0
                    drawimage.Save(Replace(sOutput, "\", "/"), System.Drawing.Imaging.ImageFormat.Jpeg)
                Case 1
                    drawimage.Save(Replace(sOutput, "\", "/"), System.Drawing.Imaging.ImageFormat.Bmp)
                Case 2
                    drawimage.Save(Replace(sOutput, "\", "/"), System.Drawing.Imaging.ImageFormat.Gif)
                Case 3
                    ' There is no icon encoder (ImageFormat.Icon would write PNG data), so the icon is
                    ' made from the bitmap.
                    Using icoFile As System.IO.FileStream = System.IO.File.Create(Replace(sOutput, "\", "/"))
                        ' GetHicon builds an icon handle from the bitmap, and the icon made from
                        ' that handle writes icon data to the file.
                        Icon.FromHandle(drawimage.GetHicon()).Save(icoFile)
                    End Using
                Case 4
                    drawimage.Save(Replace(sOutput, "\", "/"), System.Drawing.Imaging.ImageFormat.Png)
                Case 5
                    drawimage.Save(Replace(sOutput, "\", "/"), System.Drawing.Imaging.ImageFormat.Tiff)
                Case 6
                    drawimage.Save(Replace(sOutput, "\", "/"), System.Drawing.Imaging.ImageFormat.Wmf)
            End Select
        Catch
            ' Only saving is guarded; on failure a message is shown, and the name is still
            ' returned below.
            MsgBox("Image resize failed" & Err.Description, MsgBoxStyle.Exclamation, "Error (77)")
        End Try
        bitmap.Dispose()
        rawImage.Dispose()
        drawimage.Dispose()
        graphic = Nothing
        rectangle = Nothing

        ' Returns the name with the format's extension applied, which may differ from the name
        ' passed in.
        ResizeImage = sOutput

    End Function


    Public Sub FormPictureSize(ByVal sinputfile As String)
        Dim bitmap As Bitmap = New Bitmap(Replace(sinputfile, "\", "/"))

        ' Stored for the two read-only properties below.
        nPicWidth = bitmap.Width
        nPicHeight = bitmap.Height
        bitmap.Dispose()
    End Sub

    ReadOnly Property GetPictureWidth() As Integer
        Get
            Return nPicWidth
        End Get
    End Property

    ReadOnly Property GetPictureHeight() As Integer
        Get
            Return nPicHeight
        End Get
    End Property

    Public Function BuildPicName(ByVal sinputfile As String, ByVal NewWidth As Integer, ByVal NewHeight As Integer) As String
        Dim nspot As Short = 1, ntmp As Short = 0, sorg As String, sext As String

        ' Ends with ntmp one past the last dot: for "a.b.png" the dots at 2 and 4 leave ntmp at 5,
        ' so sorg is "a.b" and sext is ".png".
        Do
            nspot = InStr(nspot, sinputfile, ".")
            If nspot > 0 Then
                nspot = nspot + 1
                ntmp = nspot
            End If
        Loop While nspot > 0
        nspot = ntmp

        If nspot > 0 Then
            sorg = Mid(sinputfile, 1, nspot - 2)
            sext = Mid(sinputfile, nspot - 1, Len(sinputfile) - nspot + 2)
        Else
            MsgBox("Unable to resize specified picture--try again", MsgBoxStyle.Exclamation, "Resize Pic (41)")
            ' With no dot the name only gets a prefix, e.g. "photo" becomes "resized_photo".
            Return "resized_" & sinputfile
        End If

        Return sorg & "_" & NewWidth.ToString & "x" & NewHeight.ToString & sext

    End Function

    ''' <summary>
    ''' Write-only, so callers can set the format but cannot read it back.
    ''' </summary>
    WriteOnly Property SetOutputForm() As Short
        Set(ByVal value As Short)
            Me.nUseFormat = value
        End Set
    End Property

End Class
End Namespace
