' Sends and receives UDP datagrams through one unbound UdpClient and exposes them through both the
' port and the reader interfaces. Connect passes this instance to ModuleUDPRxManager, sends an
' empty datagram to the remote endpoint so the socket gets a local port, then marks the object
' Connected and raises the connection events. Write encodes a string with Enc and sends it as one
' datagram. Incoming datagrams reach the shared queue _bufferCol either pushed through
' ReceivedData or polled by Read. Read then hands them out one per call, oldest first, on the
' thread that created _SyncObject.
Imports System
Imports System.Text
Imports System.Net
Imports System.Net.Sockets

Public Class ClassUDPCommunication
    Implements InterfacePort
    Implements InterfaceReader

    ''' <summary>
    ''' Each connection change raises a port event and its reader counterpart together, so listeners
    ''' on either interface see the same changes.
    ''' </summary>
    Public Event GotConnection As InterfacePort.GotConnectionEventHandler Implements InterfacePort.GotConnection
    Public Event GotDisconnection As InterfacePort.GotDisconnectionEventHandler Implements InterfacePort.GotDisconnection
    Public Event GotConnectionError As InterfacePort.GotConnectionErrorEventHandler Implements InterfacePort.GotConnectionError
    Public Event GotDisconnectionError As InterfacePort.GotDisconnectionErrorEventHandler Implements InterfacePort.GotDisconnectionError
    Public Event GotAnswer As InterfacePort.GotAnswerEventHandler Implements InterfacePort.GotAnswer
    Public Event GotTimeout As InterfacePort.GotTimeoutEventHandler Implements InterfacePort.GotTimeout
    Public Event GotNoAnswer As InterfacePort.GotNoAnswerEventHandler Implements InterfacePort.GotNoAnswer

    'Reader
    Private Event GotReaderConnection As InterfaceReader.GotConnectionEventHandler Implements InterfaceReader.GotConnection
    Private Event GotReaderDisconnection As InterfaceReader.GotDisconnectionEventHandler Implements InterfaceReader.GotDisconnection
    Private Event GotReaderData As InterfaceReader.GotDataEventHandler Implements InterfaceReader.GotData
    Private Event GotReaderConnectionError As InterfaceReader.GotConnectionErrorEventHandler Implements InterfaceReader.GotConnectionError

    Private _ConnectionState As ClassScale.CommunicationStatus
    Private _RemoteIP As String = "127.0.0.1"
    ''' <summary>
    ''' After Connect this is overwritten with the port the operating system assigned to the socket.
    ''' </summary>
    Private _LocalPort As Integer = 80
    Private _RemotePort As Integer = 80
    Private _State As ClassScale.CommunicationStatus = ClassScale.CommunicationStatus.Disconnected
    ''' <summary>
    ''' FIFO queue of whole datagrams, one array per datagram; it is locked by both ReceivedData and
    ''' Read.
    ''' </summary>
    Private _bufferCol As List(Of Byte())
    ''' <summary>
    ''' Created unbound; the first Send in Connect binds it implicitly to an ephemeral local port.
    ''' </summary>
    Private _UdpClient As UdpClient = New UdpClient()
    Private _ClientEp As IPEndPoint = Nothing
    Private _SentCommand As String = String.Empty
    ''' <summary>
    ''' Used only for InvokeRequired and Invoke, so Read and ReceivedData run on the thread that
    ''' created this object.
    ''' </summary>
    Private _SyncObject As System.Windows.Forms.Control = New System.Windows.Forms.Control
    ''' <summary>
    ''' Any address and port: Read accepts a datagram from any sender, and Receive overwrites this
    ''' with that sender's endpoint.
    ''' </summary>
    Private _ReciveEp As IPEndPoint = New IPEndPoint(IPAddress.Any, 0)
    Private Enc As Encoding = Encoding.GetEncoding(1252)

    Property LocalPort() As Integer
        Get
            Return _LocalPort
        End Get
        Set(ByVal Value As Integer)
            If _State <> ClassScale.CommunicationStatus.Disconnected Then
                Throw New Exception("Must be idle to change the local port")
            Else
                _LocalPort = Value
            End If
        End Set
    End Property
    Property RemotePort() As Integer
        Get
            Return _RemotePort
        End Get
        Set(ByVal Value As Integer)
            ' Unlike LocalPort and RemoteIP, the remote port may change in any state other than
            ' Connected.
            If _State = ClassScale.CommunicationStatus.Connected Then
                Throw New Exception("Can't be connected to a server and change the remote port.")
            Else
                _RemotePort = Value
            End If
        End Set
    End Property

    Property RemoteIP() As String
        Get
            Return _RemoteIP
        End Get
        Set(ByVal Value As String)
            If _State <> ClassScale.CommunicationStatus.Disconnected Then
                Throw New Exception("Must be closed to set the remote ip.")
            Else
                _RemoteIP = Value
            End If
        End Set
    End Property


    Public ReadOnly Property ConnectionState() As ClassScale.CommunicationStatus Implements InterfacePort.CommunicationStatus
        Get
            Return _State
        End Get
    End Property

    Public Property ReadTimeOut As Integer Implements CommunicationInterface.InterfacePort.ReadTimeOut
    Public Property WriteTimeOut As Integer Implements CommunicationInterface.InterfacePort.WriteTimeOut

    Public ReadOnly Property LocalIP() As String
        Get
            Dim strHostName As String
            Dim hostent As IPHostEntry
            strHostName = Dns.GetHostName()
            hostent = Dns.GetHostEntry(strHostName)
            ' Takes the first entry of the host's address list, which can be an IPv6 address
            ' depending on the machine.
            Return DirectCast(hostent.AddressList.GetValue(0), IPAddress).ToString()
        End Get
    End Property

    Public Property ConnectionTimeOut As Integer Implements CommunicationInterface.InterfacePort.ConnectionTimeOut

    Sub New()
        Me.New(80)
    End Sub

    Public Sub New(ByVal Port As Long)
        Me.New("127.0.0.1", Port)
    End Sub

    Public Sub New(ByVal IP As String)
        Me.New(IP, 80)
    End Sub

    Public Sub New(ByVal IP As String, ByVal Port As Long)
        _RemoteIP = IP
        ' CInt throws OverflowException beyond the Integer range; other invalid ports only fail
        ' later, when Connect builds the IPEndPoint.
        _RemotePort = CInt(Port)

        'Update the UDP RX data structures
        _bufferCol = New List(Of Byte())
    End Sub
    ''' <summary>
    ''' The only place _State changes; it raises no events itself.
    ''' </summary>
    Private Sub ChangeState(ByVal new_state As ClassScale.CommunicationStatus)
        _State = new_state
    End Sub
    Private m_CodePage As Int32 = -1
    Public Property CodePage() As Int32 Implements CommunicationInterface.InterfacePort.CodePage
        Get
            Return m_CodePage
        End Get
        Set(value As Int32)
            m_CodePage = value
            ' For example, 65001 selects UTF-8 and -1 restores 1252; an unknown page makes
            ' GetEncoding throw after m_CodePage was already stored, leaving Enc unchanged.
            If m_CodePage > -1 Then
                Enc = System.Text.Encoding.GetEncoding(m_CodePage)
            Else
                Enc = System.Text.Encoding.GetEncoding(1252)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Failures are reported through the connection-error events and the False result; ErrorMessage
    ''' is not written.
    ''' </summary>
    Public Function Connect(ByRef ErrorMessage As String) As Boolean Implements InterfacePort.Connect, InterfaceReader.Connect
        If _State = ClassScale.CommunicationStatus.Connected Then
            OnGotConnectionError("Already open, must be closed first")
            Return False
        End If

        Try
            'Connect to the udp port reception
            ModuleUDPRxManager.ConnectUDPClient(Me)

            ' IPAddress.Parse accepts only a literal address, so a host name throws here and ends
            ' in the Catch as a connection error.
            _ClientEp = New IPEndPoint(IPAddress.Parse(_RemoteIP), _RemotePort)

            ' The empty datagram makes the socket bind, so the next line can read the assigned
            ' local port.
            Dim b As Byte() = New Byte(-1) {}
            ' send data
            _UdpClient.Send(b, b.Length, _ClientEp)
            _LocalPort = (CType(_UdpClient.Client.LocalEndPoint, IPEndPoint)).Port
            ClientFinalizeConnection()

            Return True
        Catch ex As Exception
            ChangeState(ClassScale.CommunicationStatus.Disconnected)
            OnGotConnectionError(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' The disconnection events are raised before the state changes, so handlers still see the
    ''' previous state; they fire even if the port was already disconnected.
    ''' </summary>
    Public Function Close(ByRef ErrorMessage As String) As Boolean Implements InterfacePort.Disconnect, InterfaceReader.Disconnect
        Try
            Select Case _State
                Case ClassScale.CommunicationStatus.Connected
                    'Stop the rx process
                    ModuleUDPRxManager.DisconnectUDPClient(Me)
                Case ClassScale.CommunicationStatus.Disconnected

            End Select
            RaiseEvent GotDisconnection(Me)
            RaiseEvent GotReaderDisconnection(Me)
            ChangeState(ClassScale.CommunicationStatus.Disconnected)
            Return True
        Catch ex As Exception
            ChangeState(ClassScale.CommunicationStatus.Disconnected)
            OnGotDisconnectionError(ex.Message)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Data must not be Nothing, since GetBytes throws on a null string; the last string written is
    ''' kept in _SentCommand.
    ''' </summary>
    Public Function Write(ByVal Data As String) As Boolean Implements InterfacePort.Write
        Dim b() As Byte = Enc.GetBytes(Data)
        _SentCommand = Data
        Return SendBytes(b)
    End Function
    ''' <summary>
    ''' When not Connected, nothing is sent and False is returned. A failed send closes the port, so
    ''' callers receive disconnection events as well as False.
    ''' </summary>
    Private Function SendBytes(ByVal Data As Byte()) As Boolean Implements InterfacePort.WriteBytes
        Dim ret As Boolean = False
        Select Case _State
            Case ClassScale.CommunicationStatus.Connected
                Try
                    _UdpClient.Send(Data, Data.Length, _ClientEp)
                    ret = True
                Catch ex As Exception
                    ret = False
                    Close(ex.Message)
                    ModuleUDPRxManager.DisconnectUDPClient(Me)
                    ChangeState(ClassScale.CommunicationStatus.Disconnected)
                End Try

        End Select

        Return ret
    End Function
    Delegate Function Read_Delegate() As String

    ''' <summary>
    ''' Off the creating thread, the method re-enters itself through Invoke and returns that call's
    ''' string.
    ''' </summary>
    Public Function Read() As String Implements InterfaceReader.Read, InterfacePort.Read
        If _SyncObject.InvokeRequired Then
            Dim d As Read_Delegate = AddressOf Read
            Return CStr(_SyncObject.Invoke(d))
        End If
        Dim b() As Byte = (New Byte() {})

        SyncLock _bufferCol
            ' Available > 0 guarantees Receive will not block; exactly one datagram is taken and
            ' queued behind any pushed by ReceivedData.
            If (_UdpClient.Client.Available > 0) Then
                _bufferCol.Add(_UdpClient.Receive(_ReciveEp))
            End If
            If Not IsNothing(_bufferCol) AndAlso _bufferCol.Count > 0 Then
                GetData(b)
            End If
        End SyncLock

        ' An empty queue yields an empty array and so "". With two queued datagrams "AB" and "C",
        ' the first call returns "AB" and the second returns "C".
        Return Enc.GetString(b)

    End Function

    ''' <summary>
    ''' Must be called with _bufferCol locked; a Nothing entry is dropped and bytes is left as
    ''' passed in.
    ''' </summary>
    Private Sub GetData(ByRef bytes() As Byte)
        If _bufferCol.Count = 0 Then 'nothing to do here
            Return
        End If

        If _bufferCol.Count > 0 Then
            Dim val As Byte() = _bufferCol(0)
            _bufferCol.RemoveAt(0)
            If Not val Is Nothing Then
                ' UBound gives Length - 1, so the array matches the datagram size; a zero-length
                ' datagram gives UBound -1 and an empty array.
                ReDim bytes(UBound(val))
                val.CopyTo(bytes, 0)
            End If
        End If
    End Sub

    Public Function ReadByte() As Byte() Implements InterfacePort.ReadByte
        Return Nothing
    End Function
    Public Sub TryReconnect() Implements InterfacePort.TryReconnect

    End Sub
    ''' <summary>
    ''' The state is set before the events are raised, so handlers already see Connected.
    ''' </summary>
    Private Sub ClientFinalizeConnection()
        ChangeState(ClassScale.CommunicationStatus.Connected)
        RaiseEvent GotConnection(Me)
        RaiseEvent GotReaderConnection(Me)
    End Sub
    Delegate Sub ReceivedData_Delegate(ByVal data() As Byte)
    ''' <summary>
    ''' Invoke blocks until the queued add finishes on the owning thread, so datagrams keep their
    ''' arrival order.
    ''' </summary>
    Public Sub ReceivedData(ByVal data() As Byte)
        If _SyncObject.InvokeRequired Then
            Dim d As ReceivedData_Delegate = AddressOf ReceivedData
            _SyncObject.Invoke(d, New Object() {data})
        Else
            SyncLock _bufferCol
                _bufferCol.Add(data)
            End SyncLock
        End If
    End Sub


    ''' <summary>
    ''' _State is not changed here; callers set it themselves where needed.
    ''' </summary>
    Private Sub OnGotConnectionError(ByVal ex As String)
        _ConnectionState = ClassScale.CommunicationStatus.Disconnected

        RaiseEvent GotConnectionError(Me, ex)
        RaiseEvent GotReaderConnectionError(Me, ex)
    End Sub
    Private Sub OnGotDisconnection()
        _ConnectionState = ClassScale.CommunicationStatus.Disconnected

        RaiseEvent GotDisconnection(Me)
        RaiseEvent GotReaderDisconnection(Me)
    End Sub
    ''' <summary>
    ''' Unlike the other helpers, no reader event accompanies this one.
    ''' </summary>
    Private Sub OnGotDisconnectionError(ByVal ex As String)
        _ConnectionState = ClassScale.CommunicationStatus.Disconnected

        RaiseEvent GotDisconnectionError(Me, ex)
    End Sub
End Class
