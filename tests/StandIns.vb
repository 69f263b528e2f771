Imports System.Diagnostics
Imports System.IO
Imports System.Net
Imports System.Net.Sockets

''' <summary> Starts the stand-ins of stubs/ for a test, and ends them with it. </summary>
Public Class StandIn
    Implements IDisposable

    Public ReadOnly Process As Process

    Public Shared Function Folder(name As String) As String
        Dim dir As New DirectoryInfo(AppDomain.CurrentDomain.BaseDirectory)
        While Not Directory.Exists(Path.Combine(dir.FullName, "stubs"))
            dir = dir.Parent
        End While
        Return Path.Combine(dir.FullName, "stubs", name)
    End Function

    Public Shared Function FreePort() As Integer
        Dim l As New TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim port As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        Return port
    End Function

    ''' <summary> Runs stubs/name's program under mono and waits for its first line. </summary>
    Public Sub New(name As String, arguments As String)
        Dim exe As String = Path.Combine(Folder(name), "bin", "Debug", "net48", name & ".exe")
        Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & arguments) With {
            .UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        Process.StandardOutput.ReadLine()
    End Sub

    ''' <summary> Types a line on the stand-in's standard input and waits for its reply line. </summary>
    Public Function Type(line As String) As String
        Process.StandardInput.WriteLine(line)
        Return Process.StandardOutput.ReadLine()
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Process.HasExited Then Process.Kill()
        Process.Dispose()
    End Sub

End Class
