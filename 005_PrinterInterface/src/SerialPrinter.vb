' Writes a label to a printer over a serial port supplied by the caller. Print attaches a
' DataReceived handler, opens the port and writes each string from Elements.StringCollection.
' Then, in Finally, it closes the port, detaches the handler and drops the reference, so the
' caller's port ends up closed. Any reply text is appended to _inBuffer by OnDataReceived, and
' both buffers are cleared when Print ends.
Imports System.IO.Ports

Friend Class SerialPrinter
    Inherits BasePrinter


#Region "Variables"
    Protected Friend _inBuffer As String = String.Empty
    Protected Friend _outBuffer As String = String.Empty
    Protected Friend _serialPort As SerialPort = Nothing
#End Region

#Region "Constructors"
    Friend Sub New(ByVal SerialPort As SerialPort)
        Me._serialPort = SerialPort
    End Sub
#End Region

#Region "Functions"
    Protected Friend Overrides Sub Print()
        Try
            If Me._serialPort Is Nothing Then Throw New Exception("Serial port is nothing")
            AddHandler Me._serialPort.DataReceived, AddressOf Me.OnDataReceived
            Me.WriteDebugMessage("OPENING CONNECTION")
            Me._serialPort.Open()
            Me.WriteDebugMessage("CONNECTED")
            Me.WriteDebugMessage("START PRINTING LABEL")
            For Each s As String In Me._elements.StringCollection
                System.Diagnostics.Debug.WriteLine("SENDING : " & s)
                Me._serialPort.Write(s)
                System.Threading.Thread.Sleep(0)
            Next
            Me.WriteDebugMessage("END PRINTING LABEL")
        Catch ex As Exception
            Me.ExceptionCatched(ex)
        Finally
            If Me._serialPort IsNot Nothing Then
                If Me._serialPort.IsOpen Then Me._serialPort.Close()
                RemoveHandler Me._serialPort.DataReceived, AddressOf Me.OnDataReceived
                ' Because the reference is dropped here, a second Print on this instance finds no
                ' port and only logs the error.
                Me._serialPort = Nothing
            End If
            Me._inBuffer = String.Empty
            Me._outBuffer = String.Empty
        End Try
    End Sub
    Protected Friend Overridable Sub OnDataReceived(ByVal sender As Object, ByVal e As System.IO.Ports.SerialDataReceivedEventArgs)
        Dim s As String = String.Empty
        Dim port As SerialPort = TryCast(sender, SerialPort)
        ' DataReceived is raised on a secondary thread, so it can fire after Print has closed the
        ' port; such calls return without reading.
        If port Is Nothing OrElse Not port.IsOpen Then Return
        s = port.ReadExisting()
        System.Diagnostics.Debug.WriteLine("RECEIVING : " & s)
        Me._inBuffer &= s
    End Sub
    Protected Friend Overrides Sub ExceptionCatched(ByVal Exception As System.Exception)
        MyBase.ExceptionCatched(Exception)
    End Sub
#End Region


End Class
