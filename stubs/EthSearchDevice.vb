' STAND-IN for the Ethernet device-discovery library that FormAutomaticSearch (004) uses, which
' can't be had. It does no network discovery: it probes only the addresses named by the setting
' ETH_SEARCH_ADDRESSES (environment variable, comma-separated; default 127.0.0.1, this machine)
' on the device ports the caller uses (2001 for Digi, 23 for SethDin), and raises the events the
' caller handles. It is compiled into 004 (see 004's project file).
Imports System.Net.Sockets
Imports System.Threading

Public Class EthSearchDevice

    Public Enum eDeviceType
        Unknown
        Digi
        SethDin
    End Enum

    Public Enum eEthType
        TCP
        UDP
    End Enum

    Public Class DeviceInfo
        Public Property DeviceType As eDeviceType = eDeviceType.Unknown
        Public Property AddressIP As String = String.Empty
        Public Property EthType As eEthType = eEthType.TCP
    End Class

    Public Event SearchStarted()
    Public Event FindDevice(ByVal Device As DeviceInfo)
    Public Event SearchCompleted(ByVal DeviceNumberFounded As Integer)

    Public Property TimeoutSeconds As Integer = 10

    Private _Stop As Boolean = False

    ''' <summary> Probes the configured addresses; the events come from this thread. </summary>
    Public Sub StartSearch(ByVal Type As eDeviceType)
        _Stop = False
        RaiseEvent SearchStarted()
        Dim found As Integer = 0
        Dim setting As String = Environment.GetEnvironmentVariable("ETH_SEARCH_ADDRESSES")
        If String.IsNullOrEmpty(setting) Then setting = "127.0.0.1"
        Dim until As Date = Now.AddSeconds(TimeoutSeconds)
        For Each address As String In setting.Split(","c).Select(Function(a) a.Trim()).Where(Function(a) a <> "")
            For Each probe As KeyValuePair(Of eDeviceType, Integer) In {New KeyValuePair(Of eDeviceType, Integer)(eDeviceType.Digi, 2001), New KeyValuePair(Of eDeviceType, Integer)(eDeviceType.SethDin, 23)}
                If _Stop OrElse Now > until Then Exit For
                If Type <> eDeviceType.Unknown AndAlso Type <> probe.Key Then Continue For
                If Answers(address, probe.Value) Then
                    found += 1
                    RaiseEvent FindDevice(New DeviceInfo With {.DeviceType = probe.Key, .AddressIP = address})
                    Exit For
                End If
            Next
        Next
        RaiseEvent SearchCompleted(found)
    End Sub

    Public Sub StopSearch()
        _Stop = True
    End Sub

    Private Shared Function Answers(ByVal address As String, ByVal port As Integer) As Boolean
        Try
            Using client As New TcpClient()
                Return client.ConnectAsync(address, port).Wait(1000) AndAlso client.Connected
            End Using
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
