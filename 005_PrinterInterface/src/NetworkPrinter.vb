' Sends a label to a printer over a raw TCP connection. Print opens an IPv4 socket to the address
' and port given at construction, writes each string from Elements.StringCollection as ASCII
' bytes, then shuts the connection down. Failures are caught and logged through ExceptionCatched,
' so callers get no exception back. The socket and address fields live only for one Print call;
' the Finally clears them so each call connects afresh.
Imports System.Net
Imports System.Net.Sockets
Imports System.Text

Friend Class NetworkPrinter
    Inherits BasePrinter


#Region "Variables"
    Protected Friend _remoteIP As IPAddress = Nothing
    Protected Friend _endPoint As IPEndPoint = Nothing
    Protected Friend _socket As Socket = Nothing
    Protected Friend _address As String = String.Empty
    Protected Friend _port As String = String.Empty
#End Region

#Region "Constructors"
    Friend Sub New(ByVal Address As String, ByVal Port As Integer)
        Me._address = Address
        Me._port = Port
    End Sub
#End Region

#Region "Functions"
    Protected Friend Overrides Sub Print()
        Try
            ' Conncet to printer
            Me._remoteIP = IPAddress.Parse(Me._address)
            Me._endPoint = New IPEndPoint(Me._remoteIP, Me._port)
            Me._socket = New Socket(AddressFamily.InterNetwork, SocketType.Stream, ProtocolType.Tcp)
            ' Send and receive block for at most 2000 ms before throwing, which stops the label
            ' part way and goes to the Catch.
            Me._socket.ReceiveTimeout = 2000
            Me._socket.SendTimeout = 2000
            Me._socket.ExclusiveAddressUse = True
            Me.WriteDebugMessage("OPENING CONNECTION")
            Me._socket.Connect(Me._endPoint)
            Me.WriteDebugMessage("CONNECTED")
            Me.WriteDebugMessage("START PRINTING LABEL")
            For Each s As String In Me._elements.StringCollection
                System.Diagnostics.Debug.WriteLine(s)
                ' Encoding.ASCII turns any character outside 0 to 127 into '?', so element strings
                ' should hold only ASCII printer commands and text.
                Me._socket.Send(System.Text.Encoding.ASCII.GetBytes(s))
                System.Threading.Thread.Sleep(0)
            Next
            Me.WriteDebugMessage("END PRINTING LABEL")
            If Me._socket.Connected Then
                Me._socket.Shutdown(SocketShutdown.Both)
                Me._socket.Disconnect(False)
                Me._socket.Close()
                Me.WriteDebugMessage("DISCONNECTED")
            End If
        Catch ex As Exception
            Me.ExceptionCatched(ex)
        Finally
            If Me._socket IsNot Nothing Then
                Me._socket.Close()
                Me._socket = Nothing
            End If
            If Me._remoteIP IsNot Nothing Then Me._remoteIP = Nothing
            If Me._endPoint IsNot Nothing Then Me._endPoint = Nothing
        End Try
    End Sub
    Protected Friend Overrides Sub ExceptionCatched(ByVal Exception As System.Exception)
        MyBase.ExceptionCatched(Exception)
    End Sub
#End Region

End Class
