Imports System.IO
Imports LogProgram
Imports Xunit

Public Class LogWriterTests

    <Fact>
    Public Sub LogWrite_AppendsOnlyWhenTheLogFileExists()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "log_" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim before As String = Directory.GetCurrentDirectory()
        Try
            Directory.SetCurrentDirectory(folder)
            LogWriter.LogWrite("Scale", "no file yet")
            Assert.Empty(Directory.GetFiles(folder))

            File.WriteAllText(Path.Combine(folder, "Scale_log.txt"), "")
            LogWriter.LogWrite("Scale", "first reading")
            LogWriter.LogWrite("Scale", "second reading")
            Dim text As String = File.ReadAllText(Path.Combine(folder, "Scale_log.txt"))
            Assert.Contains(":first reading", text)
            Assert.True(text.IndexOf(":first reading") < text.IndexOf(":second reading"))
            Assert.Single(Directory.GetFiles(folder))
        Finally
            Directory.SetCurrentDirectory(before)
        End Try
    End Sub

End Class
