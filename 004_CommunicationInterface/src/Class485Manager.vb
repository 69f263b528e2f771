' Shares one physical serial, TCP or UDP port among several Class485Communication devices through
' a single first-in, first-out queue of Class485QueuedCommand objects. The head of the queue is
' the only command allowed on the line: CheckSendCommand writes it once, and only the device that
' owns it may read the answer. CompletedAnswer, ManageTimeout, StopWaitingAnswer and
' ManageDisconnection remove entries and then call CheckSendCommand again, so each removal
' releases the next command. Devices register through SetManager, and ManageDisconnection closes
' the port when it removes the last registered device.
Imports System.IO.Ports

Public Class Class485ManagerInterface
    Private _InterfacePort As InterfacePort = Nothing
    ''' <summary>
    ''' Index 0 is the command on the line or about to be sent; later entries wait until it is
    ''' removed.
    ''' </summary>
    Private _CommandsList As New List(Of Class485QueuedCommand)
    ''' <summary>
    ''' Devices added by SetManager; ManageDisconnection removes them and closes the port once the
    ''' list is empty.
    ''' </summary>
    Private _485InterfacesList As New List(Of Class485Communication)
    Private WithEvents _Timer As New System.Windows.Forms.Timer

    ''' <summary>
    ''' Returns the oldest queued command at index 0, not the newest, or Nothing for an empty queue.
    ''' </summary>
    Public ReadOnly Property LastCommand() As Class485QueuedCommand
        Get
            If _CommandsList.Count > 0 Then
                Return _CommandsList.Item(0)
            Else
                Return Nothing
            End If
        End Get
    End Property

    Public ReadOnly Property Get485InterfacesList() As List(Of Class485Communication)
        Get
            Return _485InterfacesList
        End Get
    End Property

    ''' <summary>
    ''' Builds the shared port from one device's settings; if CommunicationType matches no case,
    ''' _InterfacePort stays Nothing. The device passed in is not registered here, so SetManager
    ''' must still be called for it.
    ''' </summary>
    Public Sub New(ByVal _interface As Class485Communication)
        Select Case _interface.CommunicationType
            Case ClassScale.ComunicationMode.UseCOM
                _InterfacePort = New ClassCOMCommunication(_interface.COMPortName, _interface.COMBaudRate, _interface.COMParity, _interface.COMDataBits, _interface.COMStopBits)
            Case ClassScale.ComunicationMode.UseTCP
                _InterfacePort = New ClassTCPCommunication(_interface.TCPAddress, _interface.TCPPort, _interface.TCPUseProxy, _interface.TCPProxyAddress, _interface.TCPProxyPort)
            Case ClassScale.ComunicationMode.UseUDP
                _InterfacePort = New ClassUDPCommunication(_interface.UDPIP, _interface.UDPPort)
        End Select
        _Timer.Interval = 5000
        _Timer.Start()
    End Sub

    ''' <summary>
    ''' Connects the port only when it is not already Connected, so later devices reuse it; for
    ''' example, with the port already open a second device gets True without another port Connect.
    ''' On success the device's is485Disconnected flag is cleared so its commands are accepted
    ''' again.
    ''' </summary>
    Public Function Connect(ByVal _interface As Class485Communication) As Boolean
        Dim res As Boolean = False

        If Not _InterfacePort Is Nothing Then
            If _InterfacePort.CommunicationStatus = ClassScale.CommunicationStatus.Connected Then
                res = True
            Else
                res = _InterfacePort.Connect("")
            End If
        End If
        If res Then
            _interface.is485Disconnected = False

            Debug.WriteLine("Connessa bilancia " & _interface.Address485)
        End If
        Return res
    End Function

    ''' <summary>
    ''' A command from a device flagged disconnected is dropped without notice. CheckSendCommand
    ''' acts only on the head, so a command appended behind a head that was already sent waits until
    ''' that head is removed.
    ''' </summary>
    Public Sub AddCommand(ByVal Command As Class485QueuedCommand)
        If _CommandsList Is Nothing Then _CommandsList = New List(Of Class485QueuedCommand)
        If Not Command.CommunicationInterface.is485Disconnected Then
            _CommandsList.Add(Command)
            Command.CommunicationInterface.SetFreeze(True)

            Debug.WriteLine("Aggiungo comando - bilancia " & Command.CommunicationInterface.Address485)

            CheckSendCommand()
        End If
    End Sub

    ''' <summary>
    ''' Tells whether a device's settings point at this same port: COM compares port names, TCP
    ''' address and port, UDP IP and port; a different transport type gives False.
    ''' </summary>
    Public Function CheckEqualsInterface(ByVal _interface As Class485Communication) As Boolean
        Dim res As Boolean = False
        If _interface.CommunicationType = ClassScale.ComunicationMode.UseCOM And TypeOf (_InterfacePort) Is ClassCOMCommunication Then
            If _interface.COMPortName = CType(_InterfacePort, ClassCOMCommunication).ScaleSerialPort.PortName Then
                res = True
            End If
        End If
        If _interface.CommunicationType = ClassScale.ComunicationMode.UseTCP And TypeOf (_InterfacePort) Is ClassTCPCommunication Then
            If _interface.TCPAddress = CType(_InterfacePort, ClassTCPCommunication).RemoteHostAddress And _interface.TCPPort = CType(_InterfacePort, ClassTCPCommunication).RemoteHostPort Then
                res = True
            End If
        End If
        If _interface.CommunicationType = ClassScale.ComunicationMode.UseUDP And TypeOf (_InterfacePort) Is ClassUDPCommunication Then
            If _interface.UDPIP = CType(_InterfacePort, ClassUDPCommunication).RemoteIP And _interface.UDPPort = CType(_InterfacePort, ClassUDPCommunication).RemotePort Then
                res = True
            End If
        End If
        Return res
    End Function

    ''' <summary>
    ''' The isSent flag keeps the head from being written twice on later calls, so it stays on the
    ''' line until another method removes it; useBytes chooses WriteBytes or Write, and the owner's
    ''' freeze is lifted right after the write.
    ''' </summary>
    Private Sub CheckSendCommand()
        '
        ' controlliamo se dobbiamo inviare comandi, e nel caso li inviamo
        '   (comandi sulla stessa linea non possono essere inviati mentre c'è un altra comunicazione!)
        '

        If Not LastCommand Is Nothing Then
            If Not LastCommand.isSent Then
                If LastCommand.useBytes Then
                    _InterfacePort.WriteBytes(LastCommand.CommandToSendBytes)
                Else
                    _InterfacePort.Write(LastCommand.CommandToSend)
                End If
                LastCommand.isSent = True
                LastCommand.CommunicationInterface.SetFreeze(False)

                Debug.WriteLine("Inviato comando - bilancia " & LastCommand.CommunicationInterface.Address485)
            End If
        End If
    End Sub

    ' se è un timeout rimuoviamo il comando dall'elenco
    Public Sub ManageTimeout(ByVal _interface As Class485Communication)


        ' Only the head can time out: if it belongs to the given device it is removed and the next
        ' command is sent; a timeout from a device that is not at the head changes nothing.
        If Not LastCommand Is Nothing Then
            If LastCommand.CommunicationInterface Is _interface Then
                _CommandsList.Remove(LastCommand)

                Debug.WriteLine("Timeout - bilancia " & _interface.Address485)

                CheckSendCommand()
            End If
        End If

    End Sub


    ' se è una disconnessione, togliamo l'interfaccia dalla lista
    Public Sub ManageDisconnection(ByVal _interface As Class485Communication)
        ' Matching commands are collected first and removed in a second loop, because removing
        ' items from _CommandsList inside its own For Each would throw InvalidOperationException.
        Dim rimuovi As New List(Of Class485QueuedCommand)

        ' If this device owns the head and it has not been written yet, it is written here before
        ' the purge below removes it.
        If Not LastCommand Is Nothing Then
            If LastCommand.CommunicationInterface Is _interface Then
                CheckSendCommand()
            End If
        End If

        For Each Comando As Class485QueuedCommand In _CommandsList
            If Comando.CommunicationInterface Is _interface Then
                rimuovi.Add(Comando)
            End If
        Next

        For Each k As Class485QueuedCommand In rimuovi
            _CommandsList.Remove(k)
        Next

        If _485InterfacesList.Contains(_interface) Then
            _485InterfacesList.Remove(_interface)
        End If
        ' The shared port is disconnected only when no registered device remains.
        If _485InterfacesList.Count < 1 Then
            _InterfacePort.Disconnect("")
        End If

        ' Blocks further AddCommand calls for this device until a later successful Connect clears
        ' the flag.
        _interface.is485Disconnected = True

        Debug.WriteLine("Disconnessa bilancia " & _interface.Address485)

        ' After the purge the head may belong to another device, so it is sent now.
        CheckSendCommand()
    End Sub

    Public Function ReceiceAnswer(ByVal _interface As Class485Communication) As String
        ' dobbiamo verificare che sia l'interfaccia giusta?
        If Not LastCommand Is Nothing Then
            If LastCommand.CommunicationInterface Is _interface Then
                Return _InterfacePort.Read()
            End If
        End If
        Return String.Empty
    End Function

    ''' <summary>
    ''' Only the device owning the head reads from the port; any other device gets Nothing without
    ''' touching the port, so an answer cannot be consumed by the wrong device.
    ''' </summary>
    Public Function ReceiceAnswerByte(ByVal _interface As Class485Communication) As Byte()
        ' dobbiamo verificare che sia l'interfaccia giusta?
        If Not LastCommand Is Nothing Then
            If LastCommand.CommunicationInterface Is _interface Then
                Return _InterfacePort.ReadByte()
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' AndAlso keeps LastCommand.CommunicationInterface from being read when the queue is empty.
    ''' </summary>
    Public Sub CompletedAnswer(ByVal _interface As Class485Communication)
        If Not LastCommand Is Nothing AndAlso _interface Is LastCommand.CommunicationInterface Then
            _CommandsList.Remove(LastCommand)

            Debug.WriteLine("Risposta completa - bilancia " & _interface.Address485)

            CheckSendCommand()
        End If
    End Sub

    ''' <summary>
    ''' Links device and manager both ways without checking for duplicates; registering a device
    ''' twice adds two entries, and one ManageDisconnection then removes only one of them.
    ''' </summary>
    Public Sub SetManager(ByVal _interface As Class485Communication)
        _interface.Manager = Me
        _485InterfacesList.Add(_interface)
    End Sub

    ''' <summary>
    ''' Same removal as ManageTimeout, used when a device stops waiting for an answer instead of
    ''' timing out.
    ''' </summary>
    Public Sub StopWaitingAnswer(ByVal _interface As Class485Communication)
        If Not LastCommand Is Nothing Then
            If LastCommand.CommunicationInterface Is _interface Then
                _CommandsList.Remove(LastCommand)

                Debug.WriteLine("Comando rimosso - bilancia " & _interface.Address485)

                CheckSendCommand()
            End If
        End If
    End Sub

    Private Sub _Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles _Timer.Tick
    End Sub

End Class

''' <summary>
''' Holds one queued payload as either text or bytes; the constructor chosen fixes useBytes, which
''' tells CheckSendCommand whether to call Write or WriteBytes.
''' </summary>
Public Class Class485QueuedCommand
    Private _CommandToSend As String = String.Empty
    Private _CommandToSendBytes As Byte() = Nothing
    Private _CommunicationInterface As Class485Communication = Nothing
    ''' <summary>
    ''' Set by CheckSendCommand right after the write, so the head is never written twice.
    ''' </summary>
    Private _isSent As Boolean = False
    Private _useBytes As Boolean = False

    Public Property CommandToSend() As String
        Get
            Return _CommandToSend
        End Get
        Set(ByVal value As String)
            _CommandToSend = value
        End Set
    End Property

    Public Property CommandToSendBytes() As Byte()
        Get
            Return _CommandToSendBytes
        End Get
        Set(ByVal value As Byte())
            _CommandToSendBytes = value
        End Set
    End Property

    Public Property CommunicationInterface() As Class485Communication
        Get
            Return _CommunicationInterface
        End Get
        Set(ByVal value As Class485Communication)
            _CommunicationInterface = value
        End Set
    End Property

    Public Property isSent() As Boolean
        Get
            Return _isSent
        End Get
        Set(ByVal value As Boolean)
            _isSent = value
        End Set
    End Property

    Public Property useBytes() As Boolean
        Get
            Return _useBytes
        End Get
        Set(ByVal value As Boolean)
            _useBytes = value
        End Set
    End Property

    Public Sub New(ByVal _Interface As Class485Communication, ByVal _Command As String)
        _CommunicationInterface = _Interface
        _CommandToSend = _Command
        _useBytes = False
    End Sub

    Public Sub New(ByVal _Interface As Class485Communication, ByVal _Command As Byte())
        _CommunicationInterface = _Interface
        _CommandToSendBytes = _Command
        _useBytes = True
    End Sub
End Class
