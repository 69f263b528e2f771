' These members handle the label editor's drag-and-drop of elements on the preview panel and the
' font settings for serial text. While the mouse is held, MouseMove converts panel pixels to label
' units by dividing by Zoom and subtracting the grab offsets, then repaints. MouseUp keeps the
' element inside the label bounds, hands it back to its matching editor control and resets the
' shared drag state (_OffsetX, _OffsetY, _MouseDown). The font handlers store the name, size and
' four style flags in backing fields, and each change rebuilds UsedFont through LoadNewFont.
Imports System.Drawing
Imports Gma.QrCodeNet.Encoding

Partial Public Class frmEditEtichetteNew
    Inherits System.Windows.Forms.Form

#Region "Dichiarazioni e strutture"

    ''' <summary>
    ''' Pairs a code with a description. ToString gives "Code  ( Description )", so Code "850" with
    ''' Description "Latin" shows as "850  ( Latin )".
    ''' </summary>
    Private Structure stCodePage
        Public Code As String
        Public Description As String

        Public Sub New(ByVal _Code As String, ByVal _Description As String)
            Code = _Code
            Description = _Description
        End Sub

        Public Overrides Function ToString() As String
            Return Code & "  ( " & Description & " )"
        End Function
    End Structure

    Private Delegate Sub AggiungiRigaDelegate(ByVal str As String)

    ''' <summary>
    ''' The numeric values are explicit, so any stored or compared integer keeps its meaning only
    ''' while these numbers stay as they are.
    ''' </summary>
    Public Enum UnitMeasure As Integer
        Pixels = 0
        Inches = 1
        Centimeters = 2
    End Enum

    ''' <summary>
    ''' None is 0, which is the value an uninitialized ePrinterModel field holds.
    ''' </summary>
    Public Enum ePrinterModel As Integer
        None = 0
        TSC_LP542Plus = 1
        DATAMAX_I_Class = 2
        ITALORA_witty280 = 3
    End Enum

#End Region


#Region "ControlEventHandler"

#Region "Stampa"

    Private Sub ToolStripButtonPrintdefault_Click_1(sender As System.Object, e As System.EventArgs) Handles ToolStripButtonPrintdefault.Click
        PrintOnDefault()
    End Sub

    Private Sub ToolStripButtonDirectPrint_Click_1(sender As System.Object, e As System.EventArgs) Handles ToolStripButtonDirectPrint.Click
        Print()
    End Sub


    ''' <summary>
    ''' Calls Setup and then DoJob, in that order; it has no Handles clause.
    ''' </summary>
    Private Sub ToolStripButtonClear_Click_1(sender As System.Object, e As System.EventArgs)
        Setup()
        DoJob()
    End Sub


#End Region

