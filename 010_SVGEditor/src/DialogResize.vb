''' <summary>
''' Modal dialog that lets the user enter a new paper size in millimetres for a pixel size held in
''' _size, optionally keeping its aspect ratio. The constructors fill the two NumericUpDown boxes
''' from _size through Convert_PixelMillimeter. They then cap each box with
''' Personalization.EditorMaxPaperSize when that dimension is nonzero. While KeepRatio is checked, a
''' change or key release in one box recomputes the other from the proportions of _size, which stay
''' fixed until OK. btnOK_Click converts the boxes back into _size with Convert_MillimeterPixel, so
''' callers read getSize after a DialogResult of OK; on Cancel it still holds the size passed in.
''' </summary>
Public Class DialogResize
    ''' <summary>
    ''' Pixel size used both for the ratio math and as the result; it stays 0x0 with the
    ''' parameterless constructor, so ratio updates then fall back to zero or the minimum.
    ''' </summary>
    Private _size As New Size(0, 0)

#Region "Public Property"
    Public ReadOnly Property getSize As Size
        Get
            Return _size
        End Get
    End Property

    Public ReadOnly Property KeepRatio As Boolean
        Get
            Return chkRatio.Checked
        End Get
    End Property
#End Region

#Region "Public"
    Public Sub New()
        InitializeComponent()
        RefreshLanguage()

        ' A zero dimension in the setting means no cap, leaving the designer's Maximum in place.
        If Personalization.EditorMaxPaperSize.Width <> 0 Then
            nudWidth.Maximum = Personalization.EditorMaxPaperSize.Width
        End If
        If Personalization.EditorMaxPaperSize.Height <> 0 Then
            nudHeight.Maximum = Personalization.EditorMaxPaperSize.Height
        End If
    End Sub

    Public Sub New(Size As Size)
        InitializeComponent()
        RefreshLanguage()

        _size = Size
        ' These values are set before the maxima from the settings are applied, so they must fit
        ' the designer's range; assigning a Value outside Minimum..Maximum throws.
        nudWidth.Value = Convert_PixelMillimeter(_size.Width)
        nudHeight.Value = Convert_PixelMillimeter(_size.Height)

        If Personalization.EditorMaxPaperSize.Width <> 0 Then
            nudWidth.Maximum = Personalization.EditorMaxPaperSize.Width
        End If
        If Personalization.EditorMaxPaperSize.Height <> 0 Then
            nudHeight.Maximum = Personalization.EditorMaxPaperSize.Height
        End If
    End Sub
#End Region

#Region "Private"
    Private Sub RefreshLanguage()
        TranslateAll(Me)
    End Sub

    Private Sub RefreshRatioValues(nud As NumericUpDown)
        Dim value As Integer, width As Integer, height As Integer
        If KeepRatio Then
            value = Convert.ToInt32(nud.Value)
            width = Convert.ToInt32(nudWidth.Minimum)
            height = Convert.ToInt32(nudHeight.Minimum)

            ' With _size 800x600 and a width of 200, the height becomes 600*200/800 = 150; a zero
            ' divisor gives a Double that cannot convert to Integer, and the Catch leaves the
            ' Minimum defaults.
            Try
                If nud.Equals(nudWidth) Then
                    'value è la larghezza
                    width = value
                    height = _size.Height * value / _size.Width
                ElseIf nud.Equals(nudHeight) Then
                    'value è l'altezza
                    height = value
                    width = _size.Width * value / _size.Height
                End If
            Catch ex As Exception
                'OK
            End Try

            ' Clamps the computed values into each box's range, since assigning outside
            ' Minimum..Maximum would throw.
            Select Case width
                Case Is < nudWidth.Minimum
                    nudWidth.Value = nudWidth.Minimum
                Case Is > nudWidth.Maximum
                    nudWidth.Value = nudWidth.Maximum
                Case Else
                    nudWidth.Value = width
            End Select
            Select Case height
                Case Is < nudHeight.Minimum
                    nudHeight.Value = nudWidth.Minimum
                Case Is > nudHeight.Maximum
                    nudHeight.Value = nudHeight.Maximum
                Case Else
                    nudHeight.Value = height
            End Select
        End If
    End Sub

    Private Sub RefreshRatioWidth(width As Integer)
        Dim height As Integer
        If KeepRatio Then
            height = Convert.ToInt32(nudHeight.Minimum)

            Try
                ' A zero width gives a height of 0, which the Select below raises to the minimum.
                If _size.Width > 0 Then
                    height = _size.Height * width / _size.Width
                Else
                    height = 0
                End If
            Catch ex As Exception
                'OK
            End Try

            ' Setting nudHeight raises nud_ValueChanged for it, which recomputes the width from
            ' the new height; NumericUpDown raises ValueChanged only when Value actually changes,
            ' so the exchange stops once both values agree.
            Select Case height
                Case Is < nudHeight.Minimum
                    nudHeight.Value = nudWidth.Minimum
                Case Is > nudHeight.Maximum
                    nudHeight.Value = nudHeight.Maximum
                Case Else
                    nudHeight.Value = height
            End Select
        End If
    End Sub

    Private Sub RefreshRatioHeight(height As Integer)
        Dim width As Integer
        If KeepRatio Then
            width = Convert.ToInt32(nudWidth.Minimum)

            Try
                ' With _size 800x600 and a height of 300, the width becomes 800*300/600 = 400.
                If _size.Height > 0 Then
                    width = _size.Width * height / _size.Height
                Else
                    width = 0
                End If
            Catch ex As Exception
                'OK
            End Try

            Select Case width
                Case Is < nudWidth.Minimum
                    nudWidth.Value = nudWidth.Minimum
                Case Is > nudWidth.Maximum
                    nudWidth.Value = nudWidth.Maximum
                Case Else
                    nudWidth.Value = width
            End Select
        End If
    End Sub


#End Region

#Region "Events"
    Private Sub DialogResize_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Applies the saved auto-ratio preference after construction; changing the check raises
        ' chkRatio_CheckedChanged.
        chkRatio.Checked = Personalization.EditorAutoRatio
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        _size = New Size(Convert_MillimeterPixel(nudWidth.Value), Convert_MillimeterPixel(nudHeight.Value))
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub chkRatio_CheckedChanged(sender As Object, e As EventArgs) Handles chkRatio.CheckedChanged
        If KeepRatio Then
            ' Turning the ratio on resets the width to the original size, so if the width changes
            ' the height is recomputed through nud_ValueChanged.
            nudWidth.Value = Convert_PixelMillimeter(_size.Width)
        End If
    End Sub

    Private Sub nud_KeyUp(sender As Object, e As KeyEventArgs) Handles nudHeight.KeyUp, nudWidth.KeyUp
        ' Enter accepts the dialog directly from either box.
        If e.KeyData = Keys.Return Then
            btnOK_Click(Me, Nothing)
        Else
            ' Recomputes the partner box on each key release as well as when ValueChanged fires.
            If KeepRatio Then
                ' The two boxes are told apart by comparing their upper-cased, trimmed names.
                Select Case DirectCast(sender, NumericUpDown).Name.ToUpper.Trim
                    Case nudWidth.Name.ToUpper.Trim
                        RefreshRatioWidth(Convert.ToInt32(nudWidth.Value))
                    Case nudHeight.Name.ToUpper.Trim
                        RefreshRatioHeight(Convert.ToInt32(nudHeight.Value))
                End Select
            End If
        End If
    End Sub

    Private Sub nud_ValueChanged(sender As Object, e As EventArgs) Handles nudWidth.ValueChanged, nudHeight.ValueChanged
        If KeepRatio Then
            Select Case DirectCast(sender, NumericUpDown).Name.ToUpper.Trim
                Case nudWidth.Name.ToUpper.Trim
                    RefreshRatioWidth(Convert.ToInt32(nudWidth.Value))
                Case nudHeight.Name.ToUpper.Trim
                    RefreshRatioHeight(Convert.ToInt32(nudHeight.Value))
            End Select
        End If
        ' The labels show the pixel equivalent of each millimetre value, rounded to one decimal.
        lblWidth_mm.Text = String.Format("({0} px)", Math.Round(Convert_MillimeterPixel(nudWidth.Value), 1))
        lblHeight_mm.Text = String.Format("({0} px)", Math.Round(Convert_MillimeterPixel(nudHeight.Value), 1))
    End Sub
#End Region

End Class
