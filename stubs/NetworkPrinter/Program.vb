' STAND-IN for a label printer on the network (a device that can't be had here). It listens on
' this machine over TCP, as such printers do on their raw port, and appends every byte it receives
' to a file, one connection after the other.
' Usage: NetworkPrinter.exe [--bind 127.0.0.1] [--port 9100] [--file received.prn]
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

Module Program

    Sub Main(args As String())
        Dim bind As String = Setting(args, "--bind", "127.0.0.1")
        Dim port As Integer = CInt(Setting(args, "--port", "9100"))
        Dim file As String = Setting(args, "--file", "received.prn")
        Dim listener As New TcpListener(IPAddress.Parse(bind), port)
        listener.Start()
        Console.WriteLine("printer on {0}:{1}, writing to {2}", bind, port, file)
        Do
            Using client As TcpClient = listener.AcceptTcpClient(), output As New FileStream(file, FileMode.Append, FileAccess.Write, FileShare.Read)
                client.GetStream().CopyTo(output)
            End Using
            Console.WriteLine("received {0} bytes in all", New FileInfo(file).Length)
        Loop
    End Sub

    Private Function Setting(args As String(), name As String, defaultValue As String) As String
        Dim i As Integer = Array.IndexOf(args, name)
        If i >= 0 AndAlso i + 1 < args.Length Then Return args(i + 1)
        Return defaultValue
    End Function

End Module
