' WinINet stand-in: wininet.dll is not on this machine, so this replaces the FtpApi functions that
' SimpleFTP calls (InternetOpen, InternetConnect, FtpPutFile, FtpGetFile, InternetCloseHandle,
' InternetGetLastResponseInfo). The transfers are real, done by System.Net.FtpWebRequest against the
' server and port the caller gives. Handles are numbers into a table; a failed call returns 0/False
' and sets the last DLL error (12003 with the server's reply, as WinINet does).
Public Module FtpApi

    Private ReadOnly Table As New Dictionary(Of Integer, String())
    Private NextHandle As Integer = 0
    Private LastResponse As String = ""

    ' Opens a session. Access type and proxy are not used: the connections are made directly.
    Public Function InternetOpen(ByVal sAgent As String, ByVal lAccessType As Integer, ByVal sProxyName As String, ByVal sProxyBypass As String, ByVal lFlags As Integer) As Integer
        Return NewHandle(New String() {sAgent})
    End Function

    ' Connects and logs in (service 1 = FTP), as WinINet does, by asking the server for its folder.
    Public Function InternetConnect(ByVal hInternetSession As Integer, ByVal sServerName As String, ByVal nServerPort As Integer, ByVal sUsername As String, ByVal sPassword As String, ByVal lService As Integer, ByVal lFlags As Integer, ByVal lContext As Integer) As Integer
        If Not Table.ContainsKey(hInternetSession) OrElse lService <> 1 Then Return Fail(6)
        Dim conn() As String = {sServerName, nServerPort.ToString, sUsername, sPassword}
        If Not Run(conn, "", Net.WebRequestMethods.Ftp.PrintWorkingDirectory, True, Nothing, Nothing) Then Return 0
        Return NewHandle(conn)
    End Function

    ' dwFlags: 1 ASCII, 2 binary.
    Public Function FtpPutFile(ByVal hFtpSession As Integer, ByVal lpszLocalFile As String, ByVal lpszRemoteFile As String, ByVal dwFlags As Integer, ByVal dwContext As Integer) As Boolean
        If Not Table.ContainsKey(hFtpSession) Then Return Fail(6) <> 0
        Return Run(Table(hFtpSession), lpszRemoteFile, Net.WebRequestMethods.Ftp.UploadFile, dwFlags <> 1, lpszLocalFile, Nothing)
    End Function

    Public Function FtpGetFile(ByVal hFtpSession As Integer, ByVal lpszRemoteFile As String, ByVal lpszNewFile As String, ByVal fFailIfExists As Boolean, ByVal dwFlagsAndAttributes As Integer, ByVal dwFlags As Integer, ByVal dwContext As Integer) As Boolean
        If Not Table.ContainsKey(hFtpSession) Then Return Fail(6) <> 0
        If fFailIfExists AndAlso IO.File.Exists(lpszNewFile) Then Return Fail(80) <> 0
        Return Run(Table(hFtpSession), lpszRemoteFile, Net.WebRequestMethods.Ftp.DownloadFile, dwFlags <> 1, Nothing, lpszNewFile)
    End Function

    Public Function InternetCloseHandle(ByVal hInet As Integer) As Boolean
        Return Table.Remove(hInet)
    End Function

    ' Gives the last server reply: its length in lBufferLength and, when a buffer is given, the text.
    Public Function InternetGetLastResponseInfo(ByRef lError As Integer, ByRef sBuffer As String, ByRef lBufferLength As Integer) As Boolean
        lError = CInt(Val(Left(LastResponse, 3)))
        If sBuffer IsNot Nothing Then sBuffer = Left(LastResponse & sBuffer, Len(sBuffer))
        lBufferLength = Len(LastResponse)
        Return True
    End Function

    Private Function NewHandle(ByVal data() As String) As Integer
        NextHandle += 1
        Table(NextHandle) = data
        Return NextHandle
    End Function

    ' Sets the error that Err.LastDllError reads, and returns 0.
    Private Function Fail(ByVal nError As Integer) As Integer
        GetType(Runtime.InteropServices.Marshal).GetMethod("SetLastWin32Error", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).Invoke(Nothing, New Object() {nError})
        Return 0
    End Function

    ' One FTP command on the connection conn (server, port, user, password); the remote name is
    ' taken from the login folder. Uploads sLocalIn, downloads to sLocalOut.
    Private Function Run(ByVal conn() As String, ByVal sRemote As String, ByVal sMethod As String, ByVal bBinary As Boolean, ByVal sLocalIn As String, ByVal sLocalOut As String) As Boolean
        Try
            Dim req As Net.FtpWebRequest = CType(Net.WebRequest.Create("ftp://" & conn(0) & ":" & conn(1) & "/" & sRemote.TrimStart("/"c)), Net.FtpWebRequest)
            req.Method = sMethod
            req.Credentials = New Net.NetworkCredential(conn(2), conn(3))
            req.UseBinary = bBinary
            req.Proxy = Nothing
            If sLocalIn IsNot Nothing Then
                Using s As IO.Stream = req.GetRequestStream()
                    Dim data() As Byte = IO.File.ReadAllBytes(sLocalIn)
                    s.Write(data, 0, data.Length)
                End Using
            End If
            Using resp As Net.FtpWebResponse = CType(req.GetResponse(), Net.FtpWebResponse)
                If sLocalOut IsNot Nothing Then
                    Using f As IO.FileStream = IO.File.Create(sLocalOut)
                        resp.GetResponseStream().CopyTo(f)
                    End Using
                End If
                LastResponse = resp.StatusDescription
            End Using
            Return True
        Catch ex As Net.WebException When TypeOf ex.Response Is Net.FtpWebResponse
            Dim resp As Net.FtpWebResponse = CType(ex.Response, Net.FtpWebResponse)
            LastResponse = resp.StatusDescription
            Return Fail(12003) <> 0
        Catch ex As IO.IOException
            LastResponse = ex.Message
            Return Fail(2) <> 0
        Catch ex As Exception
            LastResponse = ex.Message
            Return Fail(12029) <> 0
        End Try
    End Function
End Module
