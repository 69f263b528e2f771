''' <summary>
''' A user control that edits an ImageElement through a macro text box, four numeric boxes (height,
''' width, X, Y) and a file picker with a preview. Assigning Image, or loading the control at run
''' time, copies the element's values into the controls through CaricaValori. Each control's handler
''' writes its value back into that same element and raises PropertyChanged with the element as
''' sender.
''' </summary>
Public Class UImage
    ''' <summary>
    ''' The element being edited; the Image setter replaces this reference rather than copying
    ''' values into it.
    ''' </summary>
    Private _image As New ImageElement 'oggetto immagine
    Public Delegate Sub PropertyChangedEventHandler(sender As ImageElement, e As System.EventArgs)
    Public Shadows Event PropertyChanged As PropertyChangedEventHandler


    Public Property Image() As ImageElement
        Get
            Return _image
        End Get
        Set(ByVal value As ImageElement)
            _image = value
            If Not DesignMode Then CaricaValori()
        End Set
    End Property
#Region " Eventi "

    Private Sub txtMacro_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMacro.TextChanged
        _image.Macro = txtMacro.Text
        RaiseEvent PropertyChanged(_image, New System.EventArgs())
    End Sub

    Private Sub BtnImage_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnImage.Click
        Using finestraCaricaImage As New OpenFileDialog
            With finestraCaricaImage
                If (.ShowDialog() = Windows.Forms.DialogResult.OK) Then
                    ' The old images are kept until both new ones load, so a failing FromFile
                    ' leaves the current image and preview in place; they are disposed only
                    ' afterwards.
                    Dim vecchiaImmagine As Drawing.Image = _image.Image
                    Dim vecchiaAnteprima As Drawing.Image = pbxAnteprima.Image
                    ' Loading twice gives the element and the preview box separate Image objects,
                    ' so disposing one later leaves the other usable.
                    _image.Image = Drawing.Image.FromFile(.FileName)
                    pbxAnteprima.Image = Drawing.Image.FromFile(.FileName)
                    If vecchiaImmagine IsNot Nothing Then vecchiaImmagine.Dispose()
                    If vecchiaAnteprima IsNot Nothing Then vecchiaAnteprima.Dispose()
                    pbxAnteprima.SizeMode = PictureBoxSizeMode.Zoom
                    RaiseEvent PropertyChanged(_image, New System.EventArgs())
                End If
            End With
        End Using
    End Sub

    Private Sub NumUpDownHeight_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumUpDownHeight.ValueChanged
        _image.Height = NumUpDownHeight.Value
        RaiseEvent PropertyChanged(_image, New System.EventArgs())
    End Sub

    Private Sub NumUpDownWidth_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumUpDownWidth.ValueChanged
        _image.Width = NumUpDownWidth.Value
        RaiseEvent PropertyChanged(_image, New System.EventArgs())
    End Sub

    Private Sub NumUpDownX_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumUpDownX.ValueChanged
        _image.X = NumUpDownX.Value
        RaiseEvent PropertyChanged(_image, New System.EventArgs())
    End Sub

    Private Sub NumUpDownY_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumUpDownY.ValueChanged
        _image.Y = NumUpDownY.Value
        RaiseEvent PropertyChanged(_image, New System.EventArgs())
    End Sub

#End Region

#Region " Public Methods "

    Private Sub CaricaValori()
        With _image
            ' A value outside a box's Minimum to Maximum range throws here; a changed value also
            ' fires that box's handler, which writes it back and raises PropertyChanged.
            NumUpDownHeight.Value = .Height
            NumUpDownWidth.Value = .Width
            NumUpDownX.Value = .X
            NumUpDownY.Value = .Y
            pbxAnteprima.Image = _image.Image
            txtMacro.Text = .Macro
        End With

    End Sub

#End Region

    Private Sub UImage_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Skipped in the designer, where there is no element to load.
        If Not DesignMode Then CaricaValori()
    End Sub
End Class
