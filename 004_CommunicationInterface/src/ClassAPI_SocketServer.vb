' Wraps a serial port object (ClassAPIRS232) behind InterfacePort, describes one weighing
' platform's capacity settings, and keeps a list of socket clients with a state flag each. The
' serial class saves its port settings in fields when constructed. Connect builds a fresh port
' object from those fields and opens it, and only then does the status become Connected. Read,
' ReadByte, Write and WriteBytes act only while that status is Connected, and text goes through
' the Enc encoding chosen by CodePage. The client queue finds entries by socket reference:
' AddClient registers or updates an entry, GetFlag reads its state, UpdateState changes it and
' ClearQueue empties the list.
Imports System.Net.Sockets
Imports System.Threading
Imports System.Text
Imports System.Timers
Imports System.ComponentModel

#Region " Class Connessione Porta Seriale "


''' <summary>
''' Plain record of one platform's capacity settings. Every setter stores its value unchanged, with
''' no range or consistency check between capacity, division and decimals.
''' </summary>
Public Class ClassCapacity
    ''' <summary>
    ''' Platforms are numbered from 0, so PLATFORM_REMOTE, after the four local ones, has the value
    ''' 4.
    ''' </summary>
    Public Enum eCapacityIndex
        PLATFORM_1 = 0
        PLATFORM_2
        PLATFORM_3
        PLATFORM_4
        PLATFORM_REMOTE
    End Enum
    ''' <summary>
    ''' Unit codes start at 0 for g, so Kg=1, Lb=2 and T=3.
    ''' </summary>
    Public Enum eUnitaDiMisura
        g = 0
        Kg
        Lb
        T
    End Enum

    ''' <summary>
    ''' A parameterless instance is disabled, numbered "0", and has 0 capacity in Kg, 0 division in
    ''' g and no decimals.
    ''' </summary>
    Private m_enabled As Boolean = False
    Private m_number As String = "0"
    Private m_capacity As Decimal = 0D
    Private m_capUM As eUnitaDiMisura = eUnitaDiMisura.Kg
    Private m_division As Decimal = 0D
    Private m_divUM As eUnitaDiMisura = eUnitaDiMisura.g
    Private m_decimals As Integer = 0

    Public Property Enabled As Boolean
        Get
            Return m_enabled
        End Get
        Set(ByVal value As Boolean)
            m_enabled = value
        End Set
    End Property

    Public Property Number As String
        Get
            Return m_number
        End Get
        Set(ByVal value As String)
            If value <> m_number Then m_number = value
        End Set
    End Property

    Public Property Capacity As Decimal
        Get
            Return m_capacity
        End Get
        Set(ByVal value As Decimal)
            m_capacity = value
        End Set
    End Property

    Public Property CapacityUM As eUnitaDiMisura
        Get
            Return m_capUM
        End Get
        Set(ByVal value As eUnitaDiMisura)
            m_capUM = value
        End Set
    End Property

    Public Property Division As Decimal
        Get
            Return m_division
        End Get
        Set(ByVal value As Decimal)
            m_division = value
        End Set
    End Property

    Public Property DivisionUM As eUnitaDiMisura
        Get
            Return m_divUM
        End Get
        Set(ByVal value As eUnitaDiMisura)
            m_divUM = value
        End Set
    End Property

    Public Property Decimals As Integer
        Get
            Return m_decimals
        End Get
        Set(ByVal value As Integer)
            m_decimals = value
        End Set
    End Property

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Each argument is copied into its field as given, in the same order as the properties above.
    ''' </summary>
    Public Sub New(ByVal _enabled As Boolean, _
                   ByVal _number As String, _
                   ByVal _capacity As Decimal, _
                   ByVal _capacityUM As eUnitaDiMisura, _
                   ByVal _division As Decimal, _
                   ByVal _divisionUM As eUnitaDiMisura, _
                   ByVal _decimals As Integer)
        Me.m_enabled = _enabled
        Me.m_number = _number
        Me.m_capacity = _capacity
        Me.m_capUM = _capacityUM
        Me.m_division = _division
        Me.m_divUM = _divisionUM
        Me.m_decimals = _decimals
    End Sub
