''' <summary>
''' Shown when no valid licence is found: close the program, register it (activation), or run
''' the demo. SelectedMode tells which.
''' </summary>
Public Class FormStartup
    Inherits Form

    Public Property SelectedMode As ModuleLicense.eStartModes = ModuleLicense.eStartModes.CLOSE

    Public Sub New()
        Me.Text = Common.GetProductTitle()
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ClientSize = New Size(420, 170)
        Dim message As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter,
            .Text = "No valid licence was found." & vbCrLf & "Register the program, try the demo (10 minutes, one scale) or close."}
        If Common.Logo IsNot Nothing Then Me.Controls.Add(New PictureBox With {.Image = Common.Logo, .Dock = DockStyle.Left, .Width = 100, .SizeMode = PictureBoxSizeMode.Zoom})
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 40}
        Dim btnClose As New Button With {.Name = "btnClose", .Text = "Close", .Width = 100}
        Dim btnRegister As New Button With {.Name = "btnRegister", .Text = "Register", .Width = 100}
        Dim btnDemo As New Button With {.Name = "btnDemo", .Text = "Demo", .Width = 100}
        AddHandler btnClose.Click, Sub() Choose(ModuleLicense.eStartModes.CLOSE)
        AddHandler btnDemo.Click, Sub() Choose(ModuleLicense.eStartModes.DEMO)
        AddHandler btnRegister.Click, AddressOf btnRegister_Click
        buttons.Controls.AddRange({btnClose, btnRegister, btnDemo})
        Me.Controls.Add(message)
        Me.Controls.Add(buttons)
        Me.CancelButton = btnClose
    End Sub

    Private Sub Choose(mode As ModuleLicense.eStartModes)
        SelectedMode = mode
        Me.Close()
    End Sub

    Private Sub btnRegister_Click(sender As Object, e As EventArgs)
        Using frm As New FormRegistra()
            frm.ShowDialog(Me)
        End Using
        Choose(ModuleLicense.eStartModes.REGISTER)
    End Sub

End Class
