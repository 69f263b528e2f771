Imports System.IO
Imports System.IO.Ports
Imports System.Threading
Imports System.Xml
Imports System.Xml.Serialization

''' <summary>
''' One scale: the settings of its link (kept as an XML file that UCCommunication saves and
''' LoadScaleConfiguration reads), and the dialog with it. StartDialog opens the port its mode
''' chooses and polls it every TimerInterval ms with prefix + address + command + terminator (or
''' only listens); each answer, up to ReceivingSuffix, is checked and parsed with the scale's
''' parser, raised as GotAnswer and handed to the ClassScales that holds the scale.
''' </summary>
Public Class ClassScale

    Public Enum CommunicationStatus
        Connected
        Disconnected
        OnLine
        OffLine
        Timeout
    End Enum

    Public Enum ComunicationMode
        UseCOM
        UseTCP
        UseUDP
        ASTM_SERIAL_PORT
        ASTM_SOCKET_CLIENT
        ASTM_SOCKET_SERVER
    End Enum

    ''' <summary> Same order as ClassClientInQueue.ClientState, which is converted to it by number. </summary>
    Public Enum ClientState
        Normal
        ReceivedAnswer
        IsWaiting
    End Enum

    Public Event GotAnswer(ByVal Scale As Object, ByVal Command As String, ByVal Answer As String, ByVal Parser As ClassParser)

#Region "Settings"
    Public Property Description As String = String.Empty
    Public Property Address485 As String = String.Empty
    Public Property CommunicationMode As ComunicationMode = ComunicationMode.UseCOM
    Public Property COM_Port As String = String.Empty
    Public Property COM_Baudrate As Integer = 9600
    Public Property COM_Parity As Parity = Parity.None
    Public Property COM_Databits As Integer = 8
    Public Property COM_StopBits As StopBits = StopBits.One
    Public Property UseKernelAPI As Boolean = False
    Public Property Socket_IPAddress As String = String.Empty
    Public Property Socket_TCPPort As String = String.Empty
    Public Property Socket_UseProxy As Boolean = False
    Public Property Socket_ProxyAddress As String = String.Empty
    Public Property Socket_ProxyPort As String = String.Empty
    ''' <summary> ms between two polls. </summary>
    Public Property TimerInterval As Integer = 150
    Public Property CommandTerminator As String = vbCrLf
    Public Property CommandPrefix As String = String.Empty
    Public Property ReceivingSuffix As String = vbCrLf
    Public Property ReceivingPrefix As String = String.Empty
    Public Property CommunicationCommand As String = String.Empty
    Public Property CommunicationCommandLenght As String = String.Empty
    ''' <summary> ms to wait for an answer; empty means 500. </summary>
    Public Property CommunicationCommandTimeout As String = String.Empty
    Public Property ConnectionTimeout As Integer = 100
    Public Property ListenerIPAddress As String = "127.0.0.1"
    Public Property ListenerTCPPort As Integer = 65001
    Public Property ListenerPendingConnectionQueueLenght As Integer = 1
    Public Property ListenerUseListener As Boolean = False
    Public Property OnlyListen As Boolean = False
    Public Property UseKeepAliveCommand As Boolean = False
    Public Property ExpertMode As Boolean = False
    Public Property ParserXMLFile As String = String.Empty
    Public Property EnableLog As Boolean = False
    Public Property Checksum As Boolean = False
    Public Property CodePage As Integer = -1

    ''' <summary> The poll interval under the name the settings panel reads it by. </summary>
    <XmlIgnore()>
    Public Property TimerScaleInterval As Integer
        Get
            Return TimerInterval
        End Get
        Set(value As Integer)
            TimerInterval = value
        End Set
    End Property
#End Region

    ''' <summary> The driver of the scale's answers: from its VER answer, or the expert-mode file. </summary>
    <XmlIgnore()>
    Public Property Parser As ClassParser = Nothing

    ''' <summary> The collection that holds the scale and is told of its readings and state. </summary>
    <XmlIgnore()>
    Public Property Scales As ClassScales = Nothing

    ''' <summary> The last answer (without prefix, address and suffix), empty after a timeout or a refused frame; the socket API server sends it to its clients. </summary>
    <XmlIgnore()>
    Public ReadOnly Property LastAnswer As String = String.Empty

    ' Localized texts, set by ClassScales.
    Friend Text_ConnectionScaleMessage As String = "Connected"
    Friend Text_DisconnectionScaleMessage As String = "Disconnected"
    Friend Text_OnLineScaleMessage As String = "On Line"
    Friend Text_OffLineScaleMessage As String = "Off Line"
    Friend Text_AlreadyDisconnectedScaleMessage As String = "Already Disconnected"
    Friend Text_ObjectNothingMessage As String = "Object is nothing"
    Friend Text_NotConnectedToScale As String = "Not Connected to scale"

    Private _Port As InterfacePort = Nothing
    Private _Dialog As Thread = Nothing
    Private _Running As Boolean = False
    Private _Received As String = String.Empty
    Private WithEvents _Listener As ClassTCPListener = Nothing
    ''' <summary> Scales on one RS-485 line take turns through its manager, one thread at a time. </summary>
    Private Shared ReadOnly _LineLock As New Object

#Region "Configuration file"
    ''' <summary> Fills the scale's settings from the XML file that SaveScaleConfiguration wrote. </summary>
    Public Sub LoadScaleConfiguration(ByVal path As String)
        Dim loaded As ClassScale
        Using reader As XmlReader = XmlReader.Create(path, New XmlReaderSettings With {.CheckCharacters = False})
            loaded = CType(New XmlSerializer(GetType(ClassScale)).Deserialize(reader), ClassScale)
        End Using
        For Each p As Reflection.PropertyInfo In GetType(ClassScale).GetProperties()
            If p.CanRead AndAlso p.CanWrite AndAlso p.GetCustomAttributes(GetType(XmlIgnoreAttribute), False).Length = 0 Then
                p.SetValue(Me, p.GetValue(loaded, Nothing), Nothing)
            End If
        Next
    End Sub

    Public Sub SaveScaleConfiguration(ByVal path As String)
        Directory.CreateDirectory(IO.Path.GetDirectoryName(path))
        ' Terminators such as STX and ESC are not legal XML characters: they are written as
        ' character references and read back the same way.
        Dim settings As New XmlWriterSettings With {.Indent = True, .CheckCharacters = False, .NewLineHandling = NewLineHandling.Entitize}
        Using writer As XmlWriter = XmlWriter.Create(path, settings)
            Dim serializer As New XmlSerializer(GetType(ClassScale))
            serializer.Serialize(writer, Me)
        End Using
    End Sub
#End Region

#Region "Dialog"
    ''' <summary> Opens the scale's link and starts polling it (or listening to it). </summary>
    Public Function StartDialog() As Boolean
        StopDialog()
        Dim err As String = String.Empty
        _Port = CreatePort()
        Try
            _Port.ConnectionTimeOut = ConnectionTimeout
            If CodePage > -1 Then _Port.CodePage = CodePage
        Catch ex As Exception
            LOG_FILE.FileLog(ex)
        End Try
        Dim connected As Boolean
        SyncLock _LineLock
            connected = _Port.Connect(err)
        End SyncLock
        If Not connected Then
            If Scales IsNot Nothing Then Scales.ScaleConnectionError(Me, err)
            _Port = Nothing
            Return False
        End If
        If Scales IsNot Nothing Then Scales.ScaleConnection(Me)
        _Received = String.Empty
        _Running = True
        _Dialog = New Thread(AddressOf Dialog) With {.IsBackground = True, .Name = "Scale " & Description}
        _Dialog.Start()
        If ListenerUseListener Then StartListen()
        Return True
    End Function

    ''' <summary> Stops polling and closes the link. </summary>
    Public Sub StopDialog()
        _Running = False
        If _Dialog IsNot Nothing AndAlso _Dialog IsNot Thread.CurrentThread Then _Dialog.Join(2000)
        _Dialog = Nothing
        If _Port Is Nothing Then Return
        Dim err As String = String.Empty
        SyncLock _LineLock
            Dim line As Class485Communication = TryCast(_Port, Class485Communication)
            If line IsNot Nothing Then
                If line.Manager IsNot Nothing Then line.Manager.ManageDisconnection(line)
            End If
            _Port.Disconnect(err)
        End SyncLock
        _Port = Nothing
        If Scales IsNot Nothing Then Scales.ScaleDisconnection(Me)
    End Sub

    ''' <summary> Sends a command of the caller's to the scale, framed like the polls. </summary>
    Public Sub WriteAdvancedData(ByVal Value As String)
        If _Port Is Nothing Then Return
        SyncLock _LineLock
            _Port.Write(CommandPrefix & Address485 & Value & CommandTerminator)
        End SyncLock
    End Sub

    Private Function CreatePort() As InterfacePort
        If Address485 <> "" Then
            Select Case CommunicationMode
                Case ComunicationMode.UseTCP
                    Return New Class485Communication(Address485, Socket_IPAddress, Socket_TCPPort, Socket_UseProxy, Socket_ProxyAddress, Socket_ProxyPort)
                Case ComunicationMode.UseUDP
                    Return New Class485Communication(Address485, Socket_IPAddress, CLng(Val(Socket_TCPPort)))
                Case Else
                    Return New Class485Communication(Address485, COM_Port, COM_Baudrate, COM_Parity, COM_Databits, COM_StopBits)
            End Select
        End If
        Select Case CommunicationMode
            Case ComunicationMode.UseTCP
                Return New ClassTCPCommunication(Socket_IPAddress, Socket_TCPPort, Socket_UseProxy, Socket_ProxyAddress, Socket_ProxyPort)
            Case ComunicationMode.UseUDP
                Return New ClassUDPCommunication(Socket_IPAddress, CLng(Val(Socket_TCPPort)))
            Case Else
                If UseKernelAPI Then
                    Return New ClassAPISerialPort(CInt(Val(New String(COM_Port.Where(Function(c) Char.IsDigit(c)).ToArray()))), COM_Baudrate, COM_Databits, CType(COM_Parity, ClassAPIRS232.DataParity), CType(COM_StopBits, ClassAPIRS232.DataStopBit))
                End If
                Return New ClassCOMCommunication(COM_Port, COM_Baudrate, COM_Parity, COM_Databits, COM_StopBits)
        End Select
    End Function

    Private ReadOnly Property Command As String
        Get
            Return If(String.IsNullOrEmpty(CommunicationCommand), Common.DefaultCommunicationCommand, CommunicationCommand)
        End Get
    End Property

    Private ReadOnly Property AnswerTimeout As Integer
        Get
            Dim ms As Integer
            If Integer.TryParse(CommunicationCommandTimeout, ms) AndAlso ms > 0 Then Return ms
            Return 500
        End Get
    End Property

    Private Sub Dialog()
        Try
            If Parser Is Nothing Then LoadParser()
            While _Running
                If OnlyListen Then
                    Dim frame As String = ReadFrame(TimerInterval)
                    If frame IsNot Nothing Then GotFrame(frame)
                Else
                    Poll()
                    Thread.Sleep(Math.Max(TimerInterval, 1))
                End If
                If _Running AndAlso _Port.CommunicationStatus = CommunicationStatus.Disconnected Then
                    If Scales IsNot Nothing Then Scales.ScaleDisconnection(Me)
                    ' The port's own reconnect, tried once a second until the scale is back.
                    Do
                        Thread.Sleep(1000)
                        SyncLock _LineLock
                            _Port.TryReconnect()
                        End SyncLock
                    Loop While _Running AndAlso _Port.CommunicationStatus = CommunicationStatus.Disconnected
                    If _Running AndAlso Scales IsNot Nothing Then Scales.ScaleConnection(Me)
                End If
            End While
        Catch ex As Exception
            LOG_FILE.FileLog(ex)
        End Try
    End Sub

    Private Sub Poll()
        Dim line As Class485Communication = TryCast(_Port, Class485Communication)
        SyncLock _LineLock
            _Port.Write(CommandPrefix & Address485 & Command & CommandTerminator)
        End SyncLock
        Dim frame As String = ReadFrame(AnswerTimeout)
        If frame Is Nothing Then
            _LastAnswer = String.Empty
            If line IsNot Nothing Then
                SyncLock _LineLock
                    line.ManageTimeout()
                End SyncLock
            End If
            If Scales IsNot Nothing Then Scales.ScaleTimeout(Me, Command)
        Else
            If line IsNot Nothing Then
                SyncLock _LineLock
                    line.CompletedAnswer()
                End SyncLock
            End If
            GotFrame(frame)
        End If
    End Sub

    ''' <summary> What arrives up to ReceivingSuffix (which is dropped), or Nothing after timeout ms. </summary>
    Private Function ReadFrame(ByVal timeout As Integer) As String
        Dim suffix As String = If(String.IsNullOrEmpty(ReceivingSuffix), vbCrLf, ReceivingSuffix)
        Dim until As Date = Now.AddMilliseconds(timeout)
        Do
            Dim i As Integer = _Received.IndexOf(suffix)
            If i >= 0 Then
                Dim frame As String = _Received.Substring(0, i)
                _Received = _Received.Substring(i + suffix.Length)
                Return frame
            End If
            Dim data As String
            SyncLock _LineLock
                data = _Port.Read()
            End SyncLock
            If String.IsNullOrEmpty(data) Then
                Thread.Sleep(10)
            Else
                _Received &= data
            End If
        Loop While _Running AndAlso Now < until
        Return Nothing
    End Function

    ''' <summary> Checks and parses one answer, then hands it on. </summary>
    Private Sub GotFrame(ByVal frame As String)
        If ReceivingPrefix <> "" AndAlso frame.StartsWith(ReceivingPrefix) Then frame = frame.Substring(ReceivingPrefix.Length)
        If Address485 <> "" AndAlso frame.StartsWith(Address485) Then frame = frame.Substring(Address485.Length)
        If EnableLog Then LOG_FILE.FileLog(Description & " " & Command & " " & frame)
        Dim values As New List(Of String) From {frame, frame}
        If Parser IsNot Nothing Then
            Dim length As Integer = -1
            If Not Integer.TryParse(CommunicationCommandLenght, length) OrElse length <= 0 Then length = -1
            Dim parsed As ClassParser.ClassCommand = Parser.GetCommand(Command, length)
            If parsed IsNot Nothing Then
                If (length = -1 AndAlso parsed.CommandLenght > 0 AndAlso frame.Length <> parsed.CommandLenght) OrElse Not parsed.ValidateAnswer(frame) Then
                    _LastAnswer = String.Empty
                    If Scales IsNot Nothing Then Scales.ScaleNoAnswer(Me)
                    Return
                End If
                Dim structureError As Boolean = False
                parsed.ParseAnswer(frame, structureError, Parser.ScaleType)
                For Each p As ClassParser.ClassParameter In parsed.ParametersList
                    values.Add(p.Value)
                Next
            End If
        End If
        _LastAnswer = frame
        RaiseEvent GotAnswer(Me, Command, frame, Parser)
        If Scales IsNot Nothing Then Scales.ScaleGotData(Me, Command, frame, values.ToArray(), Parser)
    End Sub

    ''' <summary> The expert-mode parser file, or the parser named by the scale's answer to VER. </summary>
    Private Sub LoadParser()
        If ExpertMode Then
            Parser = ClassParser.LoadExpertMode(If(ParserXMLFile.ToLower().EndsWith(".xml"), ParserXMLFile, ParserXMLFile & ".xml"))
        Else
            SyncLock _LineLock
                _Port.Write(CommandPrefix & Address485 & "VER" & CommandTerminator)
            End SyncLock
            Dim answer As String = ReadFrame(AnswerTimeout)
            Dim line As Class485Communication = TryCast(_Port, Class485Communication)
            If line IsNot Nothing Then
                SyncLock _LineLock
                    If answer Is Nothing Then line.ManageTimeout() Else line.CompletedAnswer()
                End SyncLock
            End If
            If answer IsNot Nothing Then Parser = ClassParser.Load(answer)
        End If
        If Scales IsNot Nothing Then
            If Parser Is Nothing Then Scales.ScaleParserError(Me) Else Scales.ScaleParser(Me)
        End If
    End Sub
#End Region

#Region "Socket API server"
    ''' <summary> Starts the server that answers its clients with the scale's last reading. </summary>
    Public Function StartListen() As Boolean
        StopListen()
        _Listener = New ClassTCPListener()
        Return _Listener.StartListen(ListenerIPAddress, ListenerTCPPort, ListenerPendingConnectionQueueLenght, CommandTerminator, ReceivingSuffix)
    End Function

    Public Sub StopListen()
        If _Listener IsNot Nothing Then _Listener.StopListen()
        _Listener = Nothing
    End Sub

    Private Sub Listener_GotCommand(ByVal Client As Net.Sockets.Socket, ByVal Command As String) Handles _Listener.GotCommand
        _Listener.SendAnswer(Client, LastAnswer)
    End Sub

    Private Sub Listener_OnLine() Handles _Listener.OnLine
        If Scales IsNot Nothing Then Scales.ScaleListenerOnLine(Me)
    End Sub

    Private Sub Listener_OffLine() Handles _Listener.OffLine
        If Scales IsNot Nothing Then Scales.ScaleListenerOffLine(Me)
    End Sub
#End Region

End Class
