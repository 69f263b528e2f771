' STAND-IN for the update server (support.updates.example), which can't be had. It serves a
' folder over HTTP on this machine: a folder's address gives a listing of its files (links), a
' file's address gives the file. The program reaches it through the proxy setting that
' Updater.UpdateManager.getProxy reads (the Internet Settings ProxyEnable/ProxyServer values of
' the current user), which this stand-in sets to itself when it starts.
' Usage: UpdateServer.exe <folder> [--port 8089]
'   <folder>/Updater/<ApplicationName>/Update_<version>.zip  a newer version
'   <folder>/Parser/<type>.xml                               the scale drivers
Imports System.IO
Imports System.Net
Imports System.Text

Module Program

    Sub Main(args As String())
        Dim root As String = Path.GetFullPath(If(args.Length > 0, args(0), "."))
        Dim i As Integer = Array.IndexOf(args, "--port")
        Dim port As Integer = If(i >= 0 AndAlso i + 1 < args.Length, CInt(args(i + 1)), 8089)
        Dim listener As New HttpListener()
        listener.Prefixes.Add(String.Format("http://+:{0}/", port))
        listener.Start()
        Using key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Internet Settings")
            key.SetValue("ProxyEnable", 1)
            key.SetValue("ProxyServer", "127.0.0.1:" & port)
            key.Flush()
        End Using
        Console.WriteLine("update server on 127.0.0.1:{0}, serving {1}", port, root)
        Do
            Dim context As HttpListenerContext = listener.GetContext()
            Try
                Serve(root, context)
            Catch ex As Exception
                Console.Error.WriteLine(ex.Message)
            End Try
        Loop
    End Sub

    Private Sub Serve(root As String, context As HttpListenerContext)
        Dim relative As String = Uri.UnescapeDataString(context.Request.Url.AbsolutePath).Trim("/"c).Replace("//", "/")
        Dim local As String = Path.Combine(root, relative.Replace("/"c, Path.DirectorySeparatorChar))
        Dim body As Byte()
        If File.Exists(local) Then
            body = File.ReadAllBytes(local)
        ElseIf Directory.Exists(local) Then
            Dim html As New StringBuilder("<html><body>")
            For Each entry As String In Directory.GetFileSystemEntries(local).OrderBy(Function(e) e)
                Dim name As String = Path.GetFileName(entry)
                html.AppendFormat("<a href=""/{0}"">{1}</a><br>", If(relative = "", "", relative & "/") & name, name)
            Next
            body = Encoding.UTF8.GetBytes(html.Append("</body></html>").ToString())
        Else
            context.Response.StatusCode = 404
            body = Encoding.UTF8.GetBytes("not found")
        End If
        Console.WriteLine("{0} {1}", context.Response.StatusCode, context.Request.Url)
        ' One request a connection: a client that kept it would wait on a connection this loop no longer reads.
        context.Response.KeepAlive = False
        context.Response.ContentLength64 = body.Length
        context.Response.OutputStream.Write(body, 0, body.Length)
        context.Response.Close()
    End Sub

End Module
