Imports System.IO
Imports System.Net.Sockets
Imports System.Threading
Imports CommunicationInterface
Imports Xunit

Public Class ScaleTests

    ''' <summary>
    ''' The stand-in scale's driver. The program finds drivers beside its own exe, which a test host
    ''' is not, so the tests load it from its file.
    ''' </summary>
    Private Shared Function DemoParser() As ClassParser
        Dim parser As ClassParser = ClassParser.DeSerializeParser(Path.Combine(StandIn.Folder("ScaleStandIn"), "DEMO.xml"))
        parser.ScaleType = "DEMO"
        Return parser
    End Function

    Private Shared Function TcpScale(port As Integer) As ClassScale
        Return New ClassScale With {.Description = "Bench", .CommunicationMode = ClassScale.ComunicationMode.UseTCP,
            .Socket_IPAddress = "127.0.0.1", .Socket_TCPPort = port.ToString(), .TimerInterval = 50, .ConnectionTimeout = 1000}
    End Function

    <Fact>
    Public Sub Scale_PollsOverTcpAndHandsOnTheParsedReading()
        Dim port As Integer = StandIn.FreePort()
        Using device As New StandIn("ScaleStandIn", "--tcp " & port & " --udp 0 --weight 12.5")
            Dim scales As New ClassScales()
            Dim scale As ClassScale = TcpScale(port)
            scale.Parser = DemoParser()
            scales.Add(scale)
            Dim readings As New Concurrent.BlockingCollection(Of String())
            AddHandler scales.GotScaleData, Sub(item, command, value, values, parser) readings.Add(values)
            Dim answers As New Concurrent.BlockingCollection(Of String)
            AddHandler scale.GotAnswer, Sub(s, command, answer, parser) answers.Add(parser.GetCommand(command).GetParameter("WEIGHT").Value)
            Try
                Assert.True(scale.StartDialog())
                Dim first As String = Nothing
                Assert.True(answers.TryTake(first, 5000))
                Assert.Equal("+0012.500", first)
                Dim values As String() = Nothing
                Assert.True(readings.TryTake(values, 5000))
                Assert.Equal({"ST,GS,+0012.500kg", "ST,GS,+0012.500kg", "ST", "GS", "+0012.500", "kg"}, values)

                device.Type("7.25")
                Dim latest As String = Nothing
                Dim until As Date = Now.AddSeconds(5)
                Do While answers.TryTake(latest, 1000) AndAlso latest <> "+0007.250" AndAlso Now < until
                Loop
                Assert.Equal("+0007.250", latest)
            Finally
                scale.StopDialog()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Scale_ReadsAgainWhenItsStandInComesBack()
        Dim port As Integer = StandIn.FreePort()
        Dim scales As New ClassScales()
        Dim scale As ClassScale = TcpScale(port)
        scale.Parser = DemoParser()
        scales.Add(scale)
        Dim answers As New Concurrent.BlockingCollection(Of String)
        AddHandler scale.GotAnswer, Sub(s, command, frame, parser) answers.Add(frame)
        Dim disconnected As New ManualResetEventSlim()
        AddHandler scales.GotDisconnection, Sub(s) disconnected.Set()
        Dim answer As String = Nothing
        Try
            Using device As New StandIn("ScaleStandIn", "--tcp " & port & " --udp 0 --weight 1")
                Assert.True(scale.StartDialog())
                Assert.True(answers.TryTake(answer, 5000))
            End Using
            Assert.True(disconnected.Wait(10000))
            Using device As New StandIn("ScaleStandIn", "--tcp " & port & " --udp 0 --weight 2")
                Do
                    Assert.True(answers.TryTake(answer, 10000))
                Loop Until answer.Contains("+0002.000")
            End Using
        Finally
            scale.StopDialog()
        End Try
    End Sub

    <Fact>
    Public Sub Scale_ReportsATimeoutWhenTheScaleIsSilent()
        Dim silent As New TcpListener(Net.IPAddress.Loopback, 0)
        silent.Start()
        Dim scales As New ClassScales()
        Dim scale As ClassScale = TcpScale(CType(silent.LocalEndpoint, Net.IPEndPoint).Port)
        scale.ExpertMode = True
        scale.ParserXMLFile = "DEMO"
        scale.CommunicationCommandTimeout = "200"
        scales.Add(scale)
        Dim timeouts As New Concurrent.BlockingCollection(Of String)
        AddHandler scales.GotTimeout, Sub(s, command) timeouts.Add(command)
        Try
            Assert.True(scale.StartDialog())
            Dim command As String = Nothing
            Assert.True(timeouts.TryTake(command, 5000))
            Assert.Equal("RALL", command)
        Finally
            scale.StopDialog()
            silent.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub TcpLink_AfterAReconnect_StillReportsAFailedConnect()
        Dim device As New TcpListener(Net.IPAddress.Loopback, 0)
        device.Start()
        Dim link As New ClassTCPCommunication("127.0.0.1", CType(device.LocalEndpoint, Net.IPEndPoint).Port.ToString(), False, "", "")
        Dim errors As New List(Of String)
        AddHandler link.GotConnectionError, Sub(s, message) errors.Add(message)
        Dim reason As String = ""
        Assert.True(link.Connect(reason))
        link.TryReconnect()
        Assert.Empty(errors)
        device.Stop()
        Assert.False(link.Connect(reason))
        Assert.Single(errors)
    End Sub

    <Fact>
    Public Sub CommandProbe_WithTheAddressBoxBlank_LeavesTheCommandAsNoAddressDoes()
        Dim port As Integer = StandIn.FreePort()
        Using device As New StandIn("ScaleStandIn", "--tcp " & port & " --udp 0 --weight 12.5"), form As New Form(), panel As New UCCommunication(Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"), "Bench.xml"))
            form.Controls.Add(panel)
            form.Show()
            Dim scale As ClassScale = TcpScale(port)
            scale.CommandTerminator = vbCrLf
            scale.ReceivingSuffix = vbCrLf
            panel.Scale = scale
            Dim command As TextBox = Find(Of TextBox)(panel, "TextBoxCommunicationCommand")
            command.Text = "W"
            Find(Of TextBox)(panel, "TextBox485").Text = ""
            panel.ForceDefaultCommand()
            Assert.Equal("W", command.Text)
            ' An address gets the reply's command and length.
            Find(Of TextBox)(panel, "TextBox485").Text = "01"
            panel.ForceDefaultCommand()
            Assert.Equal("RALL", command.Text)
            Assert.Equal(17D, Find(Of NumericUpDown)(panel, "NumericUpDownCommandLenght").Value)
        End Using
    End Sub

    <Fact>
    Public Sub SocketApiServer_AnswersClientsWithTheLastReading()
        Dim port As Integer = StandIn.FreePort()
        Using device As New StandIn("ScaleStandIn", "--tcp " & port & " --udp 0 --weight 3")
            Dim scale As ClassScale = TcpScale(port)
            scale.ListenerUseListener = True
            scale.ListenerTCPPort = StandIn.FreePort()
            Dim got As New ManualResetEventSlim(False)
            AddHandler scale.GotAnswer, Sub(s, c, a, p) got.Set()
            Try
                Assert.True(scale.StartDialog())
                Assert.True(got.Wait(5000))
                Using client As New TcpClient("127.0.0.1", scale.ListenerTCPPort)
                    Dim stream As NetworkStream = client.GetStream()
                    Dim ask As Byte() = Text.Encoding.ASCII.GetBytes("W" & vbCrLf)
                    stream.Write(ask, 0, ask.Length)
                    stream.ReadTimeout = 5000
                    Dim buffer(255) As Byte
                    Dim n As Integer = stream.Read(buffer, 0, buffer.Length)
                    Assert.Equal("ST,GS,+0003.000kg" & vbCrLf, Text.Encoding.ASCII.GetString(buffer, 0, n))
                    ' Two commands in one packet get two answers.
                    ask = Text.Encoding.ASCII.GetBytes("W" & vbCrLf & "W" & vbCrLf)
                    stream.Write(ask, 0, ask.Length)
                    Dim answers As String = ""
                    Do While answers.Length < 38
                        n = stream.Read(buffer, 0, buffer.Length)
                        answers &= Text.Encoding.ASCII.GetString(buffer, 0, n)
                    Loop
                    Assert.Equal(String.Concat(Enumerable.Repeat("ST,GS,+0003.000kg" & vbCrLf, 2)), answers)
                End Using
            Finally
                scale.StopListen()
                scale.StopDialog()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub Rs485Manager_GivesEachAddressedScaleItsOwnAnswer()
        Dim port As Integer = StandIn.FreePort()
        Using device As New StandIn("ScaleStandIn", "--tcp " & port & " --udp 0 --weight 1")
            Dim first As New Class485Communication("01", "127.0.0.1", port.ToString(), False, "", "")
            Dim second As New Class485Communication("02", "127.0.0.1", port.ToString(), False, "", "")
            Assert.True(first.Connect(""))
            Assert.True(second.Connect(""))
            Assert.Same(first.Manager, second.Manager)
            first.Write("01VER" & vbCrLf)
            second.Write("02RALL" & vbCrLf)
            Thread.Sleep(300)
            Assert.True(String.IsNullOrEmpty(second.Read()))
            Assert.Equal("01VER,1.00,DEMO" & vbCrLf, first.Read())
            first.CompletedAnswer()
            Thread.Sleep(300)
            Assert.True(String.IsNullOrEmpty(first.Read()))
            Assert.Equal("02ST,GS,+0001.000kg" & vbCrLf, second.Read())
            second.CompletedAnswer()
            first.Manager.ManageDisconnection(first)
            second.Manager.ManageDisconnection(second)
        End Using
    End Sub

    <Fact>
    Public Sub Parser_LoadsParsesAndValidatesAnAnswer()
        Dim parser As ClassParser = DemoParser()
        Dim command As ClassParser.ClassCommand = parser.GetCommand("RALL", 17)
        Assert.True(command.ValidateAnswer("US,GS,-0001.250kg"))
        Assert.False(command.ValidateAnswer("US;GS,-0001.250kg"))
        Dim structureError As Boolean
        command.ParseAnswer("US,GS,-0001.250kg", structureError, parser.ScaleType)
        Assert.Equal("-0001.250", command.GetParameter("WEIGHT").Value)
        Assert.Equal("Unstable", command.GetParameter("STATUS").GetDefaultValueByValue("US").Name)
        Assert.Null(command.GetParameter("NOSUCH"))
        Assert.Null(parser.GetCommand("RALL", 18))
        ' A parameter the model leaves out (start -1) stays a structure error when the display
        ' text is built from the others.
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllText(file, "<Display><Scale Model=""DEMO""><SHOWDATA Command=""RALL"" Lenght=""17""><VALUE>WEIGHT</VALUE></SHOWDATA></Scale></Display>")
        Dim display As New ClassConfigurableDisplay(file)
        display.Initialize("DEMO")
        Dim lacking As New ClassParser.ClassCommand("RALL", 17)
        lacking.ParametersList.Add(New ClassParser.ClassParameter("WEIGHT", 6, 9))
        lacking.ParametersList.Add(New ClassParser.ClassParameter("TARE", -1, 0))
        GetType(ClassParser.ClassCommand).GetField("_Display", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).SetValue(lacking, display)
        lacking.ParseAnswer("ST,GS,+0012.345kg", structureError, "DEMO")
        Assert.Equal("+0012.345", lacking.DisplayValue)
        Assert.True(structureError)
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub Display_BuildsItsTextFromTheParameters()
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllText(file, "<Display><Scale Model=""DEMO""><SHOWDATA Command=""RALL"" Lenght=""17"">" &
            "<VALUE>WEIGHT</VALUE><DIVIDING>CRLF</DIVIDING><VALUE>WEIGHT</VALUE><OPERATOR>+</OPERATOR><VALUE>WEIGHT</VALUE><DIVIDING xml:space=""preserve""> </DIVIDING><VALUE>UNIT</VALUE>" &
            "</SHOWDATA></Scale></Display>")
        Dim command As New ClassParser.ClassCommand("RALL", 17)
        command.ParametersList.Add(New ClassParser.ClassParameter("WEIGHT", 6, 9))
        command.ParametersList.Add(New ClassParser.ClassParameter("UNIT", 15, 2))
        Dim structureError As Boolean
        command.IsTouchScreen = True
        command.ParseAnswer("ST,GS,+0012.345kg", structureError, "DEMO")
        Dim display As New ClassConfigurableDisplay(file)
        display.Initialize("DEMO")
        Assert.Equal("+0012.345" & vbCrLf & "24.690 kg", display.GenerateAnswer(command))
        display.Initialize("OTHER")
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub Settings_SavedByThePanelLoadBackIntoAScale()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"), "Bench.xml")
        Using form As New Form(), panel As New UCCommunication(file)
            form.Controls.Add(panel)
            form.Show()
            panel.Scale = New ClassScale With {.CommunicationMode = ClassScale.ComunicationMode.UseTCP, .Socket_IPAddress = "127.0.0.1", .Socket_TCPPort = "2001",
                .Address485 = "07", .TimerInterval = 300, .CommandTerminator = ChrW(2), .CommandPrefix = ChrW(27), .ReceivingSuffix = vbCr, .ListenerUseListener = True}
            Assert.True(panel.SaveConfiguration())
        End Using
        Dim loaded As New ClassScale()
        loaded.LoadScaleConfiguration(file)
        Assert.Equal(ClassScale.ComunicationMode.UseTCP, loaded.CommunicationMode)
        Assert.Equal("127.0.0.1", loaded.Socket_IPAddress)
        Assert.Equal("2001", loaded.Socket_TCPPort)
        Assert.Equal("07", loaded.Address485)
        Assert.Equal(300, loaded.TimerInterval)
        Assert.Equal(ChrW(2).ToString(), loaded.CommandTerminator)
        Assert.Equal(ChrW(27).ToString(), loaded.CommandPrefix)
        Assert.Equal(vbCr, loaded.ReceivingSuffix)
        Assert.True(loaded.ListenerUseListener)
    End Sub

    <Fact>
    Public Sub Platform_ReadsCapacityWithEitherSeparator()
        Using platform As New UCPiattaforma()
            Find(Of TextBox)(platform, "txtMax").Text = "1.5"
            Find(Of TextBox)(platform, "txtE").Text = "0,5"
            Assert.Equal(1.5D, platform.Capacity.Capacity)
            Assert.Equal(0.5D, platform.Capacity.Division)
        End Using
    End Sub

End Class
