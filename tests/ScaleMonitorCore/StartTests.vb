Imports System.IO
Imports ScaleMonitorCore
Imports Xunit

Public Class StartTests

    Private Shared Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "smc_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    <Fact>
    Public Sub Settings_SaveAndLoadBack()
        Dim file As String = NewFolder() & "\SMConfig\Settings.xml"
        Dim settings As New ClassSettings With {.Prodotto = "Bench", .CSVseparator = ";", .ProtezionePassword = True, .pswd = Common.EncodePassword("s3cret"), .LabelFolder = "/tmp/labels", .AutostartScaleConnection = True}
        settings.Save(file)
        Dim loaded As ClassSettings = ClassSettings.LoadFromFile(file)
        Assert.Equal("Bench", loaded.Prodotto)
        Assert.Equal(";", loaded.CSVseparator)
        Assert.True(loaded.ProtezionePassword)
        Assert.True(loaded.AutostartScaleConnection)
        Assert.Equal("/tmp/labels", loaded.LabelFolder)
        Assert.Equal("s3cret", Common.DecodePassword(loaded.pswd))
        Assert.NotEqual("s3cret", loaded.pswd)
        Assert.Equal(New ClassSettings().Prodotto, ClassSettings.LoadFromFile(Path.Combine(NewFolder(), "none.xml")).Prodotto)
        ' A save that cannot write (a file stands where the folder should be) is shown.
        Dim told As Boolean = False
        WhenMessageBox(seen:=Sub() told = True)
        settings.Save(Path.GetTempFileName() & "\Settings.xml")
        Assert.True(told)
    End Sub

    <Fact>
    Public Sub Values_AreFormattedForTheDataFiles()
        Assert.Equal("20261215", Common.FormatDate(New Date(2026, 12, 15).ToString()))
        Assert.Equal("070509", Common.FormatTime(New Date(2026, 1, 1, 7, 5, 9).ToString()))
        Assert.Equal("not a date", Common.FormatDate("not a date"))
        Dim separator As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
        Assert.Equal("12" & separator & "5", Common.DecimalString("[12.5]"))
    End Sub

    <Fact>
    Public Sub Macros_OfTheLabelsAreTheReadingsColumns()
        LanguageInterface.ModuleLanguage.InitializeLanguages(String.Empty, 1)
        Common.LoadMacros_SVG()
        Dim names As List(Of String) = Macros.MacroManager.Macros.Select(Function(m) m.Name).ToList()
        Assert.Equal({"@[SCALE]", "@[DATE]", "@[TIME]", "@[DATA01]"}, names.Take(4).ToArray())
        Assert.Contains("@[DATA50]", names)
        Assert.Contains("@[BARCODE_DATA01]", names)
        Assert.Equal((3 + Common.MAXIMUM_COLUMNS) * 2, names.Count)
        Assert.Equal("Dato 1", Macros.MacroManager.SearchMacro("@[DATA01]").Description)
        Assert.Equal("123456789123", Macros.MacroManager.SearchMacro("@[BARCODE_DATA01]").DefaultValue)
        Assert.Equal(names.Count, names.Distinct().Count())
    End Sub

    <Fact>
    Public Sub Labels_ListsOnlyValidSvgFiles()
        Dim folder As String = NewFolder()
        File.WriteAllText(Path.Combine(folder, "good.svg"), New SVGEditor.SVGDocument("good", 100, 50).getCodeSVG())
        File.WriteAllText(Path.Combine(folder, "bad.svg"), "not svg")
        File.WriteAllText(Path.Combine(folder, "other.txt"), New SVGEditor.SVGDocument("x", 1, 1).getCodeSVG())
        Common.Settings.LabelFolder = folder
        Assert.Equal({Path.Combine(folder, "good.svg")}, Common.getLabels())
    End Sub

    <Fact>
    Public Sub MainWindow_StartUpPasswordRefused_ClosesWithoutAskingTheClosingPassword()
        Common.Settings.ProtezionePassword = True
        Common.Settings.PasswordChiusura = True
        Common.Settings.pswd = Common.EncodePassword("s3cret")
        Dim asked As Integer = 0
        Dim cancel As New Timer With {.Interval = 100}
        AddHandler cancel.Tick, Sub()
                                    For Each login As FormLogin In Application.OpenForms.OfType(Of FormLogin)().Where(Function(f) f.Visible AndAlso f.DialogResult = DialogResult.None).ToList()
                                        asked += 1
                                        Find(Of Button)(login, "btnCancel").PerformClick()
                                    Next
                                End Sub
        cancel.Start()
        Try
            Dim main As New MDIParentMain()
            main.Show()
            Application.DoEvents()
            Assert.True(main.IsDisposed)
            Assert.Equal(1, asked)
        Finally
            cancel.Dispose()
            Common.Settings.ProtezionePassword = False
            Common.Settings.PasswordChiusura = False
        End Try
    End Sub

    <Fact>
    Public Sub Updates_AreFoundInstalledAndParsersFetchedFromTheServer()
        Dim server As String = NewFolder()
        Dim package As String = Path.Combine(server, "Updater", "Bench")
        Directory.CreateDirectory(package)
        Using zip As New Ionic.Zip.ZipFile()
            zip.AddEntry("new.txt", "version 9.1")
            zip.Save(Path.Combine(package, "Update_9.1.0.zip"))
        End Using
        Directory.CreateDirectory(Path.Combine(server, "Parser"))
        File.Copy(Path.Combine(StandIn.Folder("ScaleStandIn"), "DEMO.xml"), Path.Combine(server, "Parser", "DEMO.xml"))
        Dim program As String = NewFolder()
        File.WriteAllText(Path.Combine(program, "old.txt"), "version 1.0")
        ' A form made on this thread leaves its synchronization context here (again below); Mono's web
        ' requests would wait on it for a message loop that a blocked test thread doesn't run.
        Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
        Dim port As Integer = StandIn.FreePort()
        Using updates As New StandIn("UpdateServer", """" & server & """ --port " & port)
            ' A first request readies the server and this process's web stack, which on a busy machine
            ' can outlast the updater's 2 s timeout on their first use.
            Using warm As New Net.WebClient()
                warm.DownloadString("http://127.0.0.1:" & port & "/")
            End Using
            Updater.UpdateManager.ApplicationName = "Bench"
            Updater.UpdateManager.ApplicationVersion = "1.0.0"
            Updater.UpdateManager.ApplicationFolder_PC = program
            ' As the program names it (Common.FOLDER_BACKUPs), with an earlier backup that the new one leaves out.
            Updater.UpdateManager.BackupsFolder = program & "\Backups"
            Directory.CreateDirectory(Path.Combine(program, "Backups"))
            File.WriteAllText(Path.Combine(program, "Backups", "earlier.zip"), "")
            Updater.UpdateManager.FileUpdateExtension = Updater.UpdateManager.eFileExtension.ZIP
            Assert.True(Updater.UpdateManager.CheckNewVersion())
            Assert.Equal("9.1", Updater.UpdateManager.getLastPublishVersion().ToString())
            Using form As New Updater.FormUpdate()
                Threading.SynchronizationContext.SetSynchronizationContext(Nothing)
                Dim said As New List(Of String)
                Assert.True(form.Install(Updater.UpdateManager.getLastPublishVersion(), AddressOf said.Add), String.Join(" / ", said))
            End Using
            Assert.Equal("version 9.1", File.ReadAllText(Path.Combine(program, "new.txt")))
            Dim backup As String = Directory.GetFiles(Path.Combine(program, "Backups"), "backup_*").Single()
            Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(backup)
                Assert.Equal({"old.txt"}, zip.EntryFileNames.Select(Function(n) n.TrimStart("/"c)).ToArray())
            End Using
            Assert.Equal({"DEMO.xml"}, FormParserDownloader.GetAvailableParsers().ToArray())
            FormParserDownloader.DownloadParser("DEMO.xml")
            Assert.True(File.Exists(Path.Combine(Common.FOLDER_PARSERs, "DEMO.xml")))
        End Using
    End Sub

End Class
