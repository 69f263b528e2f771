''' <summary>
''' An editor control that shows one LineElement's two endpoints and color in four numeric spinners
''' and a color button, and edits that element in place. Assigning Line, or loading the control at
''' run time, copies the element's values into the controls. Each spinner change or confirmed color
''' choice writes back into the same element and raises PropertyChanged with that element as sender.
''' </summary>
Public Class ULine
    Private _line As New LineElement

    Public Property Line() As LineElement
        Get
            Return _line
        End Get
        Set(ByVal value As LineElement)
            _line = value

            ' The designer is skipped, so the controls are only filled at run time.
            If Not Me.DesignMode Then
                CaricaValori()
            End If
        End Set
    End Property

    Private Sub NumUpDownX1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUpDownX1.ValueChanged
        ' Convert.ToInt32 rounds a Decimal to the nearest even integer, so 2.5 becomes 2.
        _line.X1 = Convert.ToInt32(Me.NumUpDownX1.Value)
        RaiseEvent PropertyChanged(_line, New System.EventArgs())
    End Sub
    Private Sub NumUpDownY1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUpDownY1.ValueChanged
        _line.Y1 = Convert.ToInt32(Me.NumUpDownY1.Value)
        RaiseEvent PropertyChanged(_line, New System.EventArgs())
    End Sub
    Private Sub NumUpDownX2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUpDownX2.ValueChanged
        _line.X2 = Convert.ToInt32(Me.NumUpDownX2.Value)
        RaiseEvent PropertyChanged(_line, New System.EventArgs())
    End Sub
    Private Sub NumUpDownY2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUpDownY2.ValueChanged
        _line.Y2 = Convert.ToInt32(Me.NumUpDownY2.Value)
        RaiseEvent PropertyChanged(_line, New System.EventArgs())
    End Sub


    Public Event PropertyChanged(ByVal sender As LineElement, ByVal e As System.EventArgs)

    Private Sub btnColorLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnColorLine.Click
        Using cdColor As New ColorDialog
            ' A cancelled dialog leaves both the element and the button unchanged.
            If cdColor.ShowDialog = Windows.Forms.DialogResult.OK Then
                Me.btnColorLine.BackColor = cdColor.Color
                _line.Color = cdColor.Color
                RaiseEvent PropertyChanged(_line, New System.EventArgs())
            End If
        End Using
    End Sub


    Private Sub CaricaValori()
        ' Setting a spinner's Value fires its ValueChanged handler when the value differs, so
        ' loading also raises PropertyChanged. A value outside a spinner's Minimum–Maximum range
        ' throws.
        Me.NumUpDownX1.Value = _line.X1
        Me.NumUpDownX2.Value = _line.X2
        Me.NumUpDownY1.Value = _line.Y1
        Me.NumUpDownY2.Value = _line.Y2
        Me.btnColorLine.BackColor = _line.Color

    End Sub


    Private Sub ULine_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If Not Me.DesignMode Then
            CaricaValori()
        End If
    End Sub
End Class
