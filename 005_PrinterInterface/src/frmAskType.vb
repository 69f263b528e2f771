''' <summary> Asks the name and type (serial, Windows, serial text) of a new label; Abort cancels. </summary>
Public Class frmAskType
    Inherits Form

    Public ReadOnly txtLabName As New TextBox With {.Dock = DockStyle.Top}
    Private ReadOnly rdbSerial As New RadioButton With {.Text = "Serial", .Checked = True, .Dock = DockStyle.Top}
    Private ReadOnly rdbWindows As New RadioButton With {.Text = "Windows", .Dock = DockStyle.Top}
    Private ReadOnly rdbSerialText As New RadioButton With {.Text = "Serial text", .Dock = DockStyle.Top}

    Public Sub New(title As String)
        Me.Text = title
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ClientSize = New Size(300, 170)
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        Dim btnOK As New Button With {.Name = "btnOK", .Text = "OK", .DialogResult = DialogResult.OK}
        Dim btnCancel As New Button With {.Name = "btnCancel", .Text = "Cancel", .DialogResult = DialogResult.Abort}
        buttons.Controls.AddRange({btnCancel, btnOK})
        Me.Controls.AddRange({rdbSerialText, rdbWindows, rdbSerial, txtLabName, buttons})
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    Public ReadOnly Property TipoEtichetta As ClassEtichetta.enLabelType
        Get
            If rdbWindows.Checked Then Return ClassEtichetta.enLabelType.Windows
            If rdbSerialText.Checked Then Return ClassEtichetta.enLabelType.SerialText
            Return ClassEtichetta.enLabelType.Serial
        End Get
    End Property

    Public ReadOnly Property LabName As String
        Get
            Return txtLabName.Text.Trim()
        End Get
    End Property

End Class

''' <summary> Asks the name of a label's clone. </summary>
Public Class frmAskCloneName
    Inherits Form

    Private ReadOnly txtName As New TextBox With {.Dock = DockStyle.Top}

    Public Sub New()
        Me.Text = "Clone"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MinimizeBox = False
        Me.MaximizeBox = False
        Me.ClientSize = New Size(300, 80)
        Dim buttons As New FlowLayoutPanel With {.Dock = DockStyle.Bottom, .FlowDirection = FlowDirection.RightToLeft, .Height = 36}
        Dim btnOK As New Button With {.Name = "btnOK", .Text = "OK", .DialogResult = DialogResult.OK}
        Dim btnCancel As New Button With {.Name = "btnCancel", .Text = "Cancel", .DialogResult = DialogResult.Cancel}
        buttons.Controls.AddRange({btnCancel, btnOK})
        Me.Controls.AddRange({txtName, buttons})
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    Public Property SelectedName As String
        Get
            Return txtName.Text
        End Get
        Set(value As String)
            txtName.Text = value
        End Set
    End Property

End Class
