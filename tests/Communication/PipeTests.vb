Imports System.Text
Imports System.Threading
Imports Communication
Imports Communication.Transmission
Imports Xunit

Public Class PipeTests

    <Fact>
    Public Sub PipeClient_SendsALineThatTheServerReceives()
        Dim name As String = "test_" & Guid.NewGuid().ToString("N").Substring(0, 8)
        Dim server As New PipeServer(name, Encoding.ASCII)
        Dim received As New StringBuilder()
        Dim gotLine As New ManualResetEventSlim(False)
        AddHandler server.Receive, Sub(sender As Object, e As StreamEvent)
                                       SyncLock received
                                           received.Append(Encoding.ASCII.GetString(e.buffer))
                                           If received.ToString().EndsWith(vbCrLf) Then gotLine.Set()
                                       End SyncLock
                                   End Sub
        server.Start()
        Dim client As New TransmissionPipeClient(New TransmissionParams(name, False)) With {.ReadTimeout = 300}
        Try
            Assert.True(client.Connect())
            Assert.True(client.Send("SCLIST"))
            Assert.True(gotLine.Wait(5000))
            Assert.Equal("SCLIST" & vbCrLf, received.ToString())
            ' An answer that comes after a read timed out is read by the next read.
            Assert.Equal("", client.ReadString())
            server.Send(Encoding.ASCII.GetBytes("S1" & vbCrLf))
            Assert.Equal("S1" & vbCrLf, client.ReadString())
        Finally
            client.Disconnect()
            server.Stop()
        End Try
    End Sub

End Class
