' Represents one addressed device that shares a single physical serial, TCP or UDP line, and
' implements InterfacePort by handing all traffic to a shared Class485ManagerInterface instead of
' opening a port of its own. Write and WriteBytes encode text with the current code page and queue
' a Class485QueuedCommand on the manager. Read and ReadByte get the answer from the manager only
' while this instance owns the head of the queue. CompletedAnswer, ManageTimeout and
' ManageStopWaitingAnswer tell the manager to drop the head command so the next device can
' transmit. The Manager field must be assigned through the manager's SetManager before Connect is
' called.
Imports System.IO.Ports
Imports System.Text

Public Class Class485Communication
    Implements InterfacePort

    ''' <summary>
    ''' Selects which group of settings the manager's constructor uses to build the real port; each
    ''' constructor sets it to match the fields it fills.
    ''' </summary>
    Public CommunicationType As ClassScale.ComunicationMode = ClassScale.ComunicationMode.UseCOM
    Public COMPortName As String = String.Empty
    Public COMBaudRate As Integer = 9600
    Public COMParity As Parity = Parity.None
    Public COMDataBits As Integer = 8
    Public COMStopBits As StopBits = StopBits.One

    Public TCPAddress As String = String.Empty
    Public TCPPort As String = String.Empty
    Public TCPUseProxy As Boolean = False
    Public TCPProxyAddress As String = String.Empty
    Public TCPProxyPort As String = String.Empty

    Public UDPIP As String = String.Empty
    Public UDPPort As Long = 0


    ''' <summary>
    ''' Shared manager that serialises traffic on the line; because of the Nothing checks, the read,
    ''' write and completion methods do nothing, or return Nothing or False, until it is set.
    ''' </summary>
    Public Manager As Class485ManagerInterface = Nothing
    ''' <summary>
    ''' Used here only in the manager's debug messages; Write does not add it to the payload.
    ''' </summary>
    Public Address485 As String = String.Empty
    ''' <summary>
    ''' Set to True by the manager's ManageDisconnection and back to False by a successful manager
    ''' Connect; while it is True, AddCommand discards new commands from this device.
    ''' </summary>
    Public is485Disconnected As Boolean = False

    ''' <summary>
    ''' Tracks this logical device as set by Connect, Disconnect and ManageTimeout, not the state of
    ''' the shared physical port.
    ''' </summary>
    Public _State As ClassScale.CommunicationStatus = ClassScale.CommunicationStatus.Disconnected
    ''' <summary>
    ''' Code page 1252 is the default, also restored when CodePage is set to -1 or lower.
    ''' </summary>
    Dim Enc As Encoding = Encoding.GetEncoding(1252)

    Public Property WriteTimeOut As Integer Implements InterfacePort.WriteTimeOut
    Public Property ReadTimeOut As Integer Implements InterfacePort.ReadTimeOut
    Public Property ConnectionTimeOut As Integer Implements InterfacePort.ConnectionTimeOut

    ' parametro temporaneo per ottenere la codepage desiderata
    Private m_CodePage As Integer = -1

    Public ReadOnly Property CommunicationStatus As ClassScale.CommunicationStatus Implements InterfacePort.CommunicationStatus
        Get
            Return _State
        End Get
    End Property

    Public Property CodePage() As Integer Implements InterfacePort.CodePage
        Get
            Return m_CodePage
        End Get
        Set(ByVal value As Integer)
            m_CodePage = value
            ' Any value from 0 upward goes to Encoding.GetEncoding, which throws for a code page
            ' the platform does not know.
            If m_CodePage > -1 Then
                Enc = Encoding.GetEncoding(m_CodePage)
            Else
                Enc = Encoding.GetEncoding(1252)
            End If

        End Set
    End Property

    Public Event GotAnswer As InterfacePort.GotAnswerEventHandler Implements InterfacePort.GotAnswer
    Public Event GotConnection As InterfacePort.GotConnectionEventHandler Implements InterfacePort.GotConnection
    Public Event GotConnectionError As InterfacePort.GotConnectionErrorEventHandler Implements InterfacePort.GotConnectionError
    Public Event GotDisconnection As InterfacePort.GotDisconnectionEventHandler Implements InterfacePort.GotDisconnection
    Public Event GotDisconnectionError As InterfacePort.GotDisconnectionErrorEventHandler Implements InterfacePort.GotDisconnectionError
    Public Event GotNoAnswer As InterfacePort.GotNoAnswerEventHandler Implements InterfacePort.GotNoAnswer
    Public Event GotTimeout As InterfacePort.GotTimeoutEventHandler Implements InterfacePort.GotTimeout
    ''' <summary>
    ''' Raised with True when the manager queues a command for this device, and with False once that
    ''' command has been written to the line.
    ''' </summary>
    Public Event ChangeFreeze(ByVal Freezed As Boolean)

    ''' <summary>
    ''' Serial settings are only stored here; the manager reads them when it is constructed from
    ''' this instance and opens the shared port itself.
    ''' </summary>
    Sub New(ByVal _485Address As String, ByVal _Port As String, ByVal _BaudRate As Integer, ByVal _Parity As Parity, ByVal _DataBits As Integer, ByVal _StopBits As StopBits)
        Address485 = _485Address
        CommunicationType = ClassScale.ComunicationMode.UseCOM
        COMPortName = _Port
        COMBaudRate = _BaudRate
        COMParity = _Parity
        COMDataBits = _DataBits
        COMStopBits = _StopBits
    End Sub
    Sub New(ByVal _485Address As String, ByVal Address As String, ByVal Port As String, ByVal UseProxy As Boolean, ByVal ProxyAddress As String, ByVal ProxyPort As String)
        Address485 = _485Address
        CommunicationType = ClassScale.ComunicationMode.UseTCP
        TCPAddress = Address
        TCPPort = Port
        TCPUseProxy = UseProxy
        TCPProxyAddress = ProxyAddress
        TCPProxyPort = ProxyPort
    End Sub
    Sub New(ByVal _485Address As String, ByVal IP As String, ByVal Port As Long)
        Address485 = _485Address
        CommunicationType = ClassScale.ComunicationMode.UseUDP
        UDPIP = IP
        UDPPort = Port
    End Sub

    ''' <summary>
    ''' Sets _State to Connected before asking the manager, so _State is Connected whatever
    ''' Manager.Connect returns; the manager opens the physical port only if it is not already
    ''' connected, so the first device to connect opens it for all.
    ''' </summary>
    Public Function Connect(ByRef ErrorMessage As String) As Boolean Implements InterfacePort.Connect
        ' il connect qui non è relativo alla porta di comunicazione, ma solo al nostro modello interno!
        ConnectScale(Me)
        _State = ClassScale.CommunicationStatus.Connected
        Return Manager.Connect(Me)
    End Function

    ''' <summary>
    ''' Only raises GotDisconnection and resets local state; it does not call the manager, so queued
    ''' commands and the shared port are left untouched.
    ''' </summary>
    Function Disconnect(ByRef ErrorMessage As String) As Boolean Implements InterfacePort.Disconnect
        RaiseEvent GotDisconnection(Me)
        _State = ClassScale.CommunicationStatus.Disconnected
        Return True
    End Function

    Public Sub TryReconnect() Implements InterfacePort.TryReconnect
    End Sub

    ''' <summary>
    ''' Decodes the manager's bytes with Enc; when there is no manager, or the manager returns
    ''' Nothing because another device owns the queue head, the function ends without a Return and
    ''' yields Nothing.
    ''' </summary>
    Public Function Read() As String Implements InterfacePort.Read
        If Not Manager Is Nothing Then
            Dim dati() As Byte = Manager.ReceiceAnswerByte(Me)
            If Not dati Is Nothing Then
                Return Enc.GetString(dati)
            Else
            End If
        Else

        End If
    End Function

    Public Function ReadByte() As Byte() Implements InterfacePort.ReadByte
        If Not Manager Is Nothing Then
            Return Manager.ReceiceAnswerByte(Me)
        End If
    End Function

    ''' <summary>
    ''' Queues the command instead of sending it, so True means only that it was handed to the
    ''' manager, and AddCommand drops it if is485Disconnected is set; without a manager the result
    ''' is False.
    ''' </summary>
    Public Function Write(ByVal Value As String) As Boolean Implements InterfacePort.Write
        If Not Manager Is Nothing Then
            Dim dati() As Byte = Enc.GetBytes(Value)
            Manager.AddCommand(New Class485QueuedCommand(Me, dati))
            Return True
        End If
    End Function

    Public Function WriteBytes(ByVal Value As Byte()) As Boolean Implements InterfacePort.WriteBytes
        If Not Manager Is Nothing Then
            Manager.AddCommand(New Class485QueuedCommand(Me, Value))
            Return True
        End If
    End Function

    Public Sub SetFreeze(ByVal _isFreeze As Boolean)
        RaiseEvent ChangeFreeze(_isFreeze)
    End Sub

    ''' <summary>
    ''' Call after a full answer has been read, so the manager removes this device's command from
    ''' the head of the queue and sends the next one; it has no effect while another device's
    ''' command is at the head.
    ''' </summary>
    Public Sub CompletedAnswer()
        If Not Manager Is Nothing Then
            Manager.CompletedAnswer(Me)
        End If
    End Sub

    ''' <summary>
    ''' State becomes Timeout even when there is no manager or this device's command is not at the
    ''' head.
    ''' </summary>
    Public Sub ManageTimeout()
        If Not Manager Is Nothing Then
            Manager.ManageTimeout(Me)
        End If
        _State = ClassScale.CommunicationStatus.Timeout
    End Sub

    Public Sub ManageStopWaitingAnswer()
        If Not Manager Is Nothing Then
            Manager.StopWaitingAnswer(Me)
        End If
    End Sub

End Class
