Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System
Imports System.Security
Imports System.Security.Cryptography
Imports System.IO
Namespace Catapult
    Public Class ImageWatermarkingUtilities

        Private MinBorder As Short = 0
        Private OrigImage As System.Drawing.Bitmap
        Private nUseFormat As Short = 0
        Private WImage As System.Drawing.Bitmap


        ' this proc gets
        '  sInputString = string containing input image file and path
        '  sOutputString = string containing output image file and path
        '  sLogofile = string containing logo file (image format) and path
        Public Sub WaterMarkIt(ByVal sInputString As String, ByVal sLogoFile As String, ByVal sOutputString As String)

            OrigImage = DirectCast(Drawing.Image.FromFile(Replace(sInputString, "\", "/")), Bitmap)
            WImage = DirectCast(Drawing.Image.FromFile(Replace(sLogoFile, "\", "/")), Bitmap)

            Dim wOutputImage As Bitmap
            Dim WImage1 As Bitmap


            ' create the original watermark
            WImage1 = AddWatermark(OrigImage, WImage, ImageWatermarkingUtilities.WatermarkLocation.MiddleCenter)
            If WImage1 Is Nothing Then Exit Sub

            ' now add some small watermarks
            wOutputImage = AddWatermark(WImage1, WImage, ImageWatermarkingUtilities.WatermarkLocation.TopLeft)
            WImage1 = AddWatermark(wOutputImage, WImage, ImageWatermarkingUtilities.WatermarkLocation.BottomRight)


            Select Case nUseFormat
                Case 0
                    sOutputString = Mid(sOutputString, 1, Len(sOutputString) - 3) & "jpg"
                Case 1
                    sOutputString = Mid(sOutputString, 1, Len(sOutputString) - 3) & "bmp"
                Case 2
                    sOutputString = Mid(sOutputString, 1, Len(sOutputString) - 3) & "gif"
                Case 3
                    sOutputString = Mid(sOutputString, 1, Len(sOutputString) - 3) & "ico"
                Case 4
                    sOutputString = Mid(sOutputString, 1, Len(sOutputString) - 3) & "png"
                Case 5
                    sOutputString = Mid(sOutputString, 1, Len(sOutputString) - 3) & "tif"
                Case 6
                    sOutputString = Mid(sOutputString, 1, Len(sOutputString) - 3) & "wmf"
            End Select

            Try
                Kill(sOutputString) ' delete file if it exists
            Catch ex As Exception

            End Try

            Try
                Select Case nUseFormat
                    Case 0
                        WImage1.Save(Replace(sOutputString, "\", "/"), System.Drawing.Imaging.ImageFormat.Jpeg)
                    Case 1
                        WImage1.Save(Replace(sOutputString, "\", "/"), System.Drawing.Imaging.ImageFormat.Bmp)
                    Case 2
                        WImage1.Save(Replace(sOutputString, "\", "/"), System.Drawing.Imaging.ImageFormat.Gif)
                    Case 3
                        WImage1.Save(Replace(sOutputString, "\", "/"), System.Drawing.Imaging.ImageFormat.Icon)
                    Case 4
                        WImage1.Save(Replace(sOutputString, "\", "/"), System.Drawing.Imaging.ImageFormat.Png)
                    Case 5
                        WImage1.Save(Replace(sOutputString, "\", "/"), System.Drawing.Imaging.ImageFormat.Tiff)
                    Case 6
                        WImage1.Save(Replace(sOutputString, "\", "/"), System.Drawing.Imaging.ImageFormat.Wmf)
                End Select

            Catch
                MsgBox("Image resize failed" & Err.Description, MsgBoxStyle.Exclamation, "Error (77)")
            End Try

            wOutputImage = Nothing
            WImage1 = Nothing

        End Sub

        Public WriteOnly Property SetMinBorder() As Short
            Set(ByVal value As Short)
                MinBorder = value
            End Set

        End Property



        ' @property Enum Watermark:Location -- Location of the watermark
        '		These are listed from TopLeft to MiddleCenter to BottomRight and
        '		cycle through the properly.
        Public Enum WatermarkLocation ' Where do you want to draw the Watermark?
            TopLeft
            TopCenter
            TopRight
            MiddleLeft
            MiddleCenter
            MiddleRight
            BottomLeft
            BottomCenter
            BottomRight
        End Enum

        ' @property Enum Watermark:WatermarkType -- Type of watermarking to do
        '		These are not implemented yet but eventually you'll be able to do
        '		text based watermarks.
        Public Enum WatermarkType ' Do you want to do an text or image watermark? (currently only Image)
            TextWatermark
            ImageWatermark
        End Enum

        ' @method AddWatermark -- Adds a watermark to the image specified. :returns Bitmap
        Private Function AddWatermark(ByVal OriginalImage As Bitmap, ByVal WatermarkImage As Bitmap, ByVal Location As WatermarkLocation) As Bitmap

            ' Define Watermark position and the range we will need to be testing for our
            '	transparancies.
            Dim wmStartX As Integer
            Dim wmStartY As Integer
            Dim wmEndX As Integer
            Dim wmEndY As Integer
            Try
                ' Make sure that the Watermark is smaller than the image itself or else error!
                If WatermarkImage.Width > OriginalImage.Width Or WatermarkImage.Height > OriginalImage.Height Then
                    Throw New Exception("The watermark must be smaller than the original image.")
                End If
            Catch
                MsgBox("Watermark image must be smaller than the original image...try again", MsgBoxStyle.Critical, " ( Error 115)")
                Return Nothing
            End Try

            ' Create two new images based on our original one - Make sure to create
            '	new bitmaps so our original one is not modified at all.
            Dim originalClone As Bitmap = New Bitmap(DirectCast(OriginalImage.Clone(), Bitmap))
            Dim watermarkClone As Bitmap = New Bitmap(originalClone.Width, originalClone.Height)

            ' Prepares the image for working with.
            Dim tmpRenderWatermark As Graphics = Graphics.FromImage(watermarkClone)


            ' Set watermark height and width
            Dim wmWidth As Integer = WatermarkImage.Width
            Dim wmHeight As Integer = WatermarkImage.Height


            ' Calculate watermark position based on location.
            Select Case Location
                Case WatermarkLocation.TopLeft
                    wmStartX = MinBorder
                    wmStartY = MinBorder
                    Exit Select
                Case WatermarkLocation.TopCenter
                    wmStartX = CInt((originalClone.Width) / 2 - WatermarkImage.Width / 2)
                    wmStartX = Math.Max(wmStartX, 0)
                    wmStartY = MinBorder
                    Exit Select
                Case WatermarkLocation.TopRight
                    wmStartX = originalClone.Width - WatermarkImage.Width
                    wmStartX = Math.Max(wmStartX, 0)
                    wmStartY = MinBorder
                    Exit Select
                Case WatermarkLocation.MiddleLeft
                    wmStartX = MinBorder
                    wmStartY = CInt(originalClone.Height / 2 - WatermarkImage.Height / 2)
                    wmStartY = Math.Max(wmStartY, 0)

                    Exit Select
                Case WatermarkLocation.MiddleCenter
                    wmStartX = CInt(originalClone.Width / 2 - WatermarkImage.Width / 2)
                    wmStartX = Math.Max(wmStartX, 0)
                    wmStartY = CInt(originalClone.Height / 2 - WatermarkImage.Height / 2)
                    wmStartY = Math.Max(wmStartY, 0)


                    Exit Select
                Case WatermarkLocation.MiddleRight
                    wmStartX = originalClone.Width - WatermarkImage.Width
                    wmStartX = Math.Max(wmStartX, 0)
                    wmStartY = CInt(originalClone.Height / 2 - WatermarkImage.Height / 2)
                    wmStartY = Math.Max(wmStartY, 0)

                    Exit Select
                Case WatermarkLocation.BottomLeft
                    wmStartX = MinBorder
                    wmStartY = originalClone.Height - WatermarkImage.Height
                    wmStartY = Math.Max(wmStartY, 0)

                    Exit Select
                Case WatermarkLocation.BottomCenter
                    wmStartX = CInt(originalClone.Width / 2 - WatermarkImage.Width / 2)
                    wmStartX = Math.Max(wmStartX, 0)
                    wmStartY = originalClone.Height - WatermarkImage.Height
                    wmStartY = Math.Max(wmStartY, 0)


                    Exit Select
                Case WatermarkLocation.BottomRight
                    wmStartX = originalClone.Width - WatermarkImage.Width - MinBorder
                    wmStartX = Math.Max(wmStartX, 0)
                    wmStartY = originalClone.Height - WatermarkImage.Height - MinBorder
                    wmStartY = Math.Max(wmStartY, 0)


                    Exit Select
            End Select

            ' Draw the watermark over the original image.  We need a bitmap that is
            '	the same size of the original one in order for us to draw the darkened
            '	watermark to the proper locaiton.

            wmStartX = Math.Max(wmStartX - 1, 0)
            wmStartY = Math.Max(wmStartY - 1, 0)

            wmEndX = Math.Min(wmStartX + wmWidth, originalClone.Width) - 1
            wmEndY = Math.Min(wmStartY + wmHeight, originalClone.Height) - 1

            tmpRenderWatermark.DrawImage(WatermarkImage, wmStartX, wmStartY)

            Dim x As Integer
            Dim y As Integer

            For x = wmStartX To wmEndX
                For y = wmStartY To wmEndY
                    ' Do not touch this color
                    Dim currentColorCorner As Color = watermarkClone.GetPixel(x, y)

                    ' Darken up the color of this one
                    If currentColorCorner.A > 0 Then

                        Dim setColor As Color = originalClone.GetPixel(x, y)
                        Dim modValue As Single = 1.0F - ((1.0F - currentColorCorner.GetBrightness()) * 0.25F)
                        Dim currentColor As Color = Color.FromArgb(setColor.A, CInt(setColor.R * modValue), CInt(setColor.G * modValue), CInt(setColor.B * modValue))

                        originalClone.SetPixel(x, y, currentColor)
                    Else
                        'do nothing else
                    End If
                Next
            Next

            WatermarkImage = Nothing
            OriginalImage = Nothing
            watermarkClone = Nothing
            tmpRenderWatermark = Nothing
            Return originalClone


        End Function
    End Class

End Namespace
