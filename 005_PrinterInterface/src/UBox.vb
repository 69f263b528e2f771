''' <summary>
''' A user control that edits one BoxElement held in _box. The Box setter swaps in an element and
''' refills the controls from it. Each control handler writes its value back into that same element
''' and raises PropertyChanged with it, so a listener can redraw.
''' </summary>
Public Class UBox
	Private _box As New BoxElement
	Public Property Box() As BoxElement
		Get
			Return _box
		End Get
		Set(ByVal value As BoxElement)
			_box = value
			' Refilling the controls can fire their change handlers, which raise PropertyChanged
			' for the new box.
			RicaricaValori()
		End Set
	End Property
	Public Event PropertyChanged(ByVal sender As BoxElement, ByVal e As EventArgs)

	Private Sub btnBorderBrushColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBorderBrushColor.Click
		Using f As New ColorDialog
			If f.ShowDialog = Windows.Forms.DialogResult.OK Then
				btnBorderBrushColor.BackColor = f.Color
				_box.BorderBrushColor = f.Color
			End If
		End Using
		' Raised even when the dialog is cancelled, so listeners may get an unchanged box.
		RaiseEvent PropertyChanged(_box, New EventArgs)
	End Sub

	Private Sub btnFillerBrushColor_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFillerBrushColor.Click
		Using f As New ColorDialog
			If f.ShowDialog = Windows.Forms.DialogResult.OK Then
				btnFillerBrushColor.BackColor = f.Color
				_box.FillerBrushColor = f.Color
			End If
		End Using
		RaiseEvent PropertyChanged(_box, New EventArgs)
	End Sub

	Private Sub sychkFilled_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFilled.CheckedChanged
		' Unchecking sets Filled to False, but FillerBrushColor is kept.
		If chkFilled.Checked Then
			_box.Filled = True
		Else
			_box.Filled = False
		End If
		RaiseEvent PropertyChanged(_box, New EventArgs)
	End Sub

	Private Sub NumUpDownHeight_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUpDownHeight.ValueChanged
		_box.Height = NumUpDownHeight.Value
		RaiseEvent PropertyChanged(_box, New EventArgs)
	End Sub
	Private Sub NumUpDownWidth_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUpDownWidth.ValueChanged
		_box.Width = NumUpDownWidth.Value
		RaiseEvent PropertyChanged(_box, New EventArgs)
	End Sub
	Private Sub NumUpDownX_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUpDownX.ValueChanged
		_box.X = NumUpDownX.Value
		RaiseEvent PropertyChanged(_box, New EventArgs)
	End Sub
	Private Sub NumUpDownY_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NumUpDownY.ValueChanged
		_box.Y = NumUpDownY.Value
		RaiseEvent PropertyChanged(_box, New EventArgs)
	End Sub

	Private Sub RicaricaValori()
		' Setting Value fires ValueChanged only when the value differs, so each changed field is
		' written back into _box and raises PropertyChanged. A value outside a spinner's
		' Minimum/Maximum throws ArgumentOutOfRangeException.
		NumUpDownHeight.Value = _box.Height
		NumUpDownWidth.Value = _box.Width
		NumUpDownX.Value = _box.X
		NumUpDownY.Value = _box.Y
		chkFilled.Checked = _box.Filled
		btnBorderBrushColor.BackColor = _box.BorderBrushColor
		btnFillerBrushColor.BackColor = _box.FillerBrushColor
	End Sub

	Private Sub UBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
		RicaricaValori()
		' Raised once after loading, even when no field changed, so a listener sees the initial
		' box.
		RaiseEvent PropertyChanged(_box, New EventArgs)
	End Sub
End Class
