Imports System
Imports System.IO

Public Module ModuleLogAccess
    Public Sub AppendLog(ByVal str As String, Optional ByVal CreateFile As Boolean = False)
        Dim MyMode As FileMode = FileMode.Append
        ' Logging is opt-in: nothing is written unless DebugLic.txt already exists in the current
        ' working directory. CreateFile therefore only truncates an existing file and never makes
        ' a new one.
        If Not My.Computer.FileSystem.FileExists("DebugLic.txt") Then Exit Sub
        If CreateFile Then MyMode = FileMode.Create
        Using sw As New StreamWriter(File.Open("DebugLic.txt", MyMode))
            sw.WriteLine(DateTime.Now.ToString() & " " & str)
            sw.Close()
        End Using

    End Sub

End Module
