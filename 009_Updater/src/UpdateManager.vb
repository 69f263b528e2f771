Imports Microsoft.Win32
Imports System.ComponentModel
Imports System.IO
Imports System.Management
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions

Public Module UpdateManager

#Region " Properties "

    Private _ApplicationName As String = String.Empty
    ''' <summary> Nome da aplicação a actulizar. </summary>
    Public Property ApplicationName() As String
        Get
            Return (_ApplicationName)
        End Get
        Set(ByVal value As String)
            _ApplicationName = value
        End Set
    End Property

    Private _ApplicationVersion As String = String.Empty
    ''' <summary> Versão da aplicação a actualizar. </summary>
    Public Property ApplicationVersion() As String
        Get
            Return (_ApplicationVersion)
        End Get
        Set(ByVal value As String)
            _ApplicationVersion = value
        End Set
    End Property

    ''' <summary> ExeName of application. </summary>
    Private _ApplicationExe As String = String.Empty
    ''' <summary> Aplicação a actualizar. </summary>
    Public Property ApplicationExe() As String
        Get
            Return (_ApplicationExe)
        End Get
        Set(ByVal value As String)
            _ApplicationExe = value
        End Set
    End Property

    Private _CLOUD_SERVER As String = "http://support.updates.example/"
    Public ReadOnly Property CLOUD_SERVER() As String
        Get
            Return _CLOUD_SERVER
        End Get
    End Property

    Public ReadOnly Property ApplicationFolder_Cloud() As String
        Get
            Return CLOUD_SERVER & "/Updater/" & ApplicationName & "/"
        End Get
    End Property

    ''' <summary> File "Versions.html" contains the publish versions of the application. </summary>
    Private _VersionFile As String = String.Empty
    ''' <summary>Ficheiro contendo toda a informação sobre versões e actualizações.</summary>
    Public Property VersionFile() As String
        Get
            Return (_VersionFile)
        End Get
        Set(ByVal value As String)
            _VersionFile = value
        End Set
    End Property

    Private _ApplicationFolder_PC As String = String.Empty
    ''' <summary> Source folder to update. </summary>
    Public Property ApplicationFolder_PC() As String
        Get
            Return (_ApplicationFolder_PC)
        End Get
        Set(ByVal value As String)
            _ApplicationFolder_PC = value
        End Set
    End Property

    Private _BackupsFolder As String = String.Empty
    ''' <summary> Destination secondary folder. </summary>
    ''' <remarks> Set value to String.Empty (or not set) to disable the checked option. </remarks>
    Public Property BackupsFolder() As String
        Get
            Return (_BackupsFolder)
        End Get
        Set(ByVal value As String)
            _BackupsFolder = value
        End Set
    End Property

    Public ReadOnly Property FILE_UPDATING() As String
        Get
            Return Path.Combine(BackupsFolder, "UPDATING.tmp")
        End Get
    End Property

    Private _BackupExclude As String() = {}
    ''' <summary> Array de entradas a excluir. Suporta caracteres especiais (*, ?, etc.) usados pelo método <see cref="Directory.GetFiles(System.String,System.String)"/> combinado com o 'files extension' retornado pelo servidor. </summary>
    Public Property BackupExclude() As String()
        Get
            Return (_BackupExclude)
        End Get
        Set(ByVal value As String())
            _BackupExclude = value
        End Set
    End Property

    Private _MaxBackups As Integer = 99999
    ''' <summary> Maximum number of backups. </summary>
    Public Property MaxBackups() As Integer
        Get
            Return (_MaxBackups)
        End Get
        Set(ByVal value As Integer)
            _MaxBackups = value
        End Set
    End Property

#End Region

#Region " Enumerators "

    Public Enum eFileExtension As Byte
        ZIP
        EXE
    End Enum

    Private _FileUpdateExtension As eFileExtension = eFileExtension.ZIP
    Public Property FileUpdateExtension() As eFileExtension
        Get
            Return _FileUpdateExtension
        End Get
        Set(ByVal value As eFileExtension)
            _FileUpdateExtension = value
        End Set
    End Property

#End Region

#Region "Internal"

    Friend ReadOnly Property UpdateExtension() As String
        Get
            Return FileUpdateExtension.ToString().ToLower().Trim()
        End Get
    End Property

#End Region

#Region " Public Methods "

    ''' <summary>
    ''' When class is instanciated:
    '''     - define a default link to publish versions
    '''     - delete all temp Update_*.zip
    '''     - delete all old backups keeping only the "MaxBackups" latest
    ''' </summary>
    Public Sub Initialize()

        'Initialize default variables
        If VersionFile.Trim.Length = 0 Then VersionFile = ApplicationFolder_Cloud & "Versions.html"

        'delete temp files
        If Directory.Exists(ApplicationFolder_PC) Then
            Dim files As String() = Directory.GetFiles(ApplicationFolder_PC, "*.upd_old")
            For Each file As String In files
                UpdateManager.DeleteFile(file)
            Next
        End If

        'Default application exec
        If ApplicationExe.Trim.Length = 0 Then ApplicationExe = ApplicationName & ".exe"
        If Path.GetDirectoryName(ApplicationExe).Trim.Length = 0 Then ApplicationExe = Path.Combine(ApplicationFolder_PC, ApplicationExe)

        'delete temp update packages
        Dim folder As String() = Directory.GetFiles(Path.GetTempPath(), "Update_*.zip")
        For Each file As String In folder
            UpdateManager.DeleteFile(file)
        Next

        'delete oldest backups
        If Directory.Exists(BackupsFolder) Then

            'get all backups and count
            Dim filesName As List(Of String) = New List(Of String)(Directory.GetFiles(BackupsFolder, "backup_*-*-*_*.*.*.zip"))
            If filesName.Count > MaxBackups Then

                'Sort list order
                filesName.Sort()

                'Delete the oldest ones (keeping only the last MaxBackups)
                For i As Integer = 0 To filesName.Count - MaxBackups - 1
                    UpdateManager.DeleteFile(filesName(i))
                Next

            End If

        End If

    End Sub

    ''' <summary> Returns proxy settings. </summary>
    Public Function getProxy() As WebProxy

        'Variables
        Dim proxy As WebProxy = New WebProxy()
        Dim enableProxy As Boolean = False

        Dim KeyReg As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\Microsoft\Windows\CurrentVersion\Internet Settings", RegistryKeyPermissionCheck.ReadSubTree)
        Try
            If Not KeyReg.GetValue("ProxyEnable") Is Nothing AndAlso KeyReg.GetValue("ProxyEnable").ToString() <> "0" Then
                enableProxy = True
            End If
        Catch ex As Exception

        End Try

        If enableProxy Then
            Try
                If Not KeyReg.GetValue("ProxyServer") Is Nothing Then
                    Dim proxyServer As String = KeyReg.GetValue("ProxyServer").ToString()
                    If Not proxyServer.ToLower().StartsWith("http://") AndAlso Not proxyServer.ToLower().StartsWith("https://") Then
                        proxyServer = "http://" & proxyServer.Trim()
                    End If
                    proxy.Address = New Uri(proxyServer)
                    proxy.UseDefaultCredentials = True
                End If
            Catch ex As Exception
            End Try
        End If

        KeyReg.Close()

        Return proxy

    End Function

    ''' <summary> Check server connection. </summary>
    Public Function CheckServerConnection() As Boolean

        'Returns variable
        Dim result As Boolean = False

        'try to connect
        Dim request As HttpWebRequest = Nothing
        Try
            request = HttpWebRequest.Create(CLOUD_SERVER)
            request.Proxy = getProxy()
            request.Timeout = 2000
            Using response As HttpWebResponse = request.GetResponse()
                If response.ContentLength > 0 Then result = True
            End Using
        Catch ex As Exception
        End Try

        'Returns the value
        Return result

    End Function

    ''' <summary> Get the last publish application version. </summary>
    ''' <returns> Updater.Version object. </returns>
    Public Function getLastPublishVersion() As Version

        'Returns variable
        Dim result As Version = New Version("0.0")

        Dim request As HttpWebRequest = HttpWebRequest.Create(ApplicationFolder_Cloud)
        request.Proxy = getProxy()
        request.Timeout = 2000
        Try
            Using response As HttpWebResponse = request.GetResponse()
                If response.ContentLength > 0 Then
                    Using stream As StreamReader = New StreamReader(response.GetResponseStream(), System.Text.Encoding.UTF8)
                        'Get content
                        Dim content As String = stream.ReadToEnd().Replace("""", "'").Trim()
                        If content.Trim.Length > 0 Then

                            'list of all versions
                            Dim versions As List(Of Version) = New List(Of Version)()

                            ' Find all published update files
                            For Each m As Match In Regex.Matches(content, getSearchPattern(), RegexOptions.IgnoreCase)
                                'Get the matched file name
                                Dim value As String = m.Value.Trim
                                'Get version
                                Dim v As Version = New Version(Regex.Match(value, "\d{1,}([.]\d{1,}([.]\d{1,})?([.]\d{1,})?)").Value)
                                versions.Add(v)
                            Next

                            'get the max version in list
                            result = getMaxVersion(versions)

                        End If
                        stream.Close()
                    End Using
                End If
            End Using
        Catch ex As Exception
        End Try

        'Returns the value
        Return result

    End Function

    ''' <summary> Get the max version on list. </summary>
    ''' <returns> Updater.Version object. </returns>
    Public Function getMaxVersion(list As List(Of Version)) As Version

        Dim result As Version = New Version()

        For Each v As Version In list
            If Version.Compare(v, result) > 0 Then
                result = v
            End If
        Next

        Return result

    End Function

    ''' <summary> Check if exist a new version online. </summary>
    ''' <remarks> Verify server connection, get the last version online and verify if is greather than the local version. </remarks>
    Public Function CheckNewVersion() As Boolean

        ' Returns variable
        Dim result As Boolean = False

        ' 1 step: check server connection
        If CheckServerConnection() Then

            ' try to connect
            Dim request As HttpWebRequest = Nothing
            Try

                ' Init http request
                request = HttpWebRequest.Create(ApplicationFolder_Cloud)
                request.Proxy = getProxy()
                request.Timeout = 2000

                ' Get last version online
                Dim remoteVersion As Version = getLastPublishVersion()
                Dim localVersion As Version = New Version(_ApplicationVersion)
                If Not remoteVersion.isEmpty AndAlso Not localVersion.isEmpty Then

                    ' Get the max version
                    Dim versions As List(Of Version) = New List(Of Version)
                    versions.Add(remoteVersion)
                    versions.Add(localVersion)
                    Dim maxVersion As Version = getMaxVersion(versions)

                    ' verify if is a new version
                    result = Not maxVersion.Equals(localVersion)

                End If

            Catch ex As Exception
            End Try

        Else
            ' server is down, ready on next time
        End If

        Return result

    End Function

    ''' <summary> Check if an update is running. </summary>
    Public Function isUpdateRunning() As Boolean

        Return File.Exists(FILE_UPDATING)

    End Function

    Private Function getSearchPattern() As String

        Return ".Updater." & ApplicationName & ".Update_\d{1,}([.]\d{1,}([.]\d{1,})?([.]\d{1,})?)[.]" & UpdateExtension

    End Function

    ''' <summary> Get setup file (APP_Setup_*.*.*.exe) </summary>
    ''' <returns>will return the full compatible url.</returns>
    Public Function getSetupFile() As String
        Dim result As String = String.Empty

        ' 1 step: check server connection
        If CheckServerConnection() Then

            ' try to connect
            Dim request As HttpWebRequest = Nothing
            Try

                ' Init http request
                request = HttpWebRequest.Create(ApplicationFolder_Cloud)
                request.Proxy = getProxy()
                request.Timeout = 2000
                Try
                    Using response As HttpWebResponse = request.GetResponse()
                        If response.ContentLength > 0 Then
                            Using stream As StreamReader = New StreamReader(response.GetResponseStream(), System.Text.Encoding.UTF8)
                                'Get content
                                Dim content As String = stream.ReadToEnd().Replace("""", "'").Trim()
                                If content.Trim.Length > 0 AndAlso content.ToUpper().Contains(".EXE") AndAlso content.ToUpper().Contains(">SETUP") Then
                                    result = content.Substring(content.ToUpper().IndexOf(">SETUP") + 1)
                                    result = result.Substring(0, result.ToUpper().IndexOf(".EXE") + 4)
                                    result = ApplicationFolder_Cloud & result
                                End If
                                stream.Close()
                            End Using
                        End If
                    End Using
                Catch ex As Exception
                    result = String.Empty
                End Try
            Catch ex As Exception
            End Try

        Else
            ' server is down, ready on next time
        End If

        ' Returns the value
        Return result
    End Function

    Public Function getVersionContent_HTML() As String

        ' Init
        Dim content As String = String.Empty

        ' try to connect
        Dim request As HttpWebRequest = Nothing
        Try

            ' Init http request
            request = HttpWebRequest.Create(VersionFile)
            request.Proxy = getProxy()
            request.Timeout = 2000
            Using response As HttpWebResponse = request.GetResponse()
                If response.ContentLength > 0 Then
                    Using reader As StreamReader = New StreamReader(response.GetResponseStream())
                        content = reader.ReadToEnd()
                        reader.Close()
                    End Using
                Else
                    ' Error 404: no file
                End If
            End Using
        Catch ex As Exception
            ' Error
        End Try

        Return content
    End Function

    ''' <summary> Get all antivirus installed on pc. </summary>
    Public Function getInstalledAntivirus() As String()
        Dim av As List(Of String) = New List(Of String)
        Try
            Dim searcher As ManagementObjectSearcher = New ManagementObjectSearcher("root\SecurityCenter" & IIf(My.Computer.Info.OSFullName.Contains("XP"), "", "2").ToString, "SELECT * FROM AntiVirusProduct")

            For Each antivirus As ManagementObject In searcher.Get()
                av.Add(antivirus("displayName").ToString)
            Next
        Catch ex As Exception
            Debug.WriteLine("Updater-->getInstalledAntivirus-->Exception: " & ex.Message)
        End Try
        Return av.ToArray
    End Function

#End Region

#Region " Private Methods "

    ''' <summary> Deletes only this specific file. </summary>
    Private Function DeleteFile(ByVal path As String) As Boolean

        'Defines the return value.
        Dim result As Boolean = False

        'Deletes the file.
        If File.Exists(path) Then
            Try
                File.Delete(path)
                result = True
            Catch ex As Exception
            End Try
        End If

        'Returns the value.
        Return (result)

    End Function

#End Region

End Module
