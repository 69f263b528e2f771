''' <summary>
''' Gives the licence back: after the user confirms, the licence server is reached (as for
''' activation) and the local licence is revoked. Without the server it ends with the error.
''' </summary>
Public Class FormRevoke
    Inherits Form

    Private ReadOnly lblStatus As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
        .Text = "Revoke the licence of this computer? The program will then need a new activation."}

    Public Sub New()
        Me.Text = Common.GetProductTitle()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ClientSize = New Size(420, 140)
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 40}
        Dim btnCancel As New Button With {.Name = "btnCancel", .Text = "Cancel", .DialogResult = DialogResult.Cancel}
        Dim btnRevoke As New Button With {.Name = "btnRevoke", .Text = "Revoke"}
        AddHandler btnRevoke.Click, AddressOf btnRevoke_Click
        buttons.Controls.AddRange({btnCancel, btnRevoke})
        Me.Controls.Add(lblStatus)
        Me.Controls.Add(buttons)
        Me.CancelButton = btnCancel
    End Sub

    Private Sub btnRevoke_Click(sender As Object, e As EventArgs)
        Try
            Net.Dns.GetHostEntry("license.jalnotro.com")
        Catch ex As Exception
            lblStatus.Text = "The licence server cannot be reached: the licence was not revoked."
            Return
        End Try
        ModuleLicense.RevokeLicenseClient()
        Me.DialogResult = DialogResult.OK
    End Sub

End Class
