' STAND-IN for a weighing scale (a device that can't be had here). It listens on this machine over
' TCP (and UDP) and answers the two commands the program sends:
'   [addr]VER  -> [addr]VER,<firmware>,<type>
'   [addr]RALL -> [addr]ST,GS,<sign><0000.000>kg   (17 characters, as DEMO.xml describes)
' each ended by CR LF; [addr] is the two-digit RS-485 address when the command carries one. The
' weight is the last number typed on standard input (or given with --weight). With --push, a scale
' that sends by itself: each typed weight is also sent at once, as a reading, to every TCP client.
' Usage: ScaleStandIn.exe [--bind 127.0.0.1] [--tcp 2001] [--udp 3001] [--type DEMO] [--firmware 1.00] [--weight 0] [--push]
Imports System.Globalization
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports System.Threading

Module Program

    Private _Weight As Decimal = 0
    Private _Type As String = "DEMO"
    Private _Firmware As String = "1.00"
    ''' <summary> The connected TCP clients; writes to them take this lock. </summary>
    Private ReadOnly _Clients As New List(Of NetworkStream)

    Sub Main(args As String())
        Dim bind As String = Setting(args, "--bind", "127.0.0.1")
        Dim tcpPort As Integer = CInt(Setting(args, "--tcp", "2001"))
        Dim udpPort As Integer = CInt(Setting(args, "--udp", "3001"))
        _Type = Setting(args, "--type", _Type)
        _Firmware = Setting(args, "--firmware", _Firmware)
        _Weight = Decimal.Parse(Setting(args, "--weight", "0"), CultureInfo.InvariantCulture)
        Dim push As Boolean = Array.IndexOf(args, "--push") >= 0

        Dim listener As New TcpListener(IPAddress.Parse(bind), tcpPort)
        listener.Start()
        Dim tcp As New Thread(Sub() AcceptClients(listener)) With {.IsBackground = True}
        tcp.Start()
        If udpPort > 0 Then
            Dim udp As New Thread(Sub() ServeUdp(bind, udpPort)) With {.IsBackground = True}
            udp.Start()
        End If
        Console.WriteLine("scale {0} {1} on {2}: tcp {3}, udp {4}; type a weight and Enter", _Type, _Firmware, bind, tcpPort, udpPort)

        Do
            Dim line As String = Console.ReadLine()
            If line Is Nothing Then
                Thread.Sleep(Timeout.Infinite)
            End If
            Dim typed As Decimal
            If Decimal.TryParse(line.Trim().Replace(",", "."), NumberStyles.Float, CultureInfo.InvariantCulture, typed) Then
                _Weight = typed
                Dim reading As String = Record()
                If push Then Send(reading & vbCrLf)
                Console.WriteLine("weight {0}", reading)
            End If
        Loop
    End Sub

    Private Function Setting(args As String(), name As String, defaultValue As String) As String
        Dim i As Integer = Array.IndexOf(args, name)
        If i >= 0 AndAlso i + 1 < args.Length Then Return args(i + 1)
        Return defaultValue
    End Function

    Private Function Record() As String
        Dim w As Decimal = _Weight
        Return "ST,GS," & If(w < 0, "-", "+") & Math.Abs(w).ToString("0000.000", CultureInfo.InvariantCulture) & "kg"
    End Function

    ''' <summary> The answer to one command line, or Nothing for an empty one. </summary>
    Friend Function Answer(command As String) As String
        command = command.Trim()
        If command.Length = 0 Then Return Nothing
        Dim address As String = ""
        If command.Length >= 2 AndAlso Char.IsDigit(command(0)) AndAlso Char.IsDigit(command(1)) Then
            address = command.Substring(0, 2)
            command = command.Substring(2)
        End If
        Select Case command.ToUpperInvariant()
            Case "VER"
                Return address & "VER," & _Firmware & "," & _Type & vbCrLf
            Case "RALL"
                Return address & Record() & vbCrLf
            Case Else
                Return address & "ERR" & vbCrLf
        End Select
    End Function

    ''' <summary> Sends a frame to every connected TCP client. </summary>
    Private Sub Send(frame As String)
        Dim bytes As Byte() = Encoding.ASCII.GetBytes(frame)
        SyncLock _Clients
            For Each stream As NetworkStream In _Clients
                Try
                    stream.Write(bytes, 0, bytes.Length)
                Catch ex As Exception
                    Console.Error.WriteLine("push: " & ex.Message)
                End Try
            Next
        End SyncLock
    End Sub

    Private Sub AcceptClients(listener As TcpListener)
        Do
            Dim client As TcpClient = listener.AcceptTcpClient()
            Dim t As New Thread(Sub() Serve(client)) With {.IsBackground = True}
            t.Start()
        Loop
    End Sub

    Private Sub Serve(client As TcpClient)
        Dim stream As NetworkStream = Nothing
        Try
            Using client
                stream = client.GetStream()
                SyncLock _Clients
                    _Clients.Add(stream)
                End SyncLock
                Dim pending As New StringBuilder()
                Dim buffer(1023) As Byte
                Do
                    Dim n As Integer = stream.Read(buffer, 0, buffer.Length)
                    If n <= 0 Then Exit Do
                    pending.Append(Encoding.ASCII.GetString(buffer, 0, n))
                    Dim text As String = pending.ToString()
                    Dim i As Integer = text.IndexOfAny({ChrW(13), ChrW(10)})
                    While i >= 0
                        Dim reply As String = Answer(text.Substring(0, i))
                        If reply IsNot Nothing Then
                            Dim bytes As Byte() = Encoding.ASCII.GetBytes(reply)
                            SyncLock _Clients
                                stream.Write(bytes, 0, bytes.Length)
                            End SyncLock
                        End If
                        text = text.Substring(i + 1)
                        i = text.IndexOfAny({ChrW(13), ChrW(10)})
                    End While
                    pending.Clear().Append(text)
                Loop
            End Using
        Catch ex As Exception
            Console.Error.WriteLine("client: " & ex.Message)
        Finally
            SyncLock _Clients
                _Clients.Remove(stream)
            End SyncLock
        End Try
    End Sub

    Private Sub ServeUdp(bind As String, port As Integer)
        Try
            Using udp As New UdpClient()
                udp.Client.SetSocketOption(SocketOptionLevel.Socket, SocketOptionName.ReuseAddress, True)
                udp.Client.Bind(New IPEndPoint(IPAddress.Parse(bind), port))
                Do
                    Dim from As New IPEndPoint(IPAddress.Any, 0)
                    Dim data As Byte() = udp.Receive(from)
                    Dim reply As String = Answer(Encoding.ASCII.GetString(data))
                    If reply IsNot Nothing Then
                        Dim bytes As Byte() = Encoding.ASCII.GetBytes(reply)
                        udp.Send(bytes, bytes.Length, from)
                    End If
                Loop
            End Using
        Catch ex As Exception
            Console.Error.WriteLine("udp: " & ex.Message)
        End Try
    End Sub

End Module
