Imports System.Net.NetworkInformation 'this is for Mac address of  your PC
Imports System.Net
Imports System.Net.Dns  'This is for IP address of your PC
Imports System.Runtime.InteropServices
Imports WbemScripting

Namespace Catapult
    Public Class GARRALINNetworkClass

        ''' <summary>
        ''' A counter kept as a String; GetAnIpAddress resets it to 0 and adds 1 per address,
        ''' relying on implicit numeric conversion.
        ''' </summary>
        Private sIPAddressCtr As String = CStr(0)
        Private Declare Function GetIpAddrTable_API Lib "IpHlpApi" Alias "GetIpAddrTable" _
         (ByVal pIPAddrTable As VariantType, ByVal pdwSize As Long, _
          ByVal bOrder As Long) As Long
        ''' <summary>
        ''' One Ping instance is shared by PingIP and GetPingResult, and both send synchronously.
        ''' </summary>
        Private MyPing As New Ping()
        ''' <summary>
        ''' Host name or address used by DoPing and PingResult; set it through SetIPAddressToPing
        ''' before reading either.
        ''' </summary>
        Private sHostIP As String
        Private sMachineName As String = ""
        Private nIPToGet As Short
        ''' <summary>
        ''' One row per adapter. Rows are filled from 1 because Initialize increments the counter
        ''' before writing, so row 0 stays unused and rows 1 to 30 are available. Columns: 0 id, 1
        ''' name, 2 description, 3 operational status, 4 MAC, 5 to 7 gateways, 8 to 10 DNS servers.
        ''' </summary>
        Private sNICS(30, 10) As String
        Private nNICcounter As Short = 0
        ''' <summary>
        ''' The 1-based row chosen through SetNICNumberToWork; while it is 0 or negative, every
        ''' GetCurrentNIC property returns "FAILURE".
        ''' </summary>
        Private nNICNumberWorking As Short
        ''' <summary>
        ''' Address count from the most recent GetAnIpAddress call; it is 0 until one has run.
        ''' </summary>
        Private nIPCount As Short


        WriteOnly Property SetMachineName() As String
            Set(ByVal value As String)
                sMachineName = value
            End Set
        End Property

        ''' <summary>
        ''' Rebuilds the adapter table: the counter is reset, each adapter from
        ''' GetAllNetworkInterfaces takes the next row, and GetNumberOfNICS then reports how many
        ''' rows this call wrote. It must run before any GetCurrentNIC property has data to return.
        ''' </summary>
        Sub Initialize()
            ' Loop thru all NICs and get data
            Dim properties As IPGlobalProperties = IPGlobalProperties.GetIPGlobalProperties()
            Dim adapter As NetworkInterface
            Dim byGateway As Short
            Dim NICGateways As GatewayIPAddressInformation
            Dim p As IPAddress


            ' Loop thru all NICs, counted again from the first on each call
            nNICcounter = 0
            For Each adapter In NetworkInterface.GetAllNetworkInterfaces()

                ' INITIALZE NIC STUFF
                nNICcounter = nNICcounter + 1
                sNICS(nNICcounter, 0) = adapter.Id
                sNICS(nNICcounter, 1) = adapter.Name
                sNICS(nNICcounter, 2) = adapter.Description
                sNICS(nNICcounter, 3) = adapter.OperationalStatus 'up: 1, down: 2
                ' PhysicalAddress.ToString gives the hex digits with no separators, unlike the
                ' colon-separated form that GetLocalMACAddress returns from WMI.
                sNICS(nNICcounter, 4) = adapter.GetPhysicalAddress.ToString


                ' GATEWAYS

                ' Set for up to 3 gateways and 3 dns servers for the NIC

                byGateway = 4
                ' Blanking all three columns first means an adapter with fewer gateways shows
                ' empty strings there instead of values left from an earlier Initialize call.
                sNICS(nNICcounter, 5) = ""
                sNICS(nNICcounter, 6) = ""
                sNICS(nNICcounter, 7) = ""

                ' byGateway starts at 4 and is incremented before each write, so the first gateway
                ' lands in column 5.
                For Each NICGateways In adapter.GetIPProperties.GatewayAddresses
                    byGateway = byGateway + 1
                    sNICS(nNICcounter, byGateway) = NICGateways.Address.ToString
                Next

                ' DNS
                byGateway = 7
                sNICS(nNICcounter, 8) = ""
                sNICS(nNICcounter, 9) = ""
                sNICS(nNICcounter, 10) = ""

                ' Try block prevents errors from failed DNS with multiple NICS on system
                For Each p In adapter.GetIPProperties.DnsAddresses
                    byGateway = byGateway + 1
                    ' The counter starts at 7, so DNS servers land in columns 8 to 10. A fourth
                    ' address would index column 11, which is past the array's bounds; the Catch
                    ' then ends the loop, so only the first three are kept.
                    Try
                        sNICS(nNICcounter, byGateway) = p.ToString()
                    Catch
                        Exit For
                    End Try
                Next

            Next

        End Sub

        ''' <summary>
        ''' Third DNS server of the selected adapter, from column 10; it is empty when the adapter
        ''' has fewer than three.
        ''' </summary>
        Public ReadOnly Property GetCurrentNICDNS3() As String
            Get
                If nNICNumberWorking > 0 Then
                    GetCurrentNICDNS3 = sNICS(nNICNumberWorking, 10)
                Else
                    GetCurrentNICDNS3 = "FAILURE"
                End If
            End Get
        End Property

        Public ReadOnly Property GetCurrentNICDNS2() As String
            Get
                If nNICNumberWorking > 0 Then
                    GetCurrentNICDNS2 = sNICS(nNICNumberWorking, 9)
                Else
                    GetCurrentNICDNS2 = "FAILURE"
                End If
            End Get
        End Property

        Public ReadOnly Property GetCurrentNICDNS1() As String
            Get
                If nNICNumberWorking > 0 Then
                    GetCurrentNICDNS1 = sNICS(nNICNumberWorking, 8)
                Else
                    GetCurrentNICDNS1 = "FAILURE"
                End If
            End Get
        End Property

        ''' <summary>
        ''' Third gateway, from column 7; an empty string means the adapter has fewer gateways.
        ''' </summary>
        Public ReadOnly Property GetCurrentNICGateway3() As String
            Get
                If nNICNumberWorking > 0 Then
                    GetCurrentNICGateway3 = sNICS(nNICNumberWorking, 7)
                Else
                    GetCurrentNICGateway3 = "FAILURE"
                End If
            End Get
        End Property

        Public ReadOnly Property GetCurrentNICGateway2() As String
            Get
                If nNICNumberWorking > 0 Then
                    GetCurrentNICGateway2 = sNICS(nNICNumberWorking, 6)
                Else
                    GetCurrentNICGateway2 = "FAILURE"
                End If
            End Get
        End Property

        Public ReadOnly Property GetCurrentNICGateway1() As String
            Get
                If nNICNumberWorking > 0 Then
                    GetCurrentNICGateway1 = sNICS(nNICNumberWorking, 5)
                Else
                    GetCurrentNICGateway1 = "FAILURE"
                End If
            End Get
        End Property

        Public ReadOnly Property GetCurrentNICMAC() As String
            Get
                If nNICNumberWorking > 0 Then
                    GetCurrentNICMAC = sNICS(nNICNumberWorking, 4)
                Else
                    GetCurrentNICMAC = "FAILURE"
                End If
            End Get
        End Property

        ''' <summary>
        ''' Holds the OperationalStatus enum converted to a String by Initialize, so it reads as a
        ''' number.
        ''' </summary>
        Public ReadOnly Property GetCurrentNICStatus() As String
            Get
                If nNICNumberWorking > 0 Then
                    GetCurrentNICStatus = sNICS(nNICNumberWorking, 3)
                Else
                    GetCurrentNICStatus = "FAILURE"
                End If
            End Get
        End Property

        Public ReadOnly Property GetCurrentNICDescription() As String
            Get
                If nNICNumberWorking > 0 Then
                    GetCurrentNICDescription = sNICS(nNICNumberWorking, 2)
                Else
                    GetCurrentNICDescription = "FAILURE"
                End If
            End Get
        End Property

        Public ReadOnly Property GetCurrentNICName() As String
            Get
                If nNICNumberWorking > 0 Then
                    GetCurrentNICName = sNICS(nNICNumberWorking, 1)
                Else
                    GetCurrentNICName = "FAILURE"
                End If
            End Get
        End Property

        Public ReadOnly Property GetCurrentNICID() As String
            Get
                If nNICNumberWorking > 0 Then
                    GetCurrentNICID = sNICS(nNICNumberWorking, 0)
                Else
                    GetCurrentNICID = "FAILURE"
                End If
            End Get
        End Property

        ''' <summary>
        ''' Valid values run from 1 to GetNumberOfNICS; the value is stored unchecked, and each
        ''' getter indexes the table with it.
        ''' </summary>
        Public WriteOnly Property SetNICNumberToWork() As Short
            Set(ByVal value As Short)
                nNICNumberWorking = value

            End Set
        End Property

        Public ReadOnly Property GetNumberOfNICS() As Short
            Get
                GetNumberOfNICS = nNICcounter
            End Get
        End Property

        ''' <summary>
        ''' Takes an Object and assigns it to a String field, so the value is converted to a String
        ''' at this point.
        ''' </summary>
        Public WriteOnly Property SetIPAddressToPing() As Object
            Set(ByVal value As Object)
                sHostIP = value
            End Set
        End Property

        Public ReadOnly Property DoPing() As String
            Get
                DoPing = PingIP(sHostIP)
            End Get
        End Property

        Public ReadOnly Property PingResult() As String
            Get
                PingResult = GetPingResult(sHostIP)
            End Get
        End Property

        ''' <summary>
        ''' Returns a readable line on success, e.g. "OK--roundtrip time = 12 milliseconds", and the
        ''' status name, such as "TimedOut", otherwise. Exceptions thrown by Send, for example for a
        ''' host that cannot be resolved, reach the caller.
        ''' </summary>
        Function PingIP(ByVal sip As String) As String
            Dim reply As PingReply
            reply = MyPing.Send(sip)
            If reply.Status = IPStatus.Success Then
                PingIP = "OK--roundtrip time = " & reply.RoundtripTime.ToString & " milliseconds"
            Else
                PingIP = reply.Status.ToString
            End If

        End Function

        ''' <summary>
        ''' Unlike PingIP, success returns only the millisecond count, e.g. "12", and failure uses
        ''' the numeric status, so a timeout reads "Failed: 11010". Each call sends its own ping.
        ''' </summary>
        Public Function GetPingResult(ByVal sip As String) As String
            Dim reply As PingReply
            reply = MyPing.Send(sip)
            If reply.Status = IPStatus.Success Then
                GetPingResult = reply.RoundtripTime.ToString
            Else
                GetPingResult = "Failed: " & CStr(reply.Status)
            End If
        End Function

        ''' <summary>
        ''' Queries WMI for adapters that report a MAC and whose Manufacturer is not 'Microsoft',
        ''' and returns the first one found; returns an empty string when the query yields no rows.
        ''' </summary>
        Public Function GetLocalMACAddress() As String
            Dim objWMIService As Object
            Dim objItems As SWbemObjectSet
            Dim objItem As SWbemObject
            GetLocalMACAddress = ""

            objWMIService = GetObject("winmgmts:")
            objItems = objWMIService.ExecQuery("SELECT MACAddress FROM Win32_NetworkAdapter WHERE ((MACAddress Is Not NULL) AND (Manufacturer <> 'Microsoft'))")
            For Each objItem In objItems
                Return CObj(objItem).MACAddress
            Next
        End Function

        ''' <summary>
        ''' The 1-based position GetNextIP will fetch; nothing in the class advances it after a
        ''' read.
        ''' </summary>
        WriteOnly Property NextIPToGet() As Short
            Set(ByVal value As Short)
                nIPToGet = value
            End Set
        End Property

        Public ReadOnly Property GetFirstIP() As String
            Get
                GetFirstIP = GetAnIpAddress(1)
            End Get
        End Property

        Public ReadOnly Property GetNextIP() As String
            Get
                GetNextIP = GetAnIpAddress(nIPToGet)
            End Get
        End Property

        Public ReadOnly Property GetNumberOfIPs() As Short
            Get
                GetNumberOfIPs = nIPCount
            End Get
        End Property

        Public Function GetAnIpAddress(ByVal nIPNumber As Short) As String
            Dim objIPHE As IPHostEntry

            objIPHE = GetHostByName(sMachineName)
            sIPAddressCtr = 0
            nIPCount = objIPHE.AddressList.Length
            If (nIPNumber > objIPHE.AddressList.Length) Then
                GetAnIpAddress = ""
            Else
                Dim ip As IPAddress

                For Each ip In objIPHE.AddressList
                    sIPAddressCtr = sIPAddressCtr + 1
                    If sIPAddressCtr = nIPNumber Then
                        Return ip.ToString()
                    End If
                Next
                GetAnIpAddress = "00.00.00.00"
            End If
        End Function

    End Class
End Namespace
