Imports System.IO
Imports Updater
Imports Xunit

Public Class UpdaterTests

    Private Shared Function NewFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), "upd_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Return folder
    End Function

    <Fact>
    Public Sub Initialize_KeepsOnlyTheNewestBackups()
        Dim folder As String = NewFolder()
        For Each day As String In {"2026-01-03", "2025-12-30", "2026-02-01", "2026-01-15"}
            File.WriteAllText(Path.Combine(folder, "backup_" & day & "_1.0.0.zip"), "x")
        Next
        UpdateManager.ApplicationName = "Test"
        UpdateManager.ApplicationFolder_PC = folder
        UpdateManager.BackupsFolder = folder
        UpdateManager.MaxBackups = 2
        UpdateManager.Initialize()
        Dim left As String() = Directory.GetFiles(folder).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray()
        Assert.Equal({"backup_2026-01-15_1.0.0.zip", "backup_2026-02-01_1.0.0.zip"}, left)
    End Sub

    <Fact>
    Public Sub Version_CompareOrdersByEachPart()
        Assert.Equal(1S, Updater.Version.Compare(New Updater.Version("1.10.0"), New Updater.Version("1.9.5")))
        Assert.Equal(-1S, Updater.Version.Compare(New Updater.Version("2.0.0.1"), New Updater.Version("2.0.1")))
        Assert.Equal(0S, Updater.Version.Compare(New Updater.Version("3"), New Updater.Version("3.0.0.0")))
        Assert.True(UpdateManager.getMaxVersion(New List(Of Updater.Version) From {New Updater.Version("1.2"), New Updater.Version("1.12"), New Updater.Version("1.3")}).Equals(New Updater.Version("1.12")))
    End Sub

    <Fact>
    Public Sub GenerateArchive_ZIP_KeepsRelativePaths()
        Dim root As String = NewFolder()
        Directory.CreateDirectory(Path.Combine(root, "bin"))
        File.WriteAllText(Path.Combine(root, "a.txt"), "A")
        File.WriteAllText(Path.Combine(root, "bin", "b.dll"), "B")
        File.WriteAllText(Path.Combine(root, "bin", "bin"), "C")
        Dim zip As String = Path.Combine(NewFolder(), "backup.zip")
        Assert.True(CompressionUtils.GenerateArchive_ZIP({Path.Combine(root, "a.txt"), Path.Combine(root, "bin", "b.dll"), Path.Combine(root, "bin", "bin")}, zip, root))
        Using archive As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(zip)
            Dim names As String() = archive.EntryFileNames.Select(Function(n) n.TrimStart("/"c)).OrderBy(Function(n) n).ToArray()
            Assert.Equal({"a.txt", "bin/b.dll", "bin/bin"}, names)
        End Using
    End Sub

End Class