End Class

''' <summary>
''' Serial implementation of InterfacePort, built on a ClassAPIRS232 port object that Connect
''' replaces each time it runs.
''' </summary>
Public Class ClassAPISerialPort
    Implements InterfacePort
    ''' <summary>
    ''' Applied to the port object by both constructors and by every Connect, so a BufferSize set
    ''' through the property lasts only until the next Connect.
    ''' </summary>
    Private Const BUFSIZE As Integer = 512
    Private _RS232 As ClassAPIRS232
    ''' <summary>
    ''' Only Connect and Disconnect change this. The read and write methods check it before touching
    ''' the port object.
    ''' </summary>
    Private _ConnectionState As ClassScale.CommunicationStatus = ClassScale.CommunicationStatus.Disconnected
    ''' <summary>
    ''' These saved settings, not the current port object's values, are what Connect uses to build
    ''' each new port object.
    ''' </summary>
    Private _Port As Integer
    Private _Baudrate As Integer = 9600
    Private _DataBit As Integer = 1
    Private _Parity As ClassAPIRS232.DataParity = CommunicationInterface.ClassAPIRS232.DataParity.Parity_None
    Private _StopBit As ClassAPIRS232.DataStopBit = CommunicationInterface.ClassAPIRS232.DataStopBit.StopBit_1
    ''' <summary>
    ''' Starts as code page 1252, the same fallback that CodePage uses for values below 0.
    ''' </summary>
    Private Enc As System.Text.Encoding = System.Text.Encoding.GetEncoding(1252)


    Public Event GotConnection As InterfacePort.GotConnectionEventHandler Implements InterfacePort.GotConnection
    Public Event GotDisconnection As InterfacePort.GotDisconnectionEventHandler Implements InterfacePort.GotDisconnection
    Public Event GotConnectionError As InterfacePort.GotConnectionErrorEventHandler Implements InterfacePort.GotConnectionError
    Public Event GotDisconnectionError As InterfacePort.GotDisconnectionErrorEventHandler Implements InterfacePort.GotDisconnectionError
    Public Event GotAnswer As InterfacePort.GotAnswerEventHandler Implements InterfacePort.GotAnswer
    Public Event GotTimeout As InterfacePort.GotTimeoutEventHandler Implements InterfacePort.GotTimeout
    Public Event GotNoAnswer As InterfacePort.GotNoAnswerEventHandler Implements InterfacePort.GotNoAnswer


    ''' <summary>
    ''' Nome della seriale
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Port() As Integer
        Get
            ' Reads the current port object, so with the parameterless constructor it needs
            ' Connect to have run first.
            Return _RS232.Port
        End Get
    End Property

    Public Property BufferSize() As Integer
        Get
            Return _RS232.BufferSize
        End Get
        Set(ByVal Value As Integer)
            _RS232.BufferSize = Value
        End Set
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return _RS232.Description
        End Get
    End Property

    ''' <summary>
    ''' Parametro timeout in ricezione
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property ReadTimeOut() As Integer Implements InterfacePort.ReadTimeOut
        Get
            ' Read and write timeouts share the port object's single Timeout value, so setting
            ' ReadTimeOut also changes WriteTimeOut.
            Return _RS232.Timeout
        End Get
        Set(ByVal value As Integer)
            _RS232.Timeout = value
        End Set
    End Property


    ''' <summary>
    ''' Parametro timeout in trasmissione
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property WriteTimeOut() As Integer Implements InterfacePort.WriteTimeOut
        Get
            ' Same storage as ReadTimeOut: both properties read and write _RS232.Timeout.
            Return _RS232.Timeout
        End Get
        Set(ByVal value As Integer)
            _RS232.Timeout = value
        End Set
    End Property

    ''' <summary>
    ''' Stato di connessione di una periferica
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CommunicationStatus() As ClassScale.CommunicationStatus Implements InterfacePort.CommunicationStatus
        Get
            Return _ConnectionState
        End Get
    End Property


    Private _ConnectionTimeOut As Integer
    Public Property ConnectionTimeOut() As Integer Implements InterfacePort.ConnectionTimeOut
        Get
            Return _ConnectionTimeOut
        End Get
        Set(ByVal value As Integer)
            _ConnectionTimeOut = value
        End Set
    End Property

    ' Definizione charset di comunicazione
    Private m_CodePage As Integer = -1
    Public Property CodePage() As Integer Implements InterfacePort.CodePage
        Get
            Return m_CodePage
        End Get
        Set(ByVal value As Integer)
            m_CodePage = value
            ' Any value of 0 or more picks that code page. -1 or lower falls back to 1252. The
            ' field is assigned before GetEncoding runs, so if GetEncoding throws, CodePage
            ' reports the new value while Enc keeps the previous encoding.
            If m_CodePage > -1 Then
                Enc = Encoding.GetEncoding(m_CodePage)
            Else
                Enc = Encoding.GetEncoding(1252)
            End If
        End Set
    End Property


    ''' <summary>
    ''' Leaves _RS232 as Nothing and the settings at their field defaults (port 0, 9600 baud).
    ''' Properties that read the port object therefore need Connect first.
    ''' </summary>
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The given object becomes the current port object and gets BufferSize 512. Because Connect
    ''' closes and replaces the current object, the caller's instance is closed on the first Connect
    ''' if it is open.
    ''' </summary>
    Public Sub New(ByRef RS232 As ClassAPIRS232)
        _RS232 = RS232
        _Port = RS232.Port
        _Baudrate = RS232.BaudRate
        _DataBit = RS232.DataBit
        _Parity = RS232.Parity
        _StopBit = RS232.StopBit
        ' Only the buffer size is set here. Port, BaudRate and the other fields are copied
        ' from the given object, and Connect applies them to the new port object.
        _RS232.BufferSize = BUFSIZE
    End Sub

    ''' <summary>
    ''' Creazione dell'oggetto connessione seriale
    ''' </summary>
    ''' <param name="Port"></param>
    ''' <param name="Baudrate"></param>
    ''' <param name="DataBit"></param>
    ''' <param name="Parity"></param>
    ''' <param name="StopBit"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal Port As Integer, ByVal Baudrate As Integer, ByVal DataBit As Integer, ByVal Parity As ClassAPIRS232.DataParity, ByVal StopBit As ClassAPIRS232.DataStopBit)
        ' Builds a port object at once, so the properties can be read before Connect. Connect
        ' still replaces this object with a new one built from the same saved fields.
        _RS232 = New ClassAPIRS232

        _Port = Port
        _Baudrate = Baudrate
        _DataBit = DataBit
        _Parity = Parity
        _StopBit = StopBit

        _RS232.Port = _Port
        _RS232.BaudRate = _Baudrate
        _RS232.DataBit = _DataBit
        _RS232.Parity = _Parity
        _RS232.StopBit = _StopBit
        _RS232.BufferSize = BUFSIZE
        _RS232.Timeout = ReadTimeOut
    End Sub

    ''' <summary>
    ''' Modifica velocità di comunicazione
    ''' </summary>
    ''' <param name="BaudRate"></param>
    ''' <remarks></remarks>
    Public Sub SetBaudRate(ByVal BaudRate As Integer)
        ' Only the current port object changes. The saved _Baudrate stays as it was, so the next
        ' Connect reopens at the rate saved by the constructor.
        _RS232.SetBaudRate(BaudRate)
    End Sub

    ''' <summary>
    ''' Connessione ad una sessione seriale
    ''' </summary>
    ''' <param name="ErrorMessage"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Connect(ByRef ErrorMessage As String) As Boolean Implements InterfacePort.Connect
        Try
            ' Kept so that its Timeout can be copied to the new object after the old reference is
            ' dropped.
            Dim oldPort As ClassAPIRS232 = _RS232

            If (Not _RS232 Is Nothing) Then
                ' Closing first releases the port before a new object tries to open the same one.
                If (_RS232.IsOpen) Then
                    _RS232.Close()
                End If
                _RS232 = Nothing
            End If

            _RS232 = New ClassAPIRS232
            ' Settings come from the fields saved by the constructor; only the timeout is
            ' taken from the old port object.
            _RS232.Port = _Port
            _RS232.BaudRate = _Baudrate
            _RS232.DataBit = _DataBit
            _RS232.Parity = _Parity
            _RS232.StopBit = _StopBit
            _RS232.BufferSize = BUFSIZE
            If (oldPort IsNot Nothing) Then _RS232.Timeout = oldPort.Timeout
            ' If Open throws, the old port is already closed and _RS232 holds the new, unopened
            ' object. The catch then marks the status Disconnected.
            _RS232.Open()
            _ConnectionState = ClassScale.CommunicationStatus.Connected
            Return True

        Catch ex As Exception
            ' ErrorMessage is written only on failure. A successful Connect leaves the caller's
            ' string unchanged.
            ErrorMessage = ex.Message
            _ConnectionState = ClassScale.CommunicationStatus.Disconnected
            Return False
        End Try
    End Function


    ''' <summary>
    ''' Disconnessione da una sessione seriale
    ''' </summary>
    ''' <param name="ErrorMessage"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Disconnect(ByRef ErrorMessage As String) As Boolean Implements InterfacePort.Disconnect
        ' Always returns True and never sets ErrorMessage. The status becomes Disconnected even
        ' when no port object exists.
        If (_RS232 IsNot Nothing) Then _RS232.Close()
        _ConnectionState = ClassScale.CommunicationStatus.Disconnected
        Return True
    End Function


    ''' <summary>
    ''' Lettura di un flusso da una sessione seriale
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Read() As String Implements InterfacePort.Read
        ' Returns an empty string in three cases: not connected, nothing read, or an exception. A
        ' caller cannot tell these cases apart.
        If (_ConnectionState = ClassScale.CommunicationStatus.Connected) Then
            Try
                _RS232.Timeout = ReadTimeOut
                ' Asks for up to BufferSize bytes. A positive count means data arrived, and the
                ' port object's InputStream is then decoded with Enc.
                If (_RS232.Read(_RS232.BufferSize) > 0) Then
                    Return Enc.GetString(_RS232.InputStream)
                Else
                    Return String.Empty
                End If

            Catch ex As Exception
                Return String.Empty
            End Try
        Else
            Return String.Empty
        End If
    End Function


    ''' <summary>
    ''' Scrittura nella sessione seriale
    ''' </summary>
    ''' <param name="Value"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Write(ByVal Value As String) As Boolean Implements InterfacePort.Write
        ' ret starts False, so the method returns False when the status is not Connected and no
        ' write is tried.
        Dim ret As Boolean
        Dim NumLoop As Long

        If _ConnectionState = ClassScale.CommunicationStatus.Connected Then
            _RS232.Timeout = ReadTimeOut

            ' A write that throws is retried after 10 ms. The loop ends once a write returns
            ' without error, or after more than 10 failed writes.
            While Not ret
                Try
                    ' The text is encoded again on each attempt. With the default 1252 encoding,
                    ' characters outside that code page become replacement bytes before sending.
                    Dim data() As Byte = Enc.GetBytes(Value)
                    _RS232.Write(data)
                    ret = True
                Catch ex As Exception
                    NumLoop = NumLoop + 1
                    ' Worked count: failures 1 to 10 each sleep 10 ms, and the 11th failure raises
                    ' NumLoop to 11 and exits. That makes at most 11 attempts and about 100 ms of
                    ' waiting before False is returned.
                    If NumLoop > 10 Then
                        Exit While
                    End If
                    Thread.Sleep(10)
                End Try
            End While
        End If
        ' True only when some attempt returned from _RS232.Write without throwing.
        Return ret
    End Function


    ''' <summary>
    ''' Scrittura di byte di controllo nella comunicazione seriale
    ''' </summary>
    ''' <param name="data"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function WriteBytes(ByVal data As Byte()) As Boolean Implements InterfacePort.WriteBytes

        ' Sends the bytes exactly as given, with no encoding step, unlike Write.
        Dim ret As Boolean = False
        Dim NumLoop As Long

        If _ConnectionState = ClassScale.CommunicationStatus.Connected Then
            _RS232.Timeout = ReadTimeOut

            ' Same retry rule as Write: wait 10 ms after each exception, stop after the first
            ' write that returns or after more than 10 failed writes.
            While Not ret
                Try
                    _RS232.Write(data)
                    ret = True
                Catch ex As Exception
                    NumLoop = NumLoop + 1
                    If NumLoop > 10 Then
                        Exit While
                    End If
                    Thread.Sleep(10)
                End Try
            End While
        End If
        ret = ret
        Return ret
    End Function


    ''' <summary>
    ''' Lettura di dati da un flusso da una sessione seriale
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function ReadByte() As Byte() Implements InterfacePort.ReadByte
        ' Byte version of Read: it returns Nothing, not an empty array, when disconnected, when no
        ' data arrived or on an exception.
        If (_ConnectionState = ClassScale.CommunicationStatus.Connected) Then
            Try
                _RS232.Timeout = ReadTimeOut
                If (_RS232.Read(_RS232.BufferSize) > 0) Then
                    ' Returns the port object's InputStream as that object provides it.
                    Return _RS232.InputStream

                Else
                    Return Nothing
                End If
            Catch ex As Exception
                Return Nothing
            End Try
        Else
            Return Nothing
        End If
    End Function


    ''' <summary>
    ''' Riconnessione
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub TryReconnect() Implements InterfacePort.TryReconnect
    End Sub

End Class

#End Region

''' <summary>
''' One client entry: the socket, the command it arrived with and its current state.
''' </summary>
Public Class ClassClientInQueue
    ''' <summary>
    ''' Normal, ReceivedAnswer and IsWaiting have the values 0, 1 and 2, in the same order as
    ''' ClassClientQueue.State.
    ''' </summary>
    Enum ClientState
        Normal
        ReceivedAnswer
        IsWaiting
    End Enum

    Private _Client As Socket = Nothing
    Private _Command As String = String.Empty

    Public Property Client() As Socket
        Get
            Return _Client
        End Get
        Set(ByVal value As Socket)
            _Client = value
        End Set
    End Property

    Private _State As ClientState
    Public Property State() As ClientState
        Get
            Return _State
        End Get
        Set(ByVal value As ClientState)
            _State = value
        End Set
    End Property

    Public Property Command() As String
        Get
            Return _Command
        End Get
        Set(ByVal value As String)
            _Command = value
        End Set
    End Property

    ''' <summary>
    ''' A new entry has no socket, an empty command and Normal state.
    ''' </summary>
    Public Sub New()
        _Client = Nothing
        _Command = String.Empty
        _Client = Nothing
        _Command = String.Empty
        _State = ClientState.Normal
    End Sub

End Class

''' <summary>
''' List of client entries keyed by socket reference identity. Each socket has at most one entry,
''' because AddClient updates an existing entry instead of adding a second one.
''' </summary>
Public Class ClassClientQueue
    ''' <summary>
    ''' Same names and order as ClassClientInQueue.ClientState. The values passed in are stored by
    ''' their underlying number, 0 to 2.
    ''' </summary>
    Enum State
        Normal
        ReceivedAnswer
        IsWaiting
    End Enum

    Private _ClientQueue As List(Of ClassClientInQueue) = Nothing
    Public Property ClientQueue() As List(Of ClassClientInQueue)
        Get
            Return _ClientQueue
        End Get
        Set(ByVal value As List(Of ClassClientInQueue))
            _ClientQueue = value
        End Set
    End Property

    ''' <summary>
    ''' Busy flag for AddClient. While it is True, another AddClient call returns at once without
    ''' adding or updating anything.
    ''' </summary>
    Private _Semaphore As Boolean = False

    Public Sub New()
        _ClientQueue = Nothing
        _Semaphore = False
        _ClientQueue = New List(Of ClassClientInQueue)
    End Sub

    Public Sub AddClient(ByVal Client As Socket, ByVal Command As String, ByVal State As State)
        Dim client_a As ClassClientInQueue = Nothing
        Dim client_b As ClassClientInQueue = Nothing

        If (_Semaphore = False) Then
            _Semaphore = True
            Try
                ' Recreates the list if the ClientQueue property was set to Nothing from outside.
                If (_ClientQueue Is Nothing) Then
                    _ClientQueue = New List(Of ClassClientInQueue)
                End If

                ' A Nothing socket is ignored, so no entry ever has a null Client from this
                ' method.
                If (Client IsNot Nothing) Then
                    For Each client_a In _ClientQueue
                        ' Matching uses Is, so the same Socket object is needed, not an equal
                        ' endpoint. An existing entry gets the new state but keeps its first
                        ' command. Exit Sub still runs Finally, so the busy flag is cleared.
                        If (client_a.Client Is Client) Then
                            client_a.State = State
                            client_a = Nothing
                            Exit Sub
                        End If
                    Next
                    client_b = New ClassClientInQueue
                    client_b.Client = Client
                    client_b.State = State
                    client_b.Command = Command
                    ' A new socket is appended at the end, so entries keep the order of their
                    ' first registration.
                    _ClientQueue.Add(client_b)
                End If
            Catch ex As Exception

            Finally
                If (client_a IsNot Nothing) Then
                    client_a = Nothing
                End If
                _Semaphore = False
            End Try

        End If

    End Sub

    ''' <summary>
    ''' Returns Normal when the list is Nothing, when the socket has no entry, or when an exception
    ''' is swallowed.
    ''' </summary>
    Public Function GetFlag(ByVal Client As Socket) As ClassScale.ClientState
        Dim client_a As ClassClientInQueue = Nothing
        Dim client_b As ClassClientInQueue = Nothing

        GetFlag = ClassScale.ClientState.Normal

        Try
            If (_ClientQueue IsNot Nothing) Then
                ' The temporary entry only holds the socket for the reference comparison below.
                client_a = New ClassClientInQueue
                client_a.Client = Client
                For Each client_b In ClientQueue
                    If (client_b.Client Is client_a.Client) Then
                        ' The entry's ClientState is converted to ClassScale.ClientState by its
                        ' underlying number, 0 to 2.
                        GetFlag = client_b.State
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception

        Finally
            If (client_a IsNot Nothing) Then
                client_a = Nothing
            End If
            If (client_b IsNot Nothing) Then
                client_b = Nothing
            End If
        End Try

        Exit Function

    End Function

    ''' <summary>
    ''' Changes the state of an existing entry only. An unknown or Nothing socket is silently
    ''' skipped and never added.
    ''' </summary>
    Public Sub UpdateState(ByVal Client As Socket, ByVal State As State)

        Dim client_a As ClassClientInQueue = Nothing
        Dim client_b As ClassClientInQueue = Nothing

        Try
            If (_ClientQueue IsNot Nothing) Then
                client_a = New ClassClientInQueue
                client_a.Client = Client
                If (Client IsNot Nothing) Then
                    For Each client_b In ClientQueue
                        If (client_b.Client Is client_a.Client) Then
                            client_b.State = State
                            Exit For
                        End If
                    Next
                End If
            End If
        Catch ex As Exception

        Finally
            If (client_a IsNot Nothing) Then
                client_a = Nothing
            End If
            If (client_b IsNot Nothing) Then
                client_b = Nothing
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Empties the list but keeps the same list object, so a reference obtained through ClientQueue
    ''' stays valid and sees the empty list.
    ''' </summary>
    Public Sub ClearQueue()
        Try
            If (_ClientQueue IsNot Nothing) Then
                _ClientQueue.Clear()
            End If
        Catch ex As Exception

        End Try
    End Sub

End Class
