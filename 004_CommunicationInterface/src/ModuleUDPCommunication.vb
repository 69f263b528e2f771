''' <summary>
''' Contract for a command/answer port; each event except GotNoAnswer passes the sending object, so
''' one handler can serve several ports.
''' </summary>
Public Interface InterfacePort

    Event GotConnectionError(ByVal COMCommunicationClass As Object, ByVal ErrorMessage As String)
    Event GotConnection(ByVal COMCommunicationClass As Object)
    Event GotAnswer(ByVal COMCommunicationClass As Object, ByVal Command As String, ByVal Answer As String) 'Returns the command and the answer to it
    Event GotTimeout(ByVal COMCommunicationClass As Object, ByVal command As String)
    Event GotDisconnectionError(ByVal COMCommunicationClass As Object, ByVal ErrorMessage As String)
    Event GotDisconnection(ByVal COMCommunicationClass As Object)
    Event GotNoAnswer()

    ''' <summary>
    ''' ErrorMessage is ByRef so the implementation can hand back a failure text alongside the
    ''' Boolean result.
    ''' </summary>
    Function Connect(ByRef ErrorMessage As String) As Boolean 'Connetto e gestisco gli eventi su di me: GotConnectionError e GotDisconnection
    Function Disconnect(ByRef ErrorMessage As String) As Boolean 'Disconnetto, mi scollego dagli eventi e svuoto la coda di invio pacchetti
    Function Write(ByVal Value As String) As Boolean 'Scrivo il comando sulla coda di trasmissione
    Function Read() As String 'Leggo un comando dalla coda di ricezione
    Function WriteBytes(ByVal Value() As Byte) As Boolean
    Function ReadByte() As Byte()

    Property ReadTimeOut() As Integer
    Property WriteTimeOut() As Integer
    Property ConnectionTimeOut() As Integer
    Property CodePage() As Integer
    ReadOnly Property CommunicationStatus() As ClassScale.CommunicationStatus
    Sub TryReconnect()
End Interface

Public Interface InterfaceReader

    Event GotConnectionError(ByVal CommunicationClass As Object, ByVal ErrorMessage As String)
    Event GotConnection(ByVal CommunicationClass As Object)
    Event GotData(ByVal CommunicationClass As Object, ByVal Data As String) 'Returns received string
    Event GotDisconnection(ByVal CommunicationClass As Object)

    Function Connect(ByRef ErrorMessage As String) As Boolean
    Function Disconnect(ByRef ErrorMessage As String) As Boolean
    Function Read() As String

End Interface

''' <summary>
''' A queued command renders itself with the Encoding it is given, so the same object can be sent as
''' bytes or shown as text.
''' </summary>
Public Interface IEnqueueableCommand
    Function GetCommand(ByVal Encoder As Text.Encoding) As Byte()
    Function GetCommandString(ByVal Encoder As Text.Encoding) As String

    Property WaitAnswer() As Boolean
    Property TimeOutTime() As Integer
    Property WaitAfterCommand() As Integer
End Interface
