Imports System.IO
Imports System.Net

''' <summary>
''' Installs the newer version that UpdateManager found: downloads its package from the update
''' server, backs up the program folder (a zip in BackupsFolder), then installs it as
''' FileUpdateExtension says (ZIP: unpacked over the program folder; EXE: the setup is run).
''' </summary>
Public Class FormUpdate
    Inherits Form

    Public Event UpdateCompleted()
    Public Event UpdateError()

    Public Property Language_Update As String = "Update"
    Public Property Language_No_Update As String = "No Updates Available"
    Public Property Language_Backup As String = "Backup"
    Public Property Language_Downloading As String = "Downloading"
    Public Property Language_Updating As String = "Updating"
    ''' <summary> {0} new line, {1} the antivirus programs that may block the update. </summary>
    Public Property Language_Ask_Update As String = "{1}"

    Private ReadOnly lblStatus As New Label With {.Name = "lblStatus", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}
    Private ReadOnly btnUpdate As New Button With {.Name = "btnUpdate", .Dock = DockStyle.Bottom, .Height = 32}

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ClientSize = New Size(360, 120)
        Me.Controls.Add(lblStatus)
        Me.Controls.Add(btnUpdate)
        AddHandler btnUpdate.Click, AddressOf btnUpdate_Click
    End Sub

    Protected Overrides Sub OnLoad(e As EventArgs)
        MyBase.OnLoad(e)
        Me.Text = Language_Update
        btnUpdate.Text = Language_Update
        Dim version As Version = UpdateManager.getLastPublishVersion()
        If version.isEmpty Then
            lblStatus.Text = Language_No_Update
            btnUpdate.Enabled = False
        Else
            lblStatus.Text = String.Format("{0} {1}", Language_Update, version)
        End If
    End Sub

    ''' <summary> The package of the version on the update server. </summary>
    Public Shared Function PackageUrl(version As Version) As String
        Dim listing As String
        Using client As New WebClient With {.Proxy = UpdateManager.getProxy()}
            listing = client.DownloadString(UpdateManager.ApplicationFolder_Cloud)
        End Using
        For Each m As System.Text.RegularExpressions.Match In System.Text.RegularExpressions.Regex.Matches(listing, "Update_(\d+(\.\d+)*)\." & UpdateManager.UpdateExtension, System.Text.RegularExpressions.RegexOptions.IgnoreCase)
            If New Version(m.Groups(1).Value).Equals(version) Then Return UpdateManager.ApplicationFolder_Cloud & m.Value
        Next
        Return String.Format("{0}Update_{1}.{2}", UpdateManager.ApplicationFolder_Cloud, version, UpdateManager.UpdateExtension)
    End Function

    Private Sub btnUpdate_Click(sender As Object, e As EventArgs)
        Dim antivirus As String() = UpdateManager.getInstalledAntivirus()
        If antivirus.Length > 0 AndAlso MsgBox(String.Format(Language_Ask_Update, vbCrLf, String.Join(vbCrLf, antivirus)), MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation) <> MsgBoxResult.Yes Then Return
        btnUpdate.Enabled = False
        If Install(UpdateManager.getLastPublishVersion(), AddressOf ShowStatus) Then
            Me.DialogResult = DialogResult.OK
            RaiseEvent UpdateCompleted()
        Else
            Me.DialogResult = DialogResult.Abort
            RaiseEvent UpdateError()
        End If
    End Sub

    Private Sub ShowStatus(text As String)
        lblStatus.Text = text
        lblStatus.Refresh()
    End Sub

    ''' <summary> Downloads, backs up and installs the version; False when a step fails. </summary>
    Public Function Install(version As Version, status As Action(Of String)) As Boolean
        Dim package As String = Path.Combine(Path.GetTempPath(), String.Format("Update_{0}.{1}", version, UpdateManager.UpdateExtension))
        Try
            File.WriteAllText(UpdateManager.FILE_UPDATING, version.ToString())
            status(Language_Downloading)
            Dim url As String = PackageUrl(version)
            Using client As New WebClient With {.Proxy = UpdateManager.getProxy()}
                client.DownloadFile(url, package)
            End Using
            status(Language_Backup)
            Dim folder As String = UpdateManager.ApplicationFolder_PC
            ' Both paths in one form: Mono lists "/" paths where BackupsFolder holds "\".
            Dim backups As String = UpdateManager.BackupsFolder.Replace("\"c, "/"c)
            Dim files As String() = Directory.GetFiles(folder, "*", SearchOption.AllDirectories).Where(Function(f) Not f.Replace("\"c, "/"c).StartsWith(backups)).ToArray()
            Directory.CreateDirectory(UpdateManager.BackupsFolder)
            Dim backup As String = Path.Combine(UpdateManager.BackupsFolder, String.Format("backup_{0:yyyy-MM-dd}_{1}.zip", Now, UpdateManager.ApplicationVersion))
            If Not CompressionUtils.GenerateArchive_ZIP(files, backup, folder) Then Return False
            status(Language_Updating)
            If UpdateManager.FileUpdateExtension = UpdateManager.eFileExtension.ZIP Then
                Using zip As Ionic.Zip.ZipFile = Ionic.Zip.ZipFile.Read(package)
                    zip.ExtractAll(folder, Ionic.Zip.ExtractExistingFileAction.OverwriteSilently)
                End Using
            Else
                Process.Start(package)
            End If
            Return True
        Catch ex As Exception
            status(ex.Message)
            Return False
        Finally
            If File.Exists(UpdateManager.FILE_UPDATING) Then File.Delete(UpdateManager.FILE_UPDATING)
        End Try
    End Function

End Class
