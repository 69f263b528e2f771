''' <summary>
''' Edits a QRCodeElement through input controls and keeps a rendered preview of it. Assigning Qr at
''' run time, or loading the control, copies the element's size, position and text into the inputs.
''' Each input handler writes its value back into that same element and raises PropertyChanged with
''' it. Text and artistic changes also re-render QrCodeControl1 into a bitmap stored in both
''' imgPreview and the element's Image.
''' </summary>
Public Class UQrCode

    Private _qr As New QRCodeElement

    Public Property Qr() As QRCodeElement
        Get
            Return _qr
        End Get
        Set(value As QRCodeElement)
            _qr = value
            ' In the designer the inputs are left untouched, so no element values are loaded
            ' there.
            If Not Me.DesignMode Then
                If Not _qr Is Nothing Then
                    CaricaValori()
                End If
            End If
        End Set
    End Property

    Private Sub TextBox1_TextChanged(sender As Object, e As EventArgs) Handles txtQrCode.TextChanged
        QrCodeControl1.Text = txtQrCode.Text
        _qr.Testo = txtQrCode.Text
        imgPreview.Image = GenerateQRCode()
        _qr.Image = imgPreview.Image
        RaiseEvent PropertyChanged(_qr, New System.EventArgs())
    End Sub

    Private Sub chkArtistico_CheckedChanged(sender As Object, e As EventArgs) Handles chkArtistico.CheckedChanged
        QrCodeControl1.Artistic = chkArtistico.Checked
        imgPreview.Image = GenerateQRCode()
        _qr.Image = imgPreview.Image
        RaiseEvent PropertyChanged(_qr, New System.EventArgs())
    End Sub

    Private Function GenerateQRCode() As System.Drawing.Image
        ' The snapshot uses the control's current on-screen size; a zero width or height makes the
        ' Bitmap constructor throw.
        Dim ret As System.Drawing.Image = New System.Drawing.Bitmap(QrCodeControl1.Size.Width, QrCodeControl1.Size.Height)
        QrCodeControl1.DrawToBitmap(CType(ret, System.Drawing.Bitmap), New System.Drawing.Rectangle(New Drawing.Point(0, 0), ret.Size))
        Return ret
    End Function

    Public Event PropertyChanged(sender As QRCodeElement, e As System.EventArgs)

    Private Sub NumUpDownX_ValueChanged(sender As Object, e As EventArgs) Handles NumUpDownX.ValueChanged
        _qr.X = NumUpDownX.Value
        RaiseEvent PropertyChanged(_qr, New System.EventArgs())
    End Sub

    Private Sub NumUpDownY_ValueChanged(sender As Object, e As EventArgs) Handles NumUpDownY.ValueChanged
        _qr.Y = NumUpDownY.Value
        RaiseEvent PropertyChanged(_qr, New System.EventArgs())
    End Sub

    Private Sub NumUpDownHeight_ValueChanged(sender As Object, e As EventArgs) Handles NumUpDownSize.ValueChanged
        _qr.Size = NumUpDownSize.Value
        RaiseEvent PropertyChanged(_qr, New System.EventArgs())
    End Sub

    Private Sub CaricaValori()
        ' Setting each input fires its change handler, so loading also writes the values back into
        ' _qr and raises PropertyChanged; a value outside an input's range makes NumericUpDown
        ' throw.
        NumUpDownSize.Value = _qr.Size
        NumUpDownY.Value = _qr.Y
        NumUpDownX.Value = _qr.X
        txtQrCode.Text = _qr.Testo
        ' Rendered here too because TextChanged does not fire when the text already matches.
        imgPreview.Image = GenerateQRCode()
        _qr.Image = imgPreview.Image
    End Sub

    Private Sub UQrCode_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        If Not Me.DesignMode Then
            CaricaValori()
        End If
    End Sub
End Class
