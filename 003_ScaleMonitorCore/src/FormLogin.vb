''' <summary> Asks the program's password; OK only when the typed password is the right one. </summary>
Public Class FormLogin
    Inherits Form

    Private ReadOnly txtPassword As New TextBox With {.Name = "txtPassword", .UseSystemPasswordChar = True, .Dock = DockStyle.Top}
    Private ReadOnly lblError As New Label With {.Dock = DockStyle.Fill, .ForeColor = Color.Red}

    ''' <summary> The right password (as the settings keep it). </summary>
    Public Property Password As String = String.Empty

    Public Sub New()
        Me.Text = ModuleCustomization.NomeProgramma
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ClientSize = New Size(300, 100)
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        Dim btnOK As New Button With {.Name = "btnOK", .Text = "OK"}
        Dim btnCancel As New Button With {.Name = "btnCancel", .Text = MultiLanguage("STD003", "Annulla"), .DialogResult = DialogResult.Cancel}
        AddHandler btnOK.Click, AddressOf btnOK_Click
        buttons.Controls.AddRange({btnCancel, btnOK})
        Me.Controls.Add(lblError)
        Me.Controls.Add(txtPassword)
        Me.Controls.Add(buttons)
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs)
        If txtPassword.Text = Password Then
            Me.DialogResult = DialogResult.OK
        Else
            lblError.Text = MultiLanguage("0552", "Password errata")
            txtPassword.SelectAll()
        End If
    End Sub

End Class
