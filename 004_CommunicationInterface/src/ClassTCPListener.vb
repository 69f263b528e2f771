Imports System.Net.Sockets
Imports System.Net
Public Class ClassTCPListener
    Public Event OnLine()
    Public Event OffLine()
    Public Event GotCommand(ByVal Client As Socket, ByVal Command As String)
    Public Event ClientConnected(ByVal Client As Socket)
    Const BUFF_SIZE As Integer = 1024
    Private _Listener As Socket = Nothing
    Private _IPHostInfo As IPHostEntry = Nothing
    Private _IPAddress As IPAddress = Nothing
    Private _LocalEndPoint As IPEndPoint = Nothing
    Private _ConnectionState As ClassScale.CommunicationStatus = ClassScale.CommunicationStatus.OffLine
    Private _CommandTerminator As String = String.Empty
    Private _ReceivingSuffix As String = String.Empty
    Private _Answer As String = String.Empty
    Private _Accept As Boolean = False
    Public ReadOnly Property CommunicationStatus() As ClassScale.CommunicationStatus
        Get
            Return _ConnectionState
        End Get
    End Property
    ''' <summary>
    ''' Returns True once bound and listening. On failure it logs, raises OffLine and returns False.
    ''' </summary>
    Public Function StartListen(ByVal IPAddress As String, ByVal TCPPort As Integer, ByVal MaxPendingConnectionQueueLenght As Integer, ByVal CommandTerminator As String, ByVal ReceivingSuffix As String) As Boolean
        ' Closes any earlier listener first, so calling this again rebinds to the new address and
        ' port.
        If _Listener IsNot Nothing Then
            If _Listener.Connected Then _Listener.Disconnect(False)
            _Listener.Close()
            _Listener = Nothing
        End If
        _Listener = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
        If _Listener IsNot Nothing Then
            Try
                ' Only an entry whose text equals the given address is used. If none matches,
                ' building the endpoint throws and the catch reports OffLine.
                _IPHostInfo = Dns.GetHostEntry(IPAddress)
                For Each IP As IPAddress In _IPHostInfo.AddressList
                    If IP.ToString = IPAddress Then
                        _IPAddress = IP
                        Exit For
                    End If
                Next
                _LocalEndPoint = New IPEndPoint(_IPAddress, TCPPort)
                _Listener.Bind(_LocalEndPoint)
                _Listener.Listen(MaxPendingConnectionQueueLenght)
                _CommandTerminator = CommandTerminator
                _ReceivingSuffix = ReceivingSuffix
                _Accept = True
                Dim T As New System.Threading.Thread(AddressOf Listen)
                ' A background thread does not keep the process alive on exit.
                T.IsBackground = True
                _ConnectionState = ClassScale.CommunicationStatus.OnLine
                T.Start() : RaiseEvent OnLine()
                Return True
            Catch Ex As Exception
                FileLog(Ex)
                RaiseEvent OffLine()
                _ConnectionState = ClassScale.CommunicationStatus.OffLine
                Return False
            End Try
        Else
            Return False
        End If
    End Function
    Public Sub StopListen()
        If _Listener IsNot Nothing Then
            Try
                If _Listener IsNot Nothing Then
                    If _Listener.Connected Then
                        _Listener.Disconnect(True)
                        _Listener.Shutdown(SocketShutdown.Both)
                    End If
                End If
                _Listener.Close()
                _Listener = Nothing
                RaiseEvent OffLine()
            Catch ex As Exception
            End Try
        End If
        _Accept = False
        _ConnectionState = ClassScale.CommunicationStatus.OffLine
    End Sub
    Private Sub Listen()
        Try
            ' Accept blocks. Closing the listener makes it throw, and the empty catch ends this
            ' thread.
            While _Accept
                Dim NewClient As Socket = Nothing
                NewClient = _Listener.Accept : RaiseEvent ClientConnected(NewClient)
                Dim State As New ClientState With {.Client = NewClient}
                NewClient.BeginReceive(State.Buffer, 0, State.Buffer.Length, SocketFlags.None, New AsyncCallback(AddressOf Me.ReceiveCallBack), State)
            End While
        Catch Ex As Exception
        End Try
    End Sub
    Private Class ClientState
        Public Client As Socket
        ''' <summary>
        ''' VB sizes the array by upper bound, so this holds BUFF_SIZE + 1 = 1025 bytes.
        ''' </summary>
        Public Buffer(BUFF_SIZE) As Byte
        Public Received As String = String.Empty
    End Class
    Private Sub ReceiveCallBack(ByVal InterfaceAsyncResult As IAsyncResult)
        Try
            Dim State = CType(InterfaceAsyncResult.AsyncState, ClientState)
            Dim InterfaceSocket = State.Client
            Dim BytesReceived As Integer = InterfaceSocket.EndReceive(InterfaceAsyncResult)
            Dim ByteIP As Byte() = CType(InterfaceSocket.RemoteEndPoint, IPEndPoint).Address.GetAddressBytes
            Dim Cnt As Integer = 0
            Dim RemoteAddress As String = ""
            For Cnt = 0 To ByteIP.Length - 1
                RemoteAddress &= ByteIP(Cnt).ToString & "."
            Next
            If RemoteAddress.EndsWith(".") Then RemoteAddress = RemoteAddress.Substring(0, RemoteAddress.LastIndexOf("."))
            ' Once over 255 characters, only text from the last suffix onward is kept, or none if there is no suffix.
            If State.Received.Length > 255 Then State.Received = If(State.Received.LastIndexOf(_ReceivingSuffix) < 0, String.Empty, State.Received.Substring(State.Received.LastIndexOf(_ReceivingSuffix)))
            ' Zero bytes means the peer closed. No new receive is posted, so that client gets no
            ' further commands.
            If BytesReceived > 0 Then
                State.Received &= System.Text.Encoding.ASCII.GetString(State.Buffer, 0, BytesReceived)
                While _ReceivingSuffix IsNot Nothing AndAlso State.Received.IndexOf(_ReceivingSuffix) <> -1
                    Dim dtnow As Date = Now
                    ' Every complete command is taken per receive. With suffix CRLF, "W1" CRLF
                    ' "W2" CRLF gives "W1" and then "W2".
                    Dim Command As String = State.Received.Substring(0, State.Received.IndexOf(_ReceivingSuffix))
                    State.Received = State.Received.Substring(State.Received.IndexOf(_ReceivingSuffix) + _ReceivingSuffix.Length)
                    RaiseEvent GotCommand(InterfaceSocket, Command)
                    If _ReceivingSuffix.Length = 0 Then Exit While
                End While
                ' After StopListen clears _Accept, the next data disconnects the client instead of
                ' re-arming.
                If _Accept Then
                    InterfaceSocket.BeginReceive(State.Buffer, 0, State.Buffer.Length, SocketFlags.None, New AsyncCallback(AddressOf Me.ReceiveCallBack), State)
                Else
                    InterfaceSocket.Disconnect(False)
                    InterfaceSocket.Close()
                    InterfaceSocket = Nothing
                End If
            Else
                InterfaceSocket.Close()
            End If
        Catch Ex As Exception
        End Try
    End Sub
    Public Sub SendAnswer(ByVal Client As Socket, ByVal Answer As String)
        ' Empty answers and missing clients send nothing.
        If Answer.Length > 0 And Client IsNot Nothing Then
            Try
                ' ASCII encoding turns non-ASCII characters into "?".
                If Client.Connected Then Client.Send(System.Text.Encoding.ASCII.GetBytes(Answer & _CommandTerminator))
            Catch Ex As Exception
            End Try
        End If
    End Sub
End Class
