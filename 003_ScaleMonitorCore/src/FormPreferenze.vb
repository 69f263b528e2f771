''' <summary>
''' The preferences: the settings of the program (Common.Settings) on the General page, the
''' database connection string on the Database page; OK saves them, any other close drops the edits.
''' </summary>
Public Class FormPreferenze
    Inherits Form

    Public Enum ePreferenceSettings
        General
        Database
    End Enum

    Private ReadOnly tabPages As New TabControl With {.Dock = DockStyle.Fill}
    Private ReadOnly grid As New PropertyGrid With {.Dock = DockStyle.Fill}
    Private ReadOnly txtConnection As New TextBox With {.Name = "txtConnection", .Dock = DockStyle.Top}

    Public Sub New(page As ePreferenceSettings)
        Me.Text = ModuleCustomization.NomeProgramma
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(560, 480)
        grid.SelectedObject = Common.Settings
        txtConnection.Text = Common.Settings.ConnectionStringDb
        Dim general As New TabPage("General")
        general.Controls.Add(grid)
        Dim database As New TabPage("Database")
        database.Controls.Add(txtConnection)
        database.Controls.Add(New Label With {.Dock = DockStyle.Top, .Text = "Connection string"})
        tabPages.TabPages.AddRange({general, database})
        tabPages.SelectedIndex = CInt(page)
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        Dim btnOK As New Button With {.Name = "btnOK", .Text = "OK"}
        Dim btnCancel As New Button With {.Name = "btnCancel", .Text = MultiLanguage("STD003", "Annulla"), .DialogResult = DialogResult.Cancel}
        AddHandler btnOK.Click, AddressOf btnOK_Click
        buttons.Controls.AddRange({btnCancel, btnOK})
        Me.Controls.Add(tabPages)
        Me.Controls.Add(buttons)
        Me.CancelButton = btnCancel
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs)
        Common.Settings.ConnectionStringDb = txtConnection.Text.Trim()
        Common.SaveSettings()
        Me.DialogResult = DialogResult.OK
    End Sub

    Protected Overrides Sub OnFormClosed(e As FormClosedEventArgs)
        If Me.DialogResult <> DialogResult.OK Then Common.LoadSettings()
        MyBase.OnFormClosed(e)
    End Sub

End Class
