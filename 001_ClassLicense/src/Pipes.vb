Imports System.Text
Imports System.Threading
Imports Communication.Transmission

''' <summary> The instance check's pipes, on 002's pipe server and pipe client: one message a line. </summary>
Friend Module PipeNames

    ''' <summary> Named pipes on Mono are local sockets named without the Windows prefix. </summary>
    Friend Function LocalName(pipeName As String) As String
        Return pipeName.Replace("\\.\pipe\", "")
    End Function

End Module

''' <summary> The client connected to a PipeServer. </summary>
Public Class Client
End Class

Public Class PipeServer

    Public Delegate Sub MessageReceivedHandler(ByVal _Client As Client, ByVal _Message As String)

    Public Property PipeName As String = String.Empty
    Public OnMessageReceived As MessageReceivedHandler = Nothing

    Private _Server As Communication.PipeServer = Nothing
    Private ReadOnly _Received As New StringBuilder

    Public ReadOnly Property Running As Boolean
        Get
            Return _Server IsNot Nothing AndAlso _Server.isRunning
        End Get
    End Property

    Public Sub StartServer()
        _Server = New Communication.PipeServer(LocalName(PipeName), Encoding.UTF8)
        AddHandler _Server.Receive, AddressOf Server_Receive
        _Server.Start()
    End Sub

    Public Sub StopServer()
        If _Server IsNot Nothing Then _Server.Stop()
        _Server = Nothing
    End Sub

    Public Sub SendMessage(ByVal message As String)
        If _Server IsNot Nothing Then _Server.Send(Encoding.UTF8.GetBytes(message & vbCrLf))
    End Sub

    Private Sub Server_Receive(sender As Object, e As Communication.StreamEvent)
        _Received.Append(Encoding.UTF8.GetString(e.buffer))
        Dim text As String = _Received.ToString()
        Dim i As Integer = text.IndexOf(vbCrLf)
        While i >= 0
            Dim handler As MessageReceivedHandler = OnMessageReceived
            If handler IsNot Nothing Then handler(New Client, text.Substring(0, i))
            text = text.Substring(i + 2)
            i = text.IndexOf(vbCrLf)
        End While
        _Received.Clear().Append(text)
    End Sub

End Class

Public Class PipeClient

    Public Delegate Sub MessageReceivedHandler(ByVal _Message As String)

    Public Property PipeName As String = String.Empty
    Public OnMessageReceived As MessageReceivedHandler = Nothing

    Private _Client As TransmissionPipeClient = Nothing

    Public Function Connect() As Boolean
        _Client = New TransmissionPipeClient(New TransmissionParams(LocalName(PipeName), False))
        Return _Client.Connect()
    End Function

    ''' <summary> Sends the line; the answer line, when it comes, goes to OnMessageReceived. </summary>
    Public Sub SendMessage(ByVal message As String)
        If _Client Is Nothing OrElse Not _Client.Send(message) Then Return
        Dim reader As New Thread(Sub()
                                     Dim answer As String = _Client.ReadString()
                                     Dim handler As MessageReceivedHandler = OnMessageReceived
                                     If handler IsNot Nothing AndAlso answer IsNot Nothing Then handler(answer.TrimEnd(ControlChars.Cr, ControlChars.Lf))
                                 End Sub) With {.IsBackground = True}
        reader.Start()
    End Sub

    Public Sub Disconnect()
        If _Client IsNot Nothing Then _Client.Disconnect()
        _Client = Nothing
    End Sub

End Class