#Region "Spostamento elementi nel form"

    ''' <summary>
    ''' Moves the element only while a drag is active and an element is selected. MuliplyingContent
    ''' blocks all dragging.
    ''' </summary>
    Private Sub pnlPreview_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlPreview.MouseMove
        If MuliplyingContent Then Exit Sub
        If _MouseDown And SelectedElement IsNot Nothing Then
            Select Case True
                Case TypeOf SelectedElement Is LineElement
                    Dim _Line As LineElement
                    _Line = SelectedElement
                    ' The line's span is saved so both endpoints shift together and the length and
                    ' direction stay the same. For example, X1=10 and X2=50 give qt=40; with
                    ' e.X=200, Zoom=2 and _OffsetX=5, this yields X1=95 and X2=135.
                    Dim qt, qw As Integer
                    qt = _Line.X2 - _Line.X1
                    qw = _Line.Y2 - _Line.Y1
                    ' Dividing by Zoom turns panel pixels into label units. Subtracting the offset
                    ' keeps the point where the element was grabbed under the cursor.
                    _Line.X1 = (e.X / Zoom) - _OffsetX
                    _Line.Y1 = (e.Y / Zoom) - _OffsetY
                    _Line.X2 = ((e.X / Zoom) + qt) - _OffsetX
                    _Line.Y2 = ((e.Y / Zoom) + qw) - _OffsetY
                Case TypeOf SelectedElement Is TextElement
                    Dim _Text As TextElement
                    _Text = SelectedElement
                    _Text.X = (e.X / Zoom) - _OffsetX
                    _Text.Y = (e.Y / Zoom) - _OffsetY
                Case TypeOf SelectedElement Is BoxElement
                    Dim _Box As BoxElement
                    _Box = SelectedElement
                    _Box.X = (e.X / Zoom) - _OffsetX
                    _Box.Y = (e.Y / Zoom) - _OffsetY
                Case TypeOf SelectedElement Is ImageElement
                    Dim _Image As ImageElement
                    _Image = SelectedElement
                    _Image.X = (e.X / Zoom) - _OffsetX
                    _Image.Y = (e.Y / Zoom) - _OffsetY
                Case TypeOf SelectedElement Is QRCodeElement
                    Dim _Qr As QRCodeElement
                    _Qr = SelectedElement
                    _Qr.X = (e.X / Zoom) - _OffsetX
                    _Qr.Y = (e.Y / Zoom) - _OffsetY
                ' Any other element type is moved through the X and Y it exposes on the base type.
                Case Else
                    SelectedElement.X = (e.X / Zoom) - _OffsetX
                    SelectedElement.Y = (e.Y / Zoom) - _OffsetY
            End Select

            ' Invalidate triggers a repaint so the preview follows the cursor on each move.
            pnlPreview.Invalidate()
        End If
    End Sub
    ''' <summary>
    ''' Clamps the dropped element into the label area. For a line, the clamp is computed from the
    ''' mouse position; for the other types, it uses the stored X and Y.
    ''' </summary>
    Private Sub pnlPreview_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles pnlPreview.MouseUp
        If MuliplyingContent Then Exit Sub
        If SelectedElement IsNot Nothing Then
            Select Case True
                Case TypeOf SelectedElement Is LineElement
                    Dim _Line As LineElement
                    _Line = SelectedElement
                    Dim qt, qw As Integer
                    qt = _Line.X2 - _Line.X1
                    qw = _Line.Y2 - _Line.Y1
                    ' Each clamp keeps the span. With label width 300 and qt=40, a drop past the
                    ' right edge gives X1=260 and X2=300. The right-edge test runs after the
                    ' left-edge test, so it wins when both apply.
                    If (e.X / Zoom) - _OffsetX <= 0 Then
                        _Line.X1 = 0
                        _Line.X2 = qt
                    End If
                    If (e.Y / Zoom) - _OffsetY <= 0 Then
                        _Line.Y1 = 0
                        _Line.Y2 = qw
                    End If
                    If ((e.X / Zoom) + qt) - _OffsetX >= _Label.WindowsLabel.Width Then
                        _Line.X1 = _Label.WindowsLabel.Width - qt
                        _Line.X2 = _Label.WindowsLabel.Width
                    End If
                    If ((e.Y / Zoom) + qw) - _OffsetY >= _Label.WindowsLabel.Height Then
                        _Line.Y1 = _Label.WindowsLabel.Height - qw
                        _Line.Y2 = _Label.WindowsLabel.Height
                    End If
                    ' The clamped element is pushed back into its editor control so that control
                    ' shows the final position.
                    Me.ULine1.Line = _Line
                Case TypeOf SelectedElement Is TextElement
                    Dim _Text As TextElement
                    _Text = SelectedElement
                    Dim g As Graphics
                    ' Text has no stored size, so it is measured with a Graphics made from the
                    ' panel handle. A layout width of Integer.MaxValue keeps the text on one line
                    ' for the measurement.
                    g = Graphics.FromHwnd(Me.pnlPreview.Handle)
                    If _Text.X < 0 Then _Text.X = 0
                    If _Text.Y < 0 Then _Text.Y = 0
                    ' With label width 400, measured width 120 and X=350, X becomes 280 so the
                    ' text ends exactly at the right edge.
                    If _Text.X + g.MeasureString(_Text.Text, _Text.GetFont, Integer.MaxValue).Width > _Label.WindowsLabel.Width Then _Text.X = _Label.WindowsLabel.Width - g.MeasureString(_Text.Text, _Text.GetFont, Integer.MaxValue).Width
                    If _Text.Y + g.MeasureString(_Text.Text, _Text.GetFont, Integer.MaxValue).Height > _Label.WindowsLabel.Height Then _Text.Y = _Label.WindowsLabel.Height - g.MeasureString(_Text.Text, _Text.GetFont, Integer.MaxValue).Height
                    ' Dispose releases the Graphics created for measuring.
                    g.Dispose()
                    Me.UText1.Testo = _Text
                Case TypeOf SelectedElement Is ImageElement
                    Dim _Image As ImageElement
                    _Image = SelectedElement
                    If _Image.X < 0 Then _Image.X = 0
                    If _Image.Y < 0 Then _Image.Y = 0
                    ' The right and bottom clamps run after the left and top ones. An image wider
                    ' than the label therefore ends with a negative X.
                    If _Image.X + _Image.Width > _Label.WindowsLabel.Width Then _Image.X = _Label.WindowsLabel.Width - _Image.Width
                    If _Image.Y + _Image.Height > _Label.WindowsLabel.Height Then _Image.Y = _Label.WindowsLabel.Height - _Image.Height
                    Me.UImage1.Image = _Image
                Case TypeOf SelectedElement Is BoxElement
                    Dim _Box As BoxElement
                    _Box = SelectedElement
                    If _Box.X < 0 Then _Box.X = 0
                    If _Box.Y < 0 Then _Box.Y = 0
                    If _Box.X + _Box.Width > _Label.WindowsLabel.Width Then _Box.X = _Label.WindowsLabel.Width - _Box.Width
                    If _Box.Y + _Box.Height > _Label.WindowsLabel.Height Then _Box.Y = _Label.WindowsLabel.Height - _Box.Height
                    Me.UBox1.Box = _Box

                Case TypeOf SelectedElement Is QRCodeElement
                    Dim _Qr As QRCodeElement
                    _Qr = SelectedElement

                    If _Qr.X < 0 Then _Qr.X = 0
                    If _Qr.Y < 0 Then _Qr.Y = 0
                    ' A QR code is square, so Size is used as both its width and its height.
                    If _Qr.X + _Qr.Size > _Label.WindowsLabel.Width Then _Qr.X = _Label.WindowsLabel.Width - _Qr.Size
                    If _Qr.Y + _Qr.Size > _Label.WindowsLabel.Height Then _Qr.Y = _Label.WindowsLabel.Height - _Qr.Size

                    Me.UQrCode1.Qr = _Qr

            End Select
        End If
        ' The drag state is reset even when nothing was selected, so the next MouseMove does
        ' nothing until a new drag starts.
        _OffsetX = 0
        _OffsetY = 0
        _MouseDown = False
    End Sub

