Imports System.Net
Imports System.Text.RegularExpressions

''' <summary>
''' The /PARSER mode: lists the scale drivers (parser XML files) on the update server
''' (UpdateManager.CLOUD_SERVER, folder Parser) and downloads them into Common.FOLDER_PARSERs.
''' </summary>
Public Class FormParserDownloader
    Inherits Form

    Private ReadOnly lstParsers As New CheckedListBox With {.Name = "lstParsers", .Dock = DockStyle.Fill, .CheckOnClick = True}
    Private ReadOnly lblStatus As New Label With {.Dock = DockStyle.Bottom, .Height = 30, .TextAlign = ContentAlignment.MiddleLeft}

    Public Shared ReadOnly Property ParserFolder_Cloud As String
        Get
            Return Updater.UpdateManager.CLOUD_SERVER & "Parser/"
        End Get
    End Property

    Public Sub New()
        Me.Text = ModuleCustomization.NomeProgramma & " - Parser"
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ClientSize = New Size(420, 360)
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        Dim btnClose As New Button With {.Name = "btnClose", .Text = "Close", .DialogResult = DialogResult.Cancel}
        Dim btnDownload As New Button With {.Name = "btnDownload", .Text = "Download"}
        AddHandler btnDownload.Click, AddressOf btnDownload_Click
        buttons.Controls.AddRange({btnClose, btnDownload})
        Me.Controls.Add(lstParsers)
        Me.Controls.Add(lblStatus)
        Me.Controls.Add(buttons)
        Me.CancelButton = btnClose
    End Sub

    Protected Overrides Sub OnShown(e As EventArgs)
        MyBase.OnShown(e)
        Try
            For Each name As String In GetAvailableParsers()
                lstParsers.Items.Add(name, Not IO.File.Exists(IO.Path.Combine(Common.FOLDER_PARSERs, name)))
            Next
            lblStatus.Text = String.Format("{0} parser(s) on the server", lstParsers.Items.Count)
        Catch ex As Exception
            lblStatus.Text = "The update server cannot be reached: " & ex.Message
        End Try
    End Sub

    ''' <summary> The parser files (*.xml) the server's Parser folder lists. </summary>
    Public Shared Function GetAvailableParsers() As List(Of String)
        Dim listing As String
        Using client As New WebClient With {.Proxy = Updater.UpdateManager.getProxy()}
            listing = client.DownloadString(ParserFolder_Cloud)
        End Using
        Return Regex.Matches(listing, "[\w\-.]+\.xml", RegexOptions.IgnoreCase).Cast(Of Match)().Select(Function(m) m.Value).Distinct().ToList()
    End Function

    ''' <summary> Downloads one parser file into the parser folder. </summary>
    Public Shared Sub DownloadParser(name As String)
        IO.Directory.CreateDirectory(Common.FOLDER_PARSERs)
        Using client As New WebClient With {.Proxy = Updater.UpdateManager.getProxy()}
            client.DownloadFile(ParserFolder_Cloud & name, IO.Path.Combine(Common.FOLDER_PARSERs, name))
        End Using
    End Sub

    Private Sub btnDownload_Click(sender As Object, e As EventArgs)
        Dim done As Integer = 0
        For Each name As String In lstParsers.CheckedItems
            Try
                DownloadParser(name)
                done += 1
            Catch ex As Exception
                lblStatus.Text = name & ": " & ex.Message
                Return
            End Try
        Next
        lblStatus.Text = String.Format("{0} parser(s) downloaded", done)
    End Sub

End Class
