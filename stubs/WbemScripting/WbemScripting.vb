' Stand-in for WMI (the Windows "winmgmts:" service and the WbemScripting types), which Mono
' does not have. GetObject("winmgmts:") gives a service whose ExecQuery on Win32_NetworkAdapter
' returns this machine's adapters that have a MAC address, read through
' System.Net.NetworkInformation, each with MACAddress in WMI's form "00:1A:2B:3C:4D:5E".
' Only the members the callers use are here.
''' <summary>
''' Being in the global namespace, this GetObject is found before Microsoft.VisualBasic's by
''' every caller in a project that references this one. Any other path is handed on to
''' Microsoft.VisualBasic.
''' </summary>
Public Module WbemMoniker
    Public Function GetObject(Optional ByVal PathName As String = Nothing, Optional ByVal [Class] As String = Nothing) As Object
        If LCase(Left(PathName, 9)) = "winmgmts:" Then Return New WbemScripting.SWbemServices
        Return Interaction.GetObject(PathName, [Class])
    End Function
End Module

Namespace WbemScripting
    Public Class SWbemServices
        Public Function ExecQuery(ByVal strQuery As String) As SWbemObjectSet
            If InStr(strQuery, "FROM Win32_NetworkAdapter", CompareMethod.Text) = 0 Then
                Throw New NotSupportedException("Only Win32_NetworkAdapter can be queried here: " & strQuery)
            End If
            Dim oItems As New SWbemObjectSet
            Dim adapter As NetworkInterface
            For Each adapter In NetworkInterface.GetAllNetworkInterfaces()
                Dim bytes As Byte() = adapter.GetPhysicalAddress.GetAddressBytes
                ' An adapter without a hardware address (loopback) has a NULL MACAddress in WMI.
                If bytes.Length = 6 AndAlso Array.Exists(bytes, Function(b) b <> 0) Then
                    oItems.Add(New SWbemObject(BitConverter.ToString(bytes).Replace("-", ":")))
                End If
            Next
            Return oItems
        End Function
    End Class

    Public Class SWbemObjectSet
        Inherits List(Of SWbemObject)
    End Class

    Public Class SWbemObject
        Private sMACAddress As String

        Public Sub New(ByVal sMAC As String)
            sMACAddress = sMAC
        End Sub

        Public ReadOnly Property MACAddress() As String
            Get
                MACAddress = sMACAddress
            End Get
        End Property
    End Class
End Namespace
