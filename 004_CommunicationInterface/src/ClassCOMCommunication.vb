' Wraps a System.IO.Ports.SerialPort behind InterfacePort and InterfaceReader, so one object can
' connect, send strings or raw bytes, collect whatever bytes have arrived, and disconnect. Strings
' go through the shared Enc field, which defaults to code page 1252 and is replaced through
' CodePage, while the byte methods skip it. Connection state lives in _ConnectionState, and each
' change is announced twice: once through the InterfacePort events and once through the matching
' InterfaceReader events. A port must be configured by the full constructor or SetComPort before
' Connect can succeed. Disconnect disposes and clears the port, so it must be configured again
' before the next Connect.
Option Explicit On
Option Strict Off
Imports System.Text
Imports System.IO.Ports
Imports CommunicationInterface.ClassScale

''' <summary>
''' Connect, Disconnect and Read each implement the member of both interfaces, so callers using
''' either interface share one port and one state.
''' </summary>
Public Class ClassCOMCommunication
    Implements InterfacePort, InterfaceReader
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '   events
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    'Handler für bestätigte Verbindung
    Public Event GotConnection As InterfacePort.GotConnectionEventHandler Implements InterfacePort.GotConnection

    'Handler für bestätigte Trennung
    Public Event GotDisconnection As InterfacePort.GotDisconnectionEventHandler Implements InterfacePort.GotDisconnection

    '   Verbindungsfehler (Verbindung fehlgeschlagen!)
    Public Event GotConnectionError As InterfacePort.GotConnectionErrorEventHandler Implements InterfacePort.GotConnectionError

    ''' <summary>
    ''' Raised only by Disconnect when closing or disposing fails, with the exception message.
    ''' </summary>
    Public Event GotDisconnectionError As InterfacePort.GotDisconnectionErrorEventHandler Implements InterfacePort.GotDisconnectionError

    Public Event GotAnswer As InterfacePort.GotAnswerEventHandler Implements InterfacePort.GotAnswer

    Public Event GotTimeout As InterfacePort.GotTimeoutEventHandler Implements InterfacePort.GotTimeout

    ''' <summary>
    ''' Raised by Read and ReadByte when the port is open but no bytes are waiting.
    ''' </summary>
    Public Event GotNoAnswer As InterfacePort.GotNoAnswerEventHandler Implements InterfacePort.GotNoAnswer

    ''' <summary>
    ''' The reader events are private but still reachable through an InterfaceReader reference, and
    ''' they are raised right after their InterfacePort counterparts.
    ''' </summary>
    Private Event GotReaderConnection As InterfaceReader.GotConnectionEventHandler Implements InterfaceReader.GotConnection

    Private Event GotReaderDisconnection As InterfaceReader.GotDisconnectionEventHandler Implements InterfaceReader.GotDisconnection

    '   Empfang einer Meldung
    Private Event GotReaderData As InterfaceReader.GotDataEventHandler Implements InterfaceReader.GotData

    Private Event GotReaderConnectionError As InterfaceReader.GotConnectionErrorEventHandler Implements InterfaceReader.GotConnectionError
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    '   member declarations
    '+++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++++
    Private WithEvents _SerialPort As SerialPort

    ''' <summary>
    ''' Only Connect sets Connected; failures, Disconnect and a timeout setter called without a port
    ''' all set Disconnected.
    ''' </summary>
    Private _ConnectionState As CommunicationStatus
    ''' <summary>
    ''' Used only by Write and Read, so WriteBytes and ReadByte are unaffected by CodePage.
    ''' </summary>
    Private Enc As Encoding = Encoding.GetEncoding(1252)

    '   ConnectionTimeOut in seconds
    Public Property ConnectionTimeOut As Integer Implements InterfacePort.ConnectionTimeOut

    ''' <summary>
    ''' -1 means no code page was chosen; the getter keeps returning -1 even though Enc then uses
    ''' 1252.
    ''' </summary>
    Private m_CodePage As Integer = -1


    ''' <summary>
    ''' Returns the instance itself.
    ''' </summary>
    Public ReadOnly Property Tag() As Object
        Get
            Return Me
        End Get
    End Property

    Public Property ScaleSerialPort() As SerialPort
        Get
            Return _SerialPort
        End Get
        Set(ByVal Value As SerialPort)
            _SerialPort = Value
        End Set
    End Property

    ''' <summary>
    ''' The value is in milliseconds, as SerialPort uses. Without a port the getter gives 0, and the
    ''' setter drops the value and marks the state Disconnected.
    ''' </summary>
    Public Property ReadTimeOut() As Integer Implements InterfacePort.ReadTimeOut
        Get
            If _SerialPort Is Nothing Then
                Return 0
            Else
                Return _SerialPort.ReadTimeout
            End If
        End Get
        Set(ByVal Value As Integer)
            If _SerialPort Is Nothing Then
                _ConnectionState = CommunicationStatus.Disconnected
            Else
                _SerialPort.ReadTimeout = Value
            End If
        End Set
    End Property

    Public Property WriteTimeOut() As Integer Implements InterfacePort.WriteTimeOut
        Get
            If _SerialPort Is Nothing Then
                Return 0
            Else
                Return _SerialPort.WriteTimeout
            End If
        End Get
        Set(ByVal Value As Integer)
            If _SerialPort Is Nothing Then
                _ConnectionState = CommunicationStatus.Disconnected
            Else
                _SerialPort.WriteTimeout = Value
            End If
        End Set
    End Property


    Public Property CodePage As Integer Implements InterfacePort.CodePage
        Get
            Return m_CodePage
        End Get
        Set(value As Integer)
            m_CodePage = value
            ' Any value from 0 up is passed to GetEncoding, for example 65001 gives UTF-8. Any
            ' negative value restores 1252, but the getter still returns that negative value.
            If m_CodePage > -1 Then
                Enc = Encoding.GetEncoding(m_CodePage)
            Else
                Enc = Encoding.GetEncoding(1252)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Leaves the port Nothing, so SetComPort must be called before Connect.
    ''' </summary>
    Public Sub New()
    End Sub

    ''' <summary>
    ''' An invalid setting, such as a BaudRate of 0, throws and is swallowed, so the port keeps only
    ''' the settings applied before the failing line.
    ''' </summary>
    Public Sub New(ByVal PortName As String, ByVal BaudRate As Integer, ByVal Parity As IO.Ports.Parity, ByVal DataBits As Integer, ByVal StopBits As IO.Ports.StopBits)
        Try
            _SerialPort = New SerialPort()
            _SerialPort.PortName = PortName
            _SerialPort.BaudRate = BaudRate
            _SerialPort.DataBits = DataBits
            _SerialPort.Parity = Parity
            _SerialPort.StopBits = StopBits
            ' Read waits up to 2000 ms and write up to 100 ms. SetComPort does not set these, so a
            ' port built there keeps the SerialPort defaults.
            _SerialPort.ReadTimeout = 2000
            _SerialPort.WriteTimeout = 100
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Builds a new SerialPort on each call and replaces the current field value. Exceptions are
    ''' swallowed just as in the constructor.
    ''' </summary>
    Public Sub SetComPort(ByVal PortName As String, ByVal BaudRate As Integer, ByVal Parity As IO.Ports.Parity, ByVal DataBits As Integer, ByVal StopBits As IO.Ports.StopBits)
        Try
            _SerialPort = New SerialPort()
            _SerialPort.PortName = PortName
            _SerialPort.BaudRate = BaudRate
            _SerialPort.DataBits = DataBits
            _SerialPort.Parity = Parity
            _SerialPort.StopBits = StopBits
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A port that is already open still counts as success and raises the connection events again.
    ''' With no port, ErrorMessage stays unchanged and the disconnection events are raised instead.
    ''' If Open throws, for example because another program holds the port, the message is returned
    ''' through ErrorMessage and the connection-error events are raised.
    ''' </summary>
    Public Function Connect(ByRef ErrorMessage As String) As Boolean Implements InterfacePort.Connect, InterfaceReader.Connect
        Try
            If _SerialPort IsNot Nothing Then
                If Not _SerialPort.IsOpen Then
                    _SerialPort.Open()
                End If
                _ConnectionState = CommunicationStatus.Connected
                ' Exceptions thrown by subscribers are swallowed so they cannot turn a successful
                ' open into False. If a GotConnection handler throws, however, GotReaderConnection
                ' is not raised.
                Try
                    RaiseEvent GotConnection(Me)
                    RaiseEvent GotReaderConnection(Me)
                Catch ex As Exception

                End Try

                Return True
            Else
                _ConnectionState = CommunicationStatus.Disconnected
                OnGotDisconnection()
                Return False
            End If
        Catch ex As Exception
            ErrorMessage = ex.Message
            _ConnectionState = CommunicationStatus.Disconnected
            OnGotConnectionError(ex.Message)
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reports the stored state only, without checking whether the port is really open.
    ''' </summary>
    Public ReadOnly Property COM_State() As CommunicationStatus Implements InterfacePort.CommunicationStatus
        Get
            Return _ConnectionState
        End Get
    End Property

    ''' <summary>
    ''' With no port it returns False and raises no events.
    ''' </summary>
    Public Function Disconnect(ByRef ErrorMessage As String) As Boolean Implements InterfacePort.Disconnect, InterfaceReader.Disconnect
        If _SerialPort Is Nothing Then
            Return False
        End If
        Try
            Try
                If _SerialPort.IsOpen Then
                    _SerialPort.Close()
                End If
                _SerialPort.Dispose()
                _SerialPort = Nothing
                ' The events fire before the state changes, so a handler reading COM_State still
                ' sees the previous state. An exception from a handler ends in the Catch below,
                ' which returns False even though the port is already closed.
                RaiseEvent GotDisconnection(Me)
                RaiseEvent GotReaderDisconnection(Me)
                _ConnectionState = CommunicationStatus.Disconnected
                Return True
            Catch ex As Exception
                ErrorMessage = ex.Message
                _ConnectionState = CommunicationStatus.Disconnected
                Try
                    ' Reached when Close or Dispose threw, so the port is still set and gets one
                    ' more Dispose attempt.
                    If _SerialPort IsNot Nothing Then _SerialPort.Dispose()
                Catch
                End Try
                RaiseEvent GotDisconnectionError(Me, ex.Message)
                Return False
            End Try
        Finally
            ' Runs on every path, so the port is always cleared after a call with a port.
            _SerialPort = Nothing
        End Try
    End Function

    ''' <summary>
    ''' A closed port is opened here without changing _ConnectionState or raising events. Text is
    ''' encoded with Enc, so "é" becomes the single byte 0xE9 under 1252. Any exception, timeouts
    ''' included, yields False.
    ''' </summary>
    Public Function Write(ByVal Value As String) As Boolean Implements InterfacePort.Write
        Try
            If _SerialPort IsNot Nothing Then
                If Not _SerialPort.IsOpen Then
                    _SerialPort.Open()
                End If
                Dim out As Byte() = Enc.GetBytes(Value)
                _SerialPort.Write(out, 0, out.Length)
                Return True
            Else
                Return False
            End If
        Catch ex As TimeoutException
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Takes only the bytes already buffered, so a reply still in transit is returned over several
    ''' calls. It returns an empty string when there is no port, no data, or a closed port.
    ''' </summary>
    Public Function Read() As String Implements InterfacePort.Read, InterfaceReader.Read
        Dim ReadCount As String = String.Empty
        Try
            If _SerialPort IsNot Nothing Then
                If _SerialPort.IsOpen = True Then
                    Dim available As Integer = _SerialPort.BytesToRead
                    If available > 0 Then
                        ' The upper bound available - 1 gives exactly available bytes; 5 waiting
                        ' bytes fill indices 0 to 4.
                        Dim Buff As Byte() = New Byte(available - 1) {}
                        _SerialPort.Read(Buff, 0, available)
                        ' With a multibyte code page, a character split across two polls is
                        ' decoded in two broken halves.
                        ReadCount = Enc.GetString(Buff)
                        Buff = Nothing
                    Else
                        RaiseEvent GotNoAnswer()
                    End If
                Else
                    ' Even when this reopen succeeds the call returns empty, so the caller must
                    ' poll again. If it fails, the disconnection events fire but _ConnectionState
                    ' is left unchanged.
                    Try
                        _SerialPort.Open()
                    Catch ex As Exception
                        RaiseEvent GotDisconnection(Me)
                        RaiseEvent GotReaderDisconnection(Me)
                    End Try
                End If
            End If

        Catch ex As Exception
        End Try
        Return ReadCount
    End Function

    ''' <summary>
    ''' Sends the bytes unchanged, without Enc. A Nothing array throws inside the Try and yields
    ''' False.
    ''' </summary>
    Public Function WriteBytes(ByVal data As Byte()) As Boolean Implements InterfacePort.WriteBytes
        Try
            If _SerialPort IsNot Nothing Then
                If Not _SerialPort.IsOpen Then
                    _SerialPort.Open()
                End If
                _SerialPort.Write(data, 0, data.Length)
                Return True
            Else
                Return False
            End If
        Catch ex As TimeoutException
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Follows Read step for step, but returns Nothing instead of an empty array when no bytes were
    ''' read.
    ''' </summary>
    Public Function ReadByte() As Byte() Implements InterfacePort.ReadByte
        Dim ReadCount As Byte() = Nothing
        Try
            If _SerialPort IsNot Nothing Then
                If _SerialPort.IsOpen Then
                    Dim available As Integer = _SerialPort.BytesToRead
                    If available > 0 Then
                        Dim Buff As Byte() = New Byte(available - 1) {}
                        _SerialPort.Read(Buff, 0, available)
                        ReadCount = Buff
                        Buff = Nothing
                    Else
                        RaiseEvent GotNoAnswer()
                    End If
                Else
                    Try
                        _SerialPort.Open()
                    Catch ex As Exception
                        RaiseEvent GotDisconnection(Me)
                        RaiseEvent GotReaderDisconnection(Me)
                    End Try
                End If
            End If
        Catch ex As Exception
        End Try
        Return ReadCount
    End Function

    Public Sub TryReconnect() Implements InterfacePort.TryReconnect
    End Sub


    ''' <summary>
    ''' Shared failure path of Connect: marks the state Disconnected and sends the message to
    ''' subscribers of both interfaces.
    ''' </summary>
    Private Sub OnGotConnectionError(ByVal ex As String)
        _ConnectionState = CommunicationStatus.Disconnected
        RaiseEvent GotConnectionError(Me, ex)
        RaiseEvent GotReaderConnectionError(Me, ex)
    End Sub

    ''' <summary>
    ''' Used by Connect when there is no port, so both interfaces report the disconnection.
    ''' </summary>
    Private Sub OnGotDisconnection()
        _ConnectionState = CommunicationStatus.Disconnected
        RaiseEvent GotDisconnection(Me)
        RaiseEvent GotReaderDisconnection(Me)
    End Sub
End Class
