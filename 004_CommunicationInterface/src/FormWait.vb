''' <summary> A small window that shows a message while the scales load. </summary>
Public Class FormWait
    Inherits Form

    Private ReadOnly _Label As New Label With {.Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter}

    Public Sub New()
        Me.FormBorderStyle = FormBorderStyle.FixedToolWindow
        Me.StartPosition = FormStartPosition.CenterScreen
        Me.ControlBox = False
        Me.ShowInTaskbar = False
        Me.TopMost = True
        Me.Size = New Size(300, 100)
        Me.Controls.Add(_Label)
    End Sub

    Public Property Message As String
        Get
            Return _Label.Text
        End Get
        Set(value As String)
            _Label.Text = value
        End Set
    End Property

End Class
