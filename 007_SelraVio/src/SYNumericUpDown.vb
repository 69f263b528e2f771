Public Class SYNumericUpDown
    Inherits NumericUpDown

    Public Sub New()
        MyBase.New()

    End Sub

    Private Sub STNumericUpDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Click
        ' Outside touchscreen mode a click behaves like a normal NumericUpDown click.
        If Common.TouchScreenMode Then
            Dim fnumber As New FormSelectNumber
            fnumber.Value = Me.Value
            If fnumber.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' This runs only on OK. A result outside Minimum..Maximum is limited to that range.
                Me.Value = Math.Max(Me.Minimum, Math.Min(Me.Maximum, CDec(fnumber.Value)))
            End If
            fnumber.Dispose()
        End If

    End Sub
End Class
