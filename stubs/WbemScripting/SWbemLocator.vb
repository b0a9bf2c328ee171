' Stand-in for Windows' WMI scripting library (WbemScripting.SWbemLocator), which this machine
' lacks. It answers the one query the program asks, the network adapters with a MAC address,
' from this machine's own network interfaces. CreateObject finds it by its ProgId in the
' program's folder.
<ProgId("WbemScripting.SWbemLocator")>
Public Class SWbemLocator
    ''' <summary>The local root\cimv2 service.</summary>
    Public Function ConnectServer() As SWbemServices
        Return New SWbemServices
    End Function
End Class

Public Class SWbemServices
    Public Const AdapterQuery As String = "SELECT * FROM Win32_NetworkAdapter WHERE MACAddress IS NOT NULL"

    ''' <summary>
    ''' One Win32_NetworkAdapter per interface with a hardware address; any other query is refused
    ''' with WMI's "Invalid query" (0x80041017).
    ''' </summary>
    Public Function ExecQuery(ByVal query As String) As List(Of Win32_NetworkAdapter)
        If query <> AdapterQuery Then Throw New COMException("Invalid query", &H80041017)
        Dim adapters As New List(Of Win32_NetworkAdapter)
        For Each ni In NetworkInterface.GetAllNetworkInterfaces()
            Dim bytes = ni.GetPhysicalAddress().GetAddressBytes()
            If bytes.Any(Function(b) b <> 0) Then
                adapters.Add(New Win32_NetworkAdapter With {
                    .MACAddress = String.Join(":", bytes.Select(Function(b) b.ToString("X2"))),
                    .Name = ni.Name})
            End If
        Next
        Return adapters
    End Function
End Class

Public Class Win32_NetworkAdapter
    ''' <summary>As WMI writes it, e.g. "00:1A:2B:3C:4D:5E".</summary>
    Public Property MACAddress As String
    Public Property Name As String
End Class