#End Region

#Region "Gestione font"

    ''' <summary>
    ''' These properties simply wrap the backing fields. Each style property holds either Regular or
    ''' its own single flag, which lets LoadNewFont combine them with Or.
    ''' </summary>
    Private Property FontName() As String
        Get
            Return _Font
        End Get
        Set(ByVal value As String)
            _Font = value
        End Set
    End Property
    Private Property FontSize() As Single
        Get
            Return _Size
        End Get
        Set(ByVal value As Single)
            _Size = value
        End Set
    End Property
    Private Property Bold() As FontStyle
        Get
            Return _Bold
        End Get
        Set(ByVal value As FontStyle)
            _Bold = value
        End Set
    End Property
    Private Property Italic() As FontStyle
        Get
            Return _Italic
        End Get
        Set(ByVal value As FontStyle)
            _Italic = value
        End Set
    End Property
    Private Property Underline() As FontStyle
        Get
            Return _Underline
        End Get
        Set(ByVal value As FontStyle)
            _Underline = value
        End Set
    End Property
    Private Property StrikeOut() As FontStyle
        Get
            Return _StrikeOut
        End Get
        Set(ByVal value As FontStyle)
            _StrikeOut = value
        End Set
    End Property

    ''' <summary>
    ''' Lists every installed font family and selects the one matching UsedFont, ignoring case and
    ''' surrounding spaces. If none matches, index stays -1 and the combo has no selection.
    ''' </summary>
    Private Sub LoadFontColl()
        Dim installedFontCollection = New System.Drawing.Text.InstalledFontCollection
        Dim index As Integer = -1
        For Each myfamily As FontFamily In installedFontCollection.Families
            Me.cbFont.Items.Add(myfamily.Name)
            If myfamily.Name.ToLower.Trim = UsedFont.Name.ToLower.Trim Then
                index = Me.cbFont.Items.Count - 1
            End If
        Next
        Me.cbFont.SelectedIndex = index
    End Sub
    ''' <summary>
    ''' Resets all four styles to Regular before rebuilding the font. Setting nudFontSize.Value also
    ''' raises ValueChanged when the value actually changes, which rebuilds the font once more.
    ''' </summary>
    Private Sub LoadDefaultFont()
        Me.cbFont.SelectedText = Me.UsedFont.Name
        Me.nudFontSize.Value = Me.UsedFont.Size
        Me.Bold = FontStyle.Regular
        Me.Italic = FontStyle.Regular
        Me.Underline = FontStyle.Regular
        Me.StrikeOut = FontStyle.Regular
        LoadNewFont()
    End Sub
    ''' <summary>
    ''' Regular is 0, so Or-ing the four fields combines only the active styles. For example, Bold
    ''' (1) and Italic (2) give 3. If the Font constructor throws, for example for a size of 0, the
    ''' error is swallowed and UsedFont and the text box keep the previous font.
    ''' </summary>
    Private Sub LoadNewFont()
        Try
            Me.UsedFont = New Font(FontName, FontSize, _Bold Or _Italic Or _Underline Or _StrikeOut)
            Me.txtTestoSeriale.CasellaDiTesto.Font = Me.UsedFont
        Catch ex As Exception
        End Try
    End Sub

    Private Sub nudFontSize_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudFontSize.ValueChanged
        ' The Decimal from the spinner is narrowed to Single to build the Font.
        Me.FontSize = Me.nudFontSize.Value
        LoadNewFont()
    End Sub

    Private Sub sycbFont_SelectedValueChanged(sender As System.Object, e As System.EventArgs) Handles cbFont.SelectedValueChanged
        ' SelectedItem is an Object and is assigned to the String property as it is.
        Me.FontName = Me.cbFont.SelectedItem
        LoadNewFont()
    End Sub

    ''' <summary>
    ''' Toggles bold. Handling DoubleClick as well means a quick second click toggles it back
    ''' instead of being lost. Silver/DimGray marks the style as on, and White/Gray as off.
    ''' </summary>
    Private Sub sycmdBold_Click(ByVal sender As SelraVio.SYButton, ByVal e As System.EventArgs) Handles cmdBold.Click, cmdBold.DoubleClick
        If Me.Bold = FontStyle.Bold Then
            Me.Bold = FontStyle.Regular
            sender.ButtonColor = Color.White
            sender.ButtonColorGradient = Color.Gray
        Else
            Me.Bold = FontStyle.Bold
            sender.ButtonColor = Color.Silver
            sender.ButtonColorGradient = Color.DimGray
        End If
        LoadNewFont()
    End Sub
    ''' <summary>
    ''' Same toggle pattern as bold, applied to italic.
    ''' </summary>
    Private Sub sycmdItalic_Click(ByVal sender As SelraVio.SYButton, ByVal e As System.EventArgs) Handles cmdItalic.Click, cmdItalic.DoubleClick
        If Me.Italic = FontStyle.Italic Then
            Me.Italic = FontStyle.Regular
            sender.ButtonColor = Color.White
            sender.ButtonColorGradient = Color.Gray
        Else
            Me.Italic = FontStyle.Italic
            sender.ButtonColor = Color.Silver
            sender.ButtonColorGradient = Color.DimGray
        End If
        LoadNewFont()
    End Sub
    ''' <summary>
    ''' Same toggle pattern as bold, applied to underline.
    ''' </summary>
    Private Sub sycmdUnderline_Click(ByVal sender As SelraVio.SYButton, ByVal e As System.EventArgs) Handles cmdUnderline.Click, cmdUnderline.DoubleClick
        If Me.Underline = FontStyle.Underline Then
            Me.Underline = FontStyle.Regular
            sender.ButtonColor = Color.White
            sender.ButtonColorGradient = Color.Gray
        Else
            Me.Underline = FontStyle.Underline
            sender.ButtonColor = Color.Silver
            sender.ButtonColorGradient = Color.DimGray
        End If
        LoadNewFont()
    End Sub
    ''' <summary>
    ''' Same toggle pattern as bold, applied to strikeout.
    ''' </summary>
    Private Sub sycmdStrikeout_Click(ByVal sender As SelraVio.SYButton, ByVal e As System.EventArgs) Handles cmdStrikeOut.Click, cmdStrikeOut.DoubleClick
        If Me.StrikeOut = FontStyle.Strikeout Then
            Me.StrikeOut = FontStyle.Regular
            sender.ButtonColor = Color.White
            sender.ButtonColorGradient = Color.Gray
        Else
            Me.StrikeOut = FontStyle.Strikeout
            sender.ButtonColor = Color.Silver
            sender.ButtonColorGradient = Color.DimGray
        End If
        LoadNewFont()
    End Sub


    ''' <summary>
    ''' This overload takes an Object sender and has no Handles clause. Its body is empty, so
    ''' calling it has no effect, and the same holds for the three overloads below.
    ''' </summary>
    Private Sub sycmdBold_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub sycmdItalic_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub sycmdUnderline_Click(sender As System.Object, e As System.EventArgs)

    End Sub

    Private Sub sycmdStrikeout_Click(sender As System.Object, e As System.EventArgs)

    End Sub

#End Region

#End Region

End Class
