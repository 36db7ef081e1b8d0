' Wraps WinINet FTP calls behind a single connection object. OpenConnection creates one internet
' session handle, which is reused across connections, and one server connection handle. GetFile
' and PutFile transfer files over that connection, and CloseConnection releases the connection
' handle, plus the session when AutoCloseINET is set. Failures are recorded in an error number and
' text rather than thrown, so callers check the Boolean result and then read ErrorNumber and
' ErrorInfo. Proxy settings only matter before the session handle exists, because they are passed
' to InternetOpen.
Namespace Catapult
Public Class SimpleFTP

    ' Error return values
    Private Const ERR_NO_CONNECTION As Decimal = -2147221502D
    Private Const ERR_NO_CONNECTION_INFO As String = "No currently open connection for requested operation."
    Private Const ERR_ALREADY_OPEN As Decimal = -2147221501D
    Private Const ERR_ALREADY_OPEN_INFO As String = "Connection already open."

    ' Proxy options that may be set by user code.
    Public Enum ProxyOptions
        PRECONFIG = 0
        DIRECT = 1
        PROXY = 3
    End Enum

    ' Information about the current and future FTP session.
    Private cls_sServerAddress As String
    Private cls_sUserName As String
    Private cls_lErrorNumber As Integer
    Private cls_sErrorInfo As String
    Private cls_sProxyName As String
    Private cls_bIsConnected As Boolean
    Private cls_handleConn As Integer
    ''' <summary>
    ''' Zero means no session has been opened yet; a nonzero handle is reused by later
    ''' OpenConnection calls until CloseConnection or Class_Terminate_Renamed releases it.
    ''' </summary>
    Private cls_handleSession As Integer
    Private cls_lInternetOptions As Integer
    Private cls_bCloseAfterXFer As Boolean
    Private cls_bReplaceLocal As Boolean
    Private cls_bReplaceRemote As Boolean
    Private cls_bCloseInternet As Boolean

    ' OpenConnection
    Public Function OpenConnection(ByRef sServerAddr As String, ByRef SUserID As String, ByRef sPassword As String) As Boolean
        ' Returns False if already connected or if either handle cannot be obtained. The password
        ' is passed through to InternetConnect and is not kept.
        OpenConnection = True

        ' Can't open a connection if we already have one.
        If cls_bIsConnected Then
            cls_lErrorNumber = ERR_ALREADY_OPEN
            cls_sErrorInfo = ERR_ALREADY_OPEN_INFO
            OpenConnection = False
            Exit Function
        End If

        ' Set parameters for new session.
        cls_sServerAddress = sServerAddr
        cls_sUserName = SUserID

        ' If we've already opened one session, don't bother opening another. It's a
        ' total waste of cycles (both yours and the bandwidth on the line, no matter
        ' how big the amount may be).
        If cls_handleSession = 0 Then

            ' The proxy name and options in effect at this moment are fixed into the session,
            ' which is why their setters refuse changes once this handle is nonzero.
            cls_handleSession = FtpApi.InternetOpen("WebsiteUpdater1.exe", cls_lInternetOptions, cls_sProxyName, Nothing, 0)
            If cls_handleSession = 0 Then
                GetErrorInfo("OpenConnection:InternetSession")
                OpenConnection = False
                Exit Function
            End If
        End If

        ' Attempt to open the connection.
        cls_handleConn = FtpApi.InternetConnect(cls_handleSession, cls_sServerAddress, 21, _
                                       cls_sUserName, sPassword, 1, 0, 0)
        ' A zero handle means the connect failed on the standard FTP port 21. The message box
        ' appears before the error fields are filled, so the caller still receives False with
        ' ErrorNumber set.
        If cls_handleConn = 0 Then
            MsgBox("Unable to open FTP server at " & cls_sServerAddress & vbNewLine & "as user " & cls_sUserName & vbNewLine & "Port: " & 21, MsgBoxStyle.Critical, "FTP ERROR")
            GetErrorInfo("OpenConnection:ServerConnect")
            OpenConnection = False
            Exit Function
        End If

        ' Success; note we're connected.
        cls_bIsConnected = True
    End Function

    ' CloseConnection
    Public Function CloseConnection() As Boolean

        ' We can close a connection only if it's currently open.
        If cls_bIsConnected Then
            ' Clearing server and user makes ServerName and UserName report Nothing after closing.
            ' The session handle survives unless AutoCloseINET is set, so the next OpenConnection
            ' can skip InternetOpen.
            cls_bIsConnected = False
            CloseConnection = True
            cls_sServerAddress = Nothing
            cls_sUserName = Nothing
            FtpApi.InternetCloseHandle(cls_handleConn)
            If cls_bCloseInternet Then
                FtpApi.InternetCloseHandle(cls_handleSession)
                cls_handleSession = 0
            End If
        Else
            cls_lErrorNumber = ERR_NO_CONNECTION
            cls_sErrorInfo = ERR_NO_CONNECTION_INFO
            CloseConnection = False
        End If
    End Function

    ' GetFile
    Public Function GetFile(ByRef sLocalName As String, ByRef sRemoteName As String, ByRef blBinary As Boolean)
        ' With no declared return type, the result is the FtpGetFile outcome when connected. When
        ' not connected, the function is never assigned and yields Nothing, with only the error
        ' fields set.
        Dim bSuccess As Boolean
        Dim dwFlags As Integer
        Dim dwContext As Integer

        ' A blBinary value of True requests a binary transfer (2) and False a text one (1);
        ' PutFile uses the same mapping.
        If blBinary Then
            dwFlags = 2
        Else
            dwFlags = 1
        End If
        dwContext = &H80000000

        ' If we don't have a connection, we've got nothing to do.
        If Not cls_bIsConnected Then
            cls_lErrorNumber = ERR_NO_CONNECTION
            cls_sErrorInfo = ERR_NO_CONNECTION_INFO
        Else

            ' Get that file!
            bSuccess = FtpApi.FtpGetFile(cls_handleConn, sRemoteName, sLocalName, (Not cls_bReplaceLocal), _
                                         dwContext, dwFlags, 0)
            ' FtpGetFile above receives Not cls_bReplaceLocal as its fail-if-exists argument. With
            ' the default of True, an existing local file is overwritten.
            If Not bSuccess Then
                GetErrorInfo("GetFile: " & sRemoteName)
                GetFile = False
            End If
            GetFile = bSuccess
            ' Auto-close runs after success or failure alike, so the next transfer needs
            ' OpenConnection again. If AutoCloseINET is also set, the session is recreated as
            ' well.
            If cls_bCloseAfterXFer Then
                CloseConnection()
            End If
        End If
    End Function

    ' PutFile
    Public Function PutFile(ByRef sLocalName As String, ByRef sRemoteName As String, ByRef blBinary As Boolean)
        ' Mirrors GetFile, but FtpPutFile is given no overwrite choice. On failure the error
        ' context names the local file, since that is the one being sent.
        Dim dwFlags As Integer
        Dim bSuccess As Boolean
        If blBinary Then
            dwFlags = 2
        Else
            dwFlags = 1
        End If

        ' Need a connection to perform the transfer.
        If Not cls_bIsConnected Then
            cls_lErrorNumber = ERR_NO_CONNECTION
            cls_sErrorInfo = ERR_NO_CONNECTION_INFO
        Else
            bSuccess = FtpApi.FtpPutFile(cls_handleConn, sLocalName, sRemoteName, dwFlags, 0)
            If Not bSuccess Then
                GetErrorInfo("PutFile: " & sLocalName)
                PutFile = False
            End If
            PutFile = bSuccess
            If cls_bCloseAfterXFer Then
                CloseConnection()
            End If
        End If
    End Function

    ''' <summary>
    ''' Later calls only overwrite the error fields and never reset them, so this is the only way to
    ''' return ErrorNumber to zero.
    ''' </summary>
    Public Sub ClearError()
        cls_lErrorNumber = 0
        cls_sErrorInfo = Nothing
    End Sub

    ReadOnly Property ErrorNumber() As Integer
        Get
            Return cls_lErrorNumber
        End Get
    End Property
    ReadOnly Property ErrorInfo() As String
        Get
            Return cls_sErrorInfo
        End Get
    End Property
    ReadOnly Property UserName() As String
        Get
            Return cls_sUserName
        End Get
    End Property
    ReadOnly Property IsConnected() As Boolean
        Get
            Return cls_bIsConnected
        End Get
    End Property
    ReadOnly Property ServerName() As String
        Get
            Return cls_sServerAddress
        End Get
    End Property
    ''' <summary>
    ''' AutoCloseFTP and SetCloseConnAfterXFR write the same field, as do AutoCloseINET and
    ''' SetINetSessCloseIfConnClosed.
    ''' </summary>
    Property AutoCloseFTP() As Boolean
        Get
            Return cls_bCloseAfterXFer
        End Get
        Set(ByVal bValue As Boolean)
            cls_bCloseAfterXFer = bValue
        End Set
    End Property
    Property AutoCloseINET() As Boolean
        Get
            Return cls_bCloseInternet
        End Get
        Set(ByVal bValue As Boolean)
            cls_bCloseInternet = bValue
        End Set
    End Property
    Property ProxyName() As String
        Get
            Return cls_sProxyName
        End Get
        Set(ByVal sValue As String)
            ' Ignored once a session handle exists, because the proxy name is only read by
            ' InternetOpen.
            If cls_handleSession = 0 Then cls_sProxyName = sValue
        End Set
    End Property
    Property ProxyOptionsHere() As ProxyOptions
        Get
            Return CType(cls_lInternetOptions, ProxyOptions)
        End Get
        Set(ByVal lValue As ProxyOptions)
            If cls_handleSession = 0 Then cls_lInternetOptions = CInt(lValue)
        End Set
    End Property

    ''' <summary>
    ''' The getters of the Set-prefixed properties return Nothing, which for Boolean reads as False,
    ''' rather than the stored value.
    ''' </summary>
    Property SetReplaceLocalFileOK() As Boolean
        Get
            Return Nothing
        End Get
        Set(ByVal bValue As Boolean)
            cls_bReplaceLocal = bValue
        End Set
    End Property
    Property SetReplaceRemoteFileOK() As Boolean
        Get
            Return Nothing
        End Get
        Set(ByVal bValue As Boolean)
            cls_bReplaceRemote = bValue
        End Set
    End Property
    Property SetCloseConnAfterXFR() As Boolean
        Get
            Return Nothing
        End Get
        Set(ByVal bValue As Boolean)
            cls_bCloseAfterXFer = bValue
        End Set
    End Property
    Property SetINetSessCloseIfConnClosed() As Boolean
        Get
            Return Nothing
        End Get
        Set(ByVal bValue As Boolean)
            cls_bCloseInternet = bValue
        End Set
    End Property
    ''' <summary>
    ''' Unlike ProxyName, this setter writes even while a session exists. The value then only takes
    ''' effect after the session is closed and a new one is opened.
    ''' </summary>
    Property SetDefaultProxySrvrName() As String
        Get
            Return Nothing
        End Get
        Set(ByVal sValue As String)
            cls_sProxyName = sValue
        End Set
    End Property

    ''' <summary>
    ''' The defaults allow overwriting local files, keep the connection open after transfers, close
    ''' the session together with the connection, and use PRECONFIG proxy settings.
    ''' </summary>
    Private Sub Class_Initialize_Renamed()
        ' For "DefaultProps"
        cls_bReplaceLocal = True
        cls_bReplaceRemote = False
        cls_bCloseAfterXFer = False
        cls_bCloseInternet = True
        cls_sProxyName = Nothing
        cls_lInternetOptions = ProxyOptions.PRECONFIG
    End Sub
    Public Sub New()
        MyBase.New()
        Class_Initialize_Renamed()
    End Sub

    ' Private functions.

    Private Sub GetErrorInfo(ByRef sStatus As String)
        ' Fills the error fields after a failed WinINet call, using the DLL error recorded by that
        ' call.
        Dim sFTPResponse As String
        Dim lResponse As Integer
        Dim lResponseInfo As Integer
        ' Module level variables will be filled with info, append some info.
        If Err.LastDllError = 12003 Then
            ' Gather FTP info.
            FtpApi.InternetGetLastResponseInfo(lResponse, Nothing, lResponseInfo)
            ' The first call passed no buffer only to learn the length. For a reported length of
            ' 40, this allocates 41 null characters; the final character is cut off after the
            ' second call, and the rest is trimmed.
            sFTPResponse = New String(Chr(0), lResponseInfo + 1)
            FtpApi.InternetGetLastResponseInfo(lResponse, sFTPResponse, lResponseInfo)
            ' Clean response info.
            sFTPResponse = Trim(Left(sFTPResponse, Len(sFTPResponse) - 1))
            ' Store info in module level error variables.
            cls_sErrorInfo = "Error reported from " & sStatus & vbNewLine & "Server response (if applicable): " & vbNewLine & sFTPResponse
            ' In this branch ErrorNumber holds the server response code returned by
            ' InternetGetLastResponseInfo, not the DLL error.
            cls_lErrorNumber = lResponse
        Else
            ' For internet errors, the error retrieved above is accurate.
            cls_lErrorNumber = Err.LastDllError
            cls_sErrorInfo = Nothing
        End If
    End Sub
    Private Sub Class_Terminate_Renamed()

        ' Make sure we close internet session.
        On Error Resume Next
        ' A nonzero integer is treated as True, so the handle is closed only if a session was
        ' opened. Any error from the close is ignored by the Resume Next above.
        If cls_handleSession Then
            FtpApi.InternetCloseHandle(cls_handleSession)
        End If
    End Sub
End Class
End Namespace
