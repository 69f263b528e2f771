' Provides a TCP client port that implements both InterfacePort and InterfaceReader over one
' socket, so a caller using either interface drives the same connection. Connect resolves the
' host, opens a new IPv4 socket, and waits up to ConnectionTimeOut for the asynchronous connect.
' It then pauses about half a second and discards any bytes already received. Write and WriteBytes
' send on that socket, reconnecting first if it dropped, while Read and ReadByte collect only what
' is already buffered and never wait. Each connection change is reported through the port events
' and again through the reader events, and _DontDisconnect lets TryReconnect silence Connect's
' failure handling.
Imports System.Net.Sockets
Imports System.Net
Imports System.Text
Imports System.Threading

Public Class ClassTCPCommunication
    Implements InterfacePort
    Implements InterfaceReader

    Public Event GotConnection As InterfacePort.GotConnectionEventHandler Implements InterfacePort.GotConnection
    Public Event GotDisconnection As InterfacePort.GotDisconnectionEventHandler Implements InterfacePort.GotDisconnection
    Public Event GotConnectionError As InterfacePort.GotConnectionErrorEventHandler Implements InterfacePort.GotConnectionError
    Public Event GotDisconnectionError As InterfacePort.GotDisconnectionErrorEventHandler Implements InterfacePort.GotDisconnectionError
    Public Event GotAnswer As InterfacePort.GotAnswerEventHandler Implements InterfacePort.GotAnswer
    Public Event GotTimeout As InterfacePort.GotTimeoutEventHandler Implements InterfacePort.GotTimeout
    Public Event GotNoAnswer As InterfacePort.GotNoAnswerEventHandler Implements InterfacePort.GotNoAnswer

    ''' <summary>
    ''' These events are Private but bound to InterfaceReader, so they are reached only through that
    ''' interface; each place that raises GotConnection, GotDisconnection or GotConnectionError also
    ''' raises its reader counterpart here.
    ''' </summary>
    Private Event GotReaderConnection As InterfaceReader.GotConnectionEventHandler Implements InterfaceReader.GotConnection
    Private Event GotReaderDisconnection As InterfaceReader.GotDisconnectionEventHandler Implements InterfaceReader.GotDisconnection
    Private Event GotReaderData As InterfaceReader.GotDataEventHandler Implements InterfaceReader.GotData
    Private Event GotReaderConnectionError As InterfaceReader.GotConnectionErrorEventHandler Implements InterfaceReader.GotConnectionError

    ''' <summary>
    ''' Connect replaces this with a new socket and Disconnect sets it to Nothing, so Write,
    ''' WriteBytes, Read and ReadByte all test it before use.
    ''' </summary>
    Private WithEvents _Socket As Socket
    Private _EndPoint As IPEndPoint
    ''' <summary>
    ''' Becomes Connected only at the end of a successful Connect; Disconnect, OnGotConnectionError
    ''' and OnGotDisconnection set it back to Disconnected.
    ''' </summary>
    Private _ConnectionState As ClassScale.CommunicationStatus = ClassScale.CommunicationStatus.Disconnected

    Private _RemoteHostAddress As String = String.Empty
    ''' <summary>
    ''' Kept as text and converted to an integer only when Connect builds the endpoint, so a
    ''' non-numeric port fails there and goes through Connect's error path.
    ''' </summary>
    Private _RemoteHostPort As String = String.Empty
    Private _UseProxy As Boolean
    Private _ProxyAddress As String = String.Empty
    Private _ProxyPort As String = String.Empty
    Private _Command As String = String.Empty
    Private _Answer As String = String.Empty
    ''' <summary>
    ''' Set only by TryReconnect; while it is True a failing Connect skips Disconnect and the error
    ''' events, and Connect clears it again on that failure path.
    ''' </summary>
    Private _DontDisconnect As Boolean = False
    ''' <summary>
    ''' Milliseconds passed to WaitOne in Connect; with the default of 100, a server that takes 300
    ''' ms to accept is reported as "Cannot connect".
    ''' </summary>
    Private _ConnectionTimeOut As Int32 = 100
    ''' <summary>
    ''' Encodes outgoing text in Write and decodes incoming bytes in Read; starts as code page 1252
    ''' and is replaced by the CodePage setter.
    ''' </summary>
    Private Enc As Encoding = Encoding.GetEncoding(1252)


    ''' <summary>
    ''' Shared, so all instances use one event; each Connect replaces it, and the Shared
    ''' ConnectCallback signals whichever event is current.
    ''' </summary>
    Private Shared connectDone As ManualResetEvent = Nothing

    Public Property RemoteHostAddress() As String
        Get
            Return _RemoteHostAddress
        End Get
        Set(ByVal vRemoteHostAddress As String)
            _RemoteHostAddress = vRemoteHostAddress
        End Set
    End Property

    Public Property RemoteHostPort() As String
        Get
            Return _RemoteHostPort
        End Get
        Set(ByVal vRemoteHostPort As String)
            _RemoteHostPort = vRemoteHostPort
        End Set
    End Property

    Public Property ProxyAddress() As String
        Get
            Return _ProxyAddress
        End Get
        Set(ByVal vProxyAddress As String)
            _ProxyAddress = vProxyAddress
        End Set
    End Property

    Public Property ProxyPort() As String
        Get
            Return _ProxyPort
        End Get
        Set(ByVal vProxyPort As String)
            _ProxyPort = vProxyPort
        End Set
    End Property

    ReadOnly Property ConnectionState() As ClassScale.CommunicationStatus Implements InterfacePort.CommunicationStatus
        Get
            Return _ConnectionState
        End Get
    End Property

    Public Property ReadTimeOut() As Integer Implements InterfacePort.ReadTimeOut
        Get
            ' Returns 0 when there is no socket; the setter writes straight to the socket, so it
            ' needs a socket to exist, and Connect resets both timeouts to 2000 ms on every new
            ' socket.
            If _Socket Is Nothing Then Return 0
            Return _Socket.ReceiveTimeout
        End Get
        Set(ByVal value As Integer)
            _Socket.ReceiveTimeout = value
        End Set
    End Property

    Public Property WriteTimeOut() As Integer Implements InterfacePort.WriteTimeOut
        Get
            If _Socket Is Nothing Then Return 0
            Return _Socket.SendTimeout
        End Get
        Set(ByVal value As Integer)
            _Socket.SendTimeout = value
        End Set
    End Property

    Public Property ConnectionTimeOut() As Integer Implements InterfacePort.ConnectionTimeOut
        Get
            Return _ConnectionTimeOut
        End Get
        Set(ByVal value As Integer)
            _ConnectionTimeOut = value
        End Set
    End Property

    Private m_CodePage As Int32 = -1

    Public Property CodePage() As Int32 Implements InterfacePort.CodePage
        Get
            Return m_CodePage
        End Get
        Set(ByVal Value As Int32)
            m_CodePage = Value
            ' Any value of -1 or below restores code page 1252; for example 65001 selects UTF-8
            ' for every later Write and Read.
            If m_CodePage > -1 Then
                Enc = Encoding.GetEncoding(m_CodePage)
            Else
                Enc = Encoding.GetEncoding(1252)
            End If
        End Set
    End Property

    Public Sub New()

    End Sub

    ''' <summary>
    ''' Only stores the settings; no socket exists until Connect is called.
    ''' </summary>
    Public Sub New(ByVal Address As String, ByVal Port As String, ByVal UseProxy As Boolean, _
                    ByVal ProxyAddress As String, ByVal ProxyPort As String)
        Try
            _RemoteHostAddress = Address
            _RemoteHostPort = Port
            _UseProxy = UseProxy
            _ProxyAddress = ProxyAddress
            _ProxyPort = ProxyPort
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Same assignments as the constructor; they take effect at the next Connect, which is where
    ''' the endpoint is built.
    ''' </summary>
    Public Sub SetTCPPort(ByVal Address As String, ByVal Port As String, ByVal UseProxy As Boolean, _
                    ByVal ProxyAddress As String, ByVal ProxyPort As String)
        Try
            _RemoteHostAddress = Address
            _RemoteHostPort = Port
            _UseProxy = UseProxy
            _ProxyAddress = ProxyAddress
            _ProxyPort = ProxyPort
        Catch ex As Exception
            Exit Sub
        End Try
    End Sub


    Public Function Connect(ByRef ErrorMessage As String) As Boolean Implements InterfacePort.Connect, InterfaceReader.Connect
        ' Both address and port must be set; an empty string passes this test and fails later
        ' inside the Try.
        If _RemoteHostAddress Is Nothing Or _RemoteHostPort Is Nothing Then Return False
        Dim ipHostInfo As System.Net.IPAddress
        Dim Connected As Boolean = False
        Try
            If System.Net.IPAddress.TryParse(_RemoteHostAddress, ipHostInfo) Then
                ipHostInfo = System.Net.IPAddress.Parse(_RemoteHostAddress)
            Else
                Dim hostAddresses As System.Net.IPAddress() = System.Net.Dns.GetHostEntry(_RemoteHostAddress).AddressList
                ipHostInfo = hostAddresses(0)
                For Each hostAddress As System.Net.IPAddress In hostAddresses
                    If hostAddress.AddressFamily = AddressFamily.InterNetwork Then
                        ipHostInfo = hostAddress
                        Exit For
                    End If
                Next
            End If

            _EndPoint = New IPEndPoint(ipHostInfo, _RemoteHostPort)

            ' Set up your client to connect to the server.
            'Create the socket object
            If _Socket IsNot Nothing Then
                _Socket = Nothing
            End If
            ' The socket is always IPv4 whatever address was picked above.
            _Socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
            _Socket.ReceiveTimeout = 2000
            _Socket.SendTimeout = 2000
            _Socket.ExclusiveAddressUse = True

            ' ConnectCallback sets the event when the connect completes; WaitOne returns after
            ' ConnectionTimeOut ms even if it has not, and the Connected test below decides the
            ' outcome.
            connectDone = New ManualResetEvent(False)
            _Socket.BeginConnect(_EndPoint, AddressOf ConnectCallback, _Socket)
            connectDone.WaitOne(ConnectionTimeOut, False)

            ' Connect
            If _Socket.Connected = False Then
                Throw New Exception("Cannot connect")
            End If

            ' Busy-waits about 500 ms; elapsed time is rebuilt from Seconds and Milliseconds, so
            ' 1.2 s elapsed gives 1*1000+200 = 1200 and ends the loop.
            Dim wait As DateTime = Now
            Do
                Thread.Sleep(0)
            Loop While (Now - wait).Seconds * 1000 + (Now - wait).Milliseconds < 500

            ' Drains everything received so far in 1025-byte chunks, so the next Read returns only
            ' data that arrives after this point.
            While _Socket.Available <> 0
                Dim message As Byte() = New Byte(1024) {}
                _Socket.Receive(message)
            End While
            Connected = True
            _ConnectionState = ClassScale.CommunicationStatus.Connected
            ' Exceptions from event handlers are swallowed so a failing subscriber cannot turn a
            ' completed connect into a failure.
            Try
                RaiseEvent GotConnection(Me)
                RaiseEvent GotReaderConnection(Me)
            Catch ex As Exception
            End Try
        Catch ex2 As Exception
            ' Normal failure: the error text is returned through ErrorMessage, the socket is
            ' closed and both error events fire; during TryReconnect all of this is skipped.
            If _DontDisconnect = False Then
                Connected = False
                ErrorMessage = ex2.Message
                Disconnect(ErrorMessage)
                OnGotConnectionError(ex2.Message)
            End If
            _DontDisconnect = False
        Finally
            ' Runs on success and failure alike; the endpoint is rebuilt on every Connect.
            _EndPoint = Nothing

        End Try
        Return Connected
    End Function

    Private Shared Sub ConnectCallback(ByVal ar As IAsyncResult)
        Try
            ' The callback only signals the wait in Connect; whether the connect succeeded is read
            ' from the socket afterwards.
            If ar.IsCompleted Then connectDone.Set()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns True and raises the disconnection events when a socket existed and closing did not
    ''' throw; with no socket it returns False, raises nothing, and still marks the state
    ''' Disconnected.
    ''' </summary>
    Public Function Disconnect(ByRef ErrorMessage As String) As Boolean Implements InterfacePort.Disconnect, InterfaceReader.Disconnect
        If _Socket IsNot Nothing Then
            Try
                ' Both endpoints are set only on a socket that got connected, so a socket that
                ' never connected is just dropped without Close.
                If _Socket.RemoteEndPoint Is Nothing Or _Socket.LocalEndPoint Is Nothing Then
                Else
                    _Socket.Close()
                    If _Socket.Connected Then

                        _Socket.Shutdown(SocketShutdown.Both)
                    End If

                End If
                Disconnect = True
                OnGotDisconnection()
            Catch ex As Exception
                Disconnect = False
                ErrorMessage = ex.Message
                RaiseEvent GotDisconnectionError(Me, ex.Message)
            Finally
                ' The socket is released whether closing succeeded or threw.
                _Socket = Nothing
            End Try
        End If
        _EndPoint = Nothing
        _ConnectionState = ClassScale.CommunicationStatus.Disconnected
    End Function

    Public Function Write(ByVal Value As String) As Boolean Implements InterfacePort.Write
        ' With no socket, Write reports a disconnection and returns False without trying to
        ' connect, so Connect must have created a socket first.
        If _Socket IsNot Nothing Then
            _Command = Value
            Try
                ' A socket that exists but has dropped is reconnected before sending; if that
                ' fails, the disconnection events fire and nothing is sent.
                If Not _Socket.Connected Then
                    Dim err As String = ""
                    If Not Connect(err) Then
                        RaiseEvent GotDisconnection(Me)
                        RaiseEvent GotReaderDisconnection(Me)
                        Return False
                    End If
                    RaiseEvent GotConnection(Me)
                    RaiseEvent GotReaderConnection(Me)
                End If

                Dim Msg As Byte() = Enc.GetBytes(_Command)

                _Socket.Send(Msg)
                Return True
            Catch ex As Exception
                Write = False
                ' Disconnect(True) keeps the socket object, so the next Write finds a non-Nothing,
                ' unconnected socket and tries Connect again.
                If _Socket.Connected Then _Socket.Disconnect(True)
                RaiseEvent GotDisconnection(Me)
                RaiseEvent GotReaderDisconnection(Me)
                Exit Function
            End Try

        Else
            RaiseEvent GotDisconnection(Me)
            RaiseEvent GotReaderDisconnection(Me)
            Return False
        End If

    End Function

    Public Function Read() As String Implements InterfacePort.Read, InterfaceReader.Read
        ' New Byte(1024) holds 1025 bytes; with 1500 bytes available the loop receives 1025 then
        ' 475 and appends both decoded pieces.
        Dim Buffer As Byte() = New Byte(1024) {}
        Dim strNewline As String = String.Empty
        Read = String.Empty
        Try
            If _Socket IsNot Nothing Then
                If _Socket.Connected Then
                    ' Buffers for reading data
                    If _Socket.Available > 0 Then
                        Dim nBytesSent As Integer
                        While _Socket.Available > 0
                            nBytesSent = _Socket.Receive(Buffer)
                            strNewline = Enc.GetString(Buffer, 0, nBytesSent)
                            Read += strNewline
                        End While
                    Else
                        ' Nothing buffered raises GotNoAnswer and returns an empty string; the
                        ' method never blocks waiting for data.
                        RaiseEvent GotNoAnswer()
                    End If
                Else
                    ' A dropped connection triggers a silent reconnect and this call returns an
                    ' empty string; an exception inside the loop returns the text gathered so far.
                    TryReconnect()
                End If
            End If

        Catch ex As Exception

        End Try

    End Function 'END: public string Read()

    Public Function WriteBytes(ByVal data As Byte()) As Boolean Implements InterfacePort.WriteBytes
        If _Socket IsNot Nothing Then
            Try
                If Not _Socket.Connected Then
                    Dim err As String = ""
                    If Not Connect(err) Then
                        RaiseEvent GotDisconnection(Me)
                        RaiseEvent GotReaderDisconnection(Me)
                        Return False
                    End If
                    RaiseEvent GotConnection(Me)
                    RaiseEvent GotReaderConnection(Me)
                End If
                _Socket.Send(data)
                Return True
            Catch ex As Exception
                WriteBytes = False
                If _Socket.Connected Then _Socket.Disconnect(True)
                RaiseEvent GotDisconnection(Me)
                RaiseEvent GotReaderDisconnection(Me)
                Exit Function
            End Try
        Else
            RaiseEvent GotDisconnection(Me)
            RaiseEvent GotReaderDisconnection(Me)
            Return False
        End If
    End Function

    ''' <summary>
    ''' Returns Nothing rather than an empty array when there is no socket, no buffered data, a
    ''' dropped connection, or an exception.
    ''' </summary>
    Public Function ReadByte() As Byte() Implements InterfacePort.ReadByte
        Dim Buffer As Byte() = New Byte(1024) {}
        Try
            If _Socket IsNot Nothing Then
                If _Socket.Connected Then
                    ' Buffers for reading data
                    If _Socket.Available > 0 Then
                        Dim nBytesSent As Integer
                        Dim ns As New List(Of Byte)()
                        While _Socket.Available > 0
                            nBytesSent = _Socket.Receive(Buffer)
                            For n As Integer = 0 To (nBytesSent - 1)
                                ns.Add(Buffer(n))
                            Next
                        End While
                        Return ns.ToArray()
                    Else
                        RaiseEvent GotNoAnswer()
                    End If
                Else
                    TryReconnect()
                End If
            End If

        Catch ex As Exception

        End Try
    End Function

    Public Sub TryReconnect() Implements InterfacePort.TryReconnect
        Dim reason As String = String.Empty
        Try
            Disconnect(reason)
            ' Makes a failed Connect return False quietly, without closing again or raising
            ' GotConnectionError; callers then see only that ConnectionState stays Disconnected.
            _DontDisconnect = True
            reason = String.Empty
            Connect(reason)
            ' A reconnect that succeeds leaves the flag set, so it is cleared here as well.
            _DontDisconnect = False
        Catch ex As Exception
            RaiseEvent GotDisconnection(Me)
            RaiseEvent GotReaderDisconnection(Me)
        End Try
    End Sub

    Private Sub OnGotConnectionError(ByVal ex As String)
        ' The state is set before raising, so handlers that read ConnectionState already see
        ' Disconnected.
        _ConnectionState = ClassScale.CommunicationStatus.Disconnected
        RaiseEvent GotConnectionError(Me, ex)
        RaiseEvent GotReaderConnectionError(Me, ex)
    End Sub

    Private Sub OnGotDisconnection()
        _ConnectionState = ClassScale.CommunicationStatus.Disconnected
        RaiseEvent GotDisconnection(Me)
        RaiseEvent GotReaderDisconnection(Me)
    End Sub

End Class
