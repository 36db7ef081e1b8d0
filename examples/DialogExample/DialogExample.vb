' Example caller of the App's image dialogs: it does the calling program's part for IMGinsert and
' PicFrameCfg and prints what they return. Arguments, all optional, in this order: image folder,
' server folder, output folder, FTP server, FTP user, FTP password, FTP images path.
Module DialogExample
    Sub Main(ByVal args() As String)
        Dim a() As String = args.Concat(Enumerable.Repeat("", 7)).ToArray()

        Dim img As New IMGinsert
        img.SetImageFolder = a(0)
        img.SetServerFolder = a(1)
        img.OutputFolder = a(2)
        img.FTPServer = a(3)
        img.FTPID = a(4)
        img.FTPpwd = a(5)
        img.FTPimagesPath = a(6)
        img.ShowDialog()
        Console.WriteLine("IMGinsert Cancelled: " & img.Cancelled)
        Console.WriteLine("IMGinsert GetResults: " & img.GetResults)

        Dim frame As New PicFrameCfg
        frame.Initialize()
        frame.ShowDialog()
        Console.WriteLine("PicFrameCfg Cancelled: " & frame.Cancelled)
        Console.WriteLine("FrameType: " & frame.FrameType)
        Console.WriteLine("PictureFolder: " & frame.PictureFolder)
        Console.WriteLine("PictureFrameSeconds: " & frame.PictureFrameSeconds)
        Console.WriteLine("PictureFrameURL: " & frame.PictureFrameURL)
        Console.WriteLine("PictureFrameURLRefresh: " & frame.PictureFrameURLRefresh)
        Console.WriteLine("FrameColor: " & frame.FrameColor.Name)
    End Sub
End Module
