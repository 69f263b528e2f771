Imports System.IO

Imports ScaleMonitorCore
Imports Xunit

Public Class ActivityTests

    Private Shared Function Scale(ByVal port As Integer) As String
        Return String.Format("--tcp {0} --udp {1}", port, StandIn.FreePort())
    End Function

    ''' <summary> Walks the wizard's four steps for a scale over TCP, as a user does. </summary>
    Private Shared Sub Walk(ByVal f As FormWizard, ByVal port As Integer, ByVal answer As Action(Of FormWizard))
        Dim nextStep As Button = Find(Of Button)(f, "btnNext")
        nextStep.PerformClick()
        Find(Of Button)(f, "btnRicercaManuale").PerformClick()
        Find(Of RadioButton)(f, "rdbTCPIP").Checked = True
        Find(Of TextBox)(f, "txtIP").Text = "127.0.0.1"
        Find(Of TextBox)(f, "txtPorta").Text = CStr(port)
        Find(Of Button)(f, "btnTestConnessione").PerformClick()
        answer(f)
    End Sub

    ''' <summary> The stand-in's driver DEMO.xml in the parser folder. </summary>
    Private Shared Sub InstallDriver()
        ' The program and its communication library share one folder; a test host puts them apart.
        For Each folder As String In {Common.FOLDER_PARSERs, Path.GetDirectoryName(GetType(CommunicationInterface.ClassParser).Assembly.Location) & "\Configuration\ComConfig\Parser"}
            Directory.CreateDirectory(folder)
            File.Copy(Path.Combine(StandIn.Folder("ScaleStandIn"), "DEMO.xml"), Path.Combine(folder, "DEMO.xml"), True)
        Next
    End Sub

    <Fact>
    Public Sub Wizard_WithTheStandInScale_StoresAnActivityThatReloadsEqual()
        LanguageInterface.ModuleLanguage.InitializeLanguages(String.Empty, 1)
        InstallDriver()
        Dim port As Integer = StandIn.FreePort()
        Dim activity As New ClassActivity
        Using standIn As New StandIn("ScaleStandIn", Scale(port)), wizard As New FormWizard(activity, New CommunicationInterface.ClassScale, New List(Of String))
            WhenOpen(Of FormWizard)(Sub(f) Walk(f, port, Sub(w)
                                                                 Assert.True(Find(Of Button)(w, "btnNext").Enabled)
                                                                 Find(Of Button)(w, "btnNext").PerformClick()
                                                                 Find(Of RadioButton)(w, "rdbTempoPC").Checked = True
                                                                 Find(Of RadioButton)(w, "rdbMillisecondiTempo").Checked = True
                                                                 Find(Of NumericUpDown)(w, "nboxMillisecondi").Value = 200
                                                                 Find(Of Button)(w, "btnNext").PerformClick()
                                                                 Find(Of CheckBox)(w, "chkSalvataggioFile").Checked = True
                                                                 Find(Of ComboBox)(w, "ddlTipoFileSalvataggio").SelectedIndex = 1
                                                                 Find(Of Button)(w, "btnNext").PerformClick()
                                                             End Sub))
            Assert.Equal(DialogResult.OK, wizard.ShowDialog())
        End Using
        Assert.Equal("DEMO", activity.Name)
        Assert.Equal(CommunicationInterface.ClassScale.ComunicationMode.UseTCP, activity.ActivityScale.CommunicationMode)
        Assert.Equal(CStr(port), activity.ActivityScale.Socket_TCPPort)
        Assert.Equal("DEMO.xml", activity.ActivityScale.ParserXMLFile)
        Assert.Equal(200, activity.TimerInterval)
        Assert.False(activity.RequestByKeys)
        Assert.Equal("CSV", activity.FileType)
        Assert.EndsWith(Now.ToString("yyyy-MM-dd") & ".csv", activity.SaveFilePath)
        activity.Save()
        Dim saved As String = File.ReadAllText(Common.FOLDER_ACTIVITY & "\DEMO.xml")
        Dim loaded As ClassActivity = ClassActivity.Load(Common.FOLDER_ACTIVITY & "\DEMO.xml")
        loaded.Save()
        Assert.Equal(saved, File.ReadAllText(Common.FOLDER_ACTIVITY & "\DEMO.xml"))
        File.Delete(Common.FOLDER_ACTIVITY & "\DEMO.xml")
    End Sub

    <Fact>
    Public Sub Wizard_RefusesAWrongIdentifyReply()
        Dim port As Integer = StandIn.FreePort()
        Using standIn As New StandIn("ScaleStandIn", Scale(port) & " --firmware 1,0"), wizard As New FormWizard(New ClassActivity, New CommunicationInterface.ClassScale, New List(Of String))
            Dim told As Boolean = False
            WhenOpen(Of FormWizard)(Sub(f)
                                        WhenMessageBox(seen:=Sub() told = True)
                                        Walk(f, port, Sub(w)
                                                          Assert.True(told)
                                                          Assert.False(Find(Of Button)(w, "btnNext").Enabled)
                                                          w.Close()
                                                      End Sub)
                                    End Sub)
            wizard.ShowDialog()
        End Using
    End Sub

    Private Shared Function Running(ByVal port As Integer, ByVal type As String) As ClassActivity
        Dim activity As New ClassActivity With {.Name = "Bench", .RequestByKeys = False, .TimerInterval = 300, .SaveToFile = True, .FileType = type, .Separator = ",",
            .ActivityScale = New CommunicationInterface.ClassScale With {.CommunicationMode = CommunicationInterface.ClassScale.ComunicationMode.UseTCP, .Socket_IPAddress = "127.0.0.1", .Socket_TCPPort = CStr(port), .CommunicationCommand = "RALL"}}
        If File.Exists(activity.DataFile()) Then File.Delete(activity.DataFile())
        Return activity
    End Function

    <Fact>
    Public Sub Activity_WritesTheTypedWeightsAsRowsOfItsDailyFile()
        Common.Settings.CSVseparator = ";"
        Common.Settings.TXTseparator = "Tab"
        For Each type As String In {"TXT", "CSV"}
            Dim port As Integer = StandIn.FreePort()
            Using standIn As New StandIn("ScaleStandIn", Scale(port))
                Dim activity As ClassActivity = Running(port, type)
                Dim rows As New List(Of String())
                AddHandler activity.GotReading, Sub(a, row) rows.Add(row)
                Assert.True(activity.Start())
                For Each weight As String In {"12.5", "7.25"}
                    standIn.Type(weight)
                    Dim count As Integer = rows.Count
                    Dim until As Date = Now.AddSeconds(5)
                    While Now < until AndAlso Not rows.Skip(count).Any(Function(r) r(4).Contains(Decimal.Parse(weight, Globalization.CultureInfo.InvariantCulture).ToString("0000.000", Globalization.CultureInfo.InvariantCulture)))
                        Threading.Thread.Sleep(50)
                    End While
                Next
                activity.StopActivity()
                Dim sep As String = If(type = "CSV", ";", vbTab)
                Dim lines As String() = File.ReadAllLines(activity.DataFile())
                Assert.EndsWith("." & type.ToLower(), activity.DataFile())
                Assert.Equal(rows.Count, lines.Length)
                Assert.Contains(lines, Function(l) l.EndsWith(sep & "ST" & sep & "GS" & sep & "+0012.500kg"))
                Assert.Contains(lines, Function(l) l.EndsWith(sep & "ST" & sep & "GS" & sep & "+0007.250kg"))
                Assert.All(lines, Sub(l) Assert.StartsWith(Now.ToString("yyyyMMdd") & sep, l))
            End Using
        Next
    End Sub

    <Fact>
    Public Sub Activity_AfterAFrameTheDriverRefuses_RecordsNothing()
        InstallDriver()
        Dim port As Integer = StandIn.FreePort()
        Using standIn As New StandIn("ScaleStandIn", Scale(port))
            Dim activity As ClassActivity = Running(port, "TXT")
            activity.RequestByKeys = True
            Dim rows As New List(Of String())
            AddHandler activity.GotReading, Sub(a, row) rows.Add(row)
            Assert.True(activity.Start())
            For Each weight As String In {"5", "12345.5"}
                standIn.Type(weight)
                Dim until As Date = Now.AddSeconds(5)
                While Now < until AndAlso activity.ActivityScale.LastAnswer.Contains("0005.000") <> (weight = "5")
                    Threading.Thread.Sleep(50)
                End While
            Next
            activity.Trigger()
            activity.StopActivity()
            Assert.Equal("", activity.ActivityScale.LastAnswer)
            Assert.Empty(rows)
        End Using
    End Sub

    <Fact>
    Public Sub ActivityCsv_QuotesAValueThatHoldsTheSeparatorOrAQuote()
        Common.Settings.CSVseparator = ","
        Dim activity As New ClassActivity With {.SaveToFile = True, .FileType = "CSV", .AutomaticFileName = False, .SaveFilePath = Path.Combine(Path.GetTempPath(), "quoted.csv")}
        File.Delete(activity.SaveFilePath)
        activity.Record("ST,GS,+0040.000kg")
        activity.Record("5""")
        Dim lines As String() = File.ReadAllLines(activity.SaveFilePath)
        Assert.EndsWith(",""ST,GS,+0040.000kg""", lines(0))
        Assert.EndsWith(",""5""""""", lines(1))
    End Sub

    <Fact>
    Public Sub ActivityDailyWindow_AcrossMidnight_RunsToMidnightAndOnToItsEnd()
        Dim activity As New ClassActivity With {.DayStart = "22:00:00", .DayEnd = "06:00:00"}
        Assert.True(activity.InDailyWindow(New TimeSpan(23, 0, 0)))
        Assert.True(activity.InDailyWindow(New TimeSpan(5, 0, 0)))
        Assert.False(activity.InDailyWindow(New TimeSpan(12, 0, 0)))
    End Sub

    <Fact>
    Public Sub ActivityLabel_HasTheRowsValuesInItsMacros()
        Common.LoadMacros_SVG()
        Dim label As New SVGEditor.SVGDocument("weight", 100, 50)
        Dim text As New SVGEditor.TextElement("t1") With {.Macro = "@[DATA03]", .Value = "@[DATA03]"}
        label.SubElements.Add(text)
        Common.Settings.LabelFolder = Path.GetTempPath()
        File.WriteAllText(Path.Combine(Path.GetTempPath(), "weight.svg"), label.getCodeSVG())
        Dim activity As New ClassActivity With {.Label = "weight.svg"}
        Dim filled As SVGEditor.SVGDocument = activity.FillLabel({"20261215", "101500", "ST", "GS", "+0012.500kg"})
        Assert.Equal("+0012.500kg", CType(filled.SubElements(0), SVGEditor.TextElement).Value)
    End Sub

    <Fact>
    Public Sub MainWindow_InDemoMode_StartsOneScaleOnly()
        ClassLicense.Common.AskDemo = True
        ClassLicense.Common.NoSoftwareTimeout = True
        WhenOpen(Of ClassLicense.FormStartup)(Sub(f) Find(Of Button)(f, "btnDemo").PerformClick())
        Assert.True(ClassLicense.ModuleCheck.CheckLicense("ScaleTest", "1.0", 822))
        Dim port As Integer = StandIn.FreePort()
        Using standIn As New StandIn("ScaleStandIn", Scale(port)), main As New MDIParentMain()
            Dim refused As Boolean = False
            WhenMessageBox(seen:=Sub() refused = True)
            Assert.True(main.StartActivity(Running(port, "TXT")))
            Dim second As ClassActivity = Running(port, "CSV")
            Assert.False(main.StartActivity(second))
            Assert.True(refused)
            Assert.Single(main.Activities)
            main.Activities(0).StopActivity()
        End Using
    End Sub

End Class
