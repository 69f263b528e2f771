''' <summary>
''' Renders a label's lines, texts, barcodes, images and QR codes onto the control, scaled from
''' label units to pixels by Scala, and lets the user select and reposition them. Each paint records
''' every element's on-screen box in its ParentX1..ParentY2 fields, and MouseDown hit-tests against
''' those stored boxes, so hit testing reflects the last paint. The highlighted rectangle lives in
''' SelectionX1..SelectionY2: Paint derives it from SelectedElement, MouseMove shifts it while
''' dragging, and MouseUp converts it back to label units and writes X and Y into the element. The
''' control never selects an element by itself; it raises SelezionatoElemento, and selection changes
''' only when a handler assigns SelectedElement. Arrow keys nudge, Shift+arrows stretch and Tab
''' cycles elements, with EndMoving reported after a drag or a key change.
''' </summary>
Public Class ULabelPreview

    Private Structure DrawingBarcode
        Dim Text As String
        Dim Scala As Single
        Dim X As Integer
        Dim Y As Integer
    End Structure

    ''' <summary>
    ''' Label being shown, set only by Redraw; while it is Nothing, Paint and MouseDown return at
    ''' once.
    ''' </summary>
    Private _Etichetta As ClassEtichetta

    ''' <summary>
    ''' Highlight rectangle in control pixels, inclusive on both ends; Paint computes it, MouseMove
    ''' offsets it during a drag and MouseUp reads its top-left corner.
    ''' </summary>
    Private SelectionX1 As Integer = 0
    Private SelectionX2 As Integer = 0
    Private SelectionY1 As Integer = 0
    Private SelectionY2 As Integer = 0
    ''' <summary>
    ''' Pointer position at the previous drag step, so each MouseMove applies only the delta since
    ''' the last event.
    ''' </summary>
    Private OldMouseX As Integer = 0
    Private OldMouseY As Integer = 0
    ''' <summary>
    ''' True from a press inside the highlight until the button is released; while set, Paint leaves
    ''' the highlight rectangle alone so the dragged position is not overwritten.
    ''' </summary>
    Private Moving As Boolean = False
    ''' <summary>
    ''' Multipliers on an image's pixel size before scaling; at 1 an image is drawn at its own size
    ''' times Scala.
    ''' </summary>
    Private _FattoreW_Img As Decimal = 1
    Private _FattoreH_Img As Decimal = 1
    ''' <summary>
    ''' Windows key-down message number; ProcessCmdKey acts only on this message.
    ''' </summary>
    Private Const WM_KEYDOWN As Integer = &H100
    ''' <summary>
    ''' Step in label units, not pixels: at Scala 0.9 one key press moves or stretches an element by
    ''' about 0.9 screen pixels after rounding.
    ''' </summary>
    Private Const KEYDOWN_OFFSET As Integer = 1

    ''' <summary>
    ''' Raised after a drag is committed and after any key nudge or stretch; the control does not
    ''' repaint itself on those paths, so the new geometry shows on the next paint.
    ''' </summary>
    Public Event EndMoving(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Carries the element under the pointer, or the next one on Tab.
    ''' </summary>
    Public Event SelezionatoElemento(ByVal sender As ULabelPreview, ByVal e As Object)

    Public Sub New()

        ' Chiamata richiesta da Progettazione Form Windows 
        ' necessaria per l'utilizzo di Progettazione Form Windows.
        InitializeComponent()

    End Sub

    'Autoscaling
    Private m_Scala As Decimal = 0.9D
    ''' <summary>
    ''' Pixels per label unit, used by every ScaledValue call; zero or negative input is replaced
    ''' with 1, not with the 0.9 default.
    ''' </summary>
    Public Property Scala() As Decimal
        Get
            Return m_Scala
        End Get
        Set(ByVal value As Decimal)
            If value > 0 Then
                m_Scala = value
            Else
                m_Scala = 1
            End If
        End Set
    End Property

    Private m_LabelWidth As Integer = 0
    ''' <summary>
    ''' Label width in label units; assigning it resizes the control to the scaled width, e.g. 400
    ''' at Scala 0.9 gives a 360 pixel wide control. A later Scala change does not resize until this
    ''' is assigned again.
    ''' </summary>
    Public Property LabelWidth() As Integer
        Get
            Return m_LabelWidth
        End Get
        Set(ByVal value As Integer)
            ' In the designer the value is neither stored nor applied, so the designer size is
            ' left as is.
            If Not Me.DesignMode Then
                m_LabelWidth = value
                Me.Width = ScaledValue(value, True)
            End If
        End Set
    End Property

    Private m_LabelHeight As Integer = 0
    Public Property LabelHeight() As Integer
        Get
            Return m_LabelHeight
        End Get
        Set(ByVal value As Integer)
            If Not Me.DesignMode Then
                m_LabelHeight = value
                Me.Height = ScaledValue(value, True)
            End If
        End Set
    End Property

    Private m_SelectedElement As Object = Nothing
    ''' <summary>
    ''' Element whose highlight is drawn; any label element type or Nothing.
    ''' </summary>
    Public Property SelectedElement() As Object
        Get
            Return m_SelectedElement
        End Get
        Set(ByVal value As Object)
            m_SelectedElement = value
            ' Refresh repaints synchronously, so the highlight rectangle is already recomputed for
            ' the new element when this setter returns; MouseDown depends on that to start a drag
            ' in the same click.
            Me.Refresh()
        End Set
    End Property

    ''' <summary>
    ''' Multiplies by Scala and converts back to Integer with round-half-to-even, e.g. 100 at 0.9
    ''' gives 90 and 5 gives 4.5, rounded to 4. Without AllowZero any result below 1 becomes 1, so a
    ''' coordinate of 0 or less is drawn at pixel 1.
    ''' </summary>
    Public Function ScaledValue(ByVal val As Integer, Optional ByVal AllowZero As Boolean = False) As Integer
        Dim ToRet As Integer = val * Me.Scala
        If Not AllowZero Then
            If ToRet < 1 Then ToRet = 1
        End If
        Return ToRet
    End Function

    ''' <summary>
    ''' Stores the label and invalidates, so drawing happens on the next Paint rather than inside
    ''' this call.
    ''' </summary>
    Public Sub Redraw(ByVal _Eti As ClassEtichetta)
        Me._Etichetta = _Eti
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' A press inside the current highlight starts a drag; anywhere else it searches the stored
    ''' element boxes and raises SelezionatoElemento for the first hit, or clears the selection when
    ''' nothing is hit.
    ''' </summary>
    Private Sub ULabelPreview_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        If Me._Etichetta Is Nothing Then Exit Sub
        ' Static flag shared by every call. While one hit test runs, any reentrant call returns
        ' without acting; the flag is cleared before the call below and again at the end.
        Static j As Boolean = False
        If Not j Then
            j = True

            ' The highlight test needs a selected element, so a stale rectangle left after
            ' deselection cannot start a drag.
            If e.X >= SelectionX1 And e.X <= SelectionX2 And e.Y >= SelectionY1 And e.Y <= SelectionY2 And Not Me.SelectedElement Is Nothing Then
                Moving = True
                OldMouseX = e.X
                OldMouseY = e.Y
            Else
                ' Lists are searched in a fixed order (lines, texts, barcodes, images, QR codes)
                ' and the first box containing the point wins, so a line hit takes priority over
                ' an image painted on top of it.
                Dim rtrov As Boolean = False

                Dim ell As LabelLine = Nothing
                ' Boxes come from the last Paint; an element never painted still carries whatever
                ' bounds it held before.
                For Each ell In Me._Etichetta.LabelLineList
                    If e.X >= ell.ParentX1 And e.X <= ell.ParentX2 And e.Y >= ell.ParentY1 And e.Y <= ell.ParentY2 Then
                        RaiseEvent SelezionatoElemento(Me, ell)
                        rtrov = True
                        Exit For
                    End If
                Next
                ell = Nothing

                If Not rtrov Then
                    Dim elt As LabelText = Nothing
                    For Each elt In Me._Etichetta.LabelTextList
                        If e.X >= elt.ParentX1 And e.X <= elt.ParentX2 And e.Y >= elt.ParentY1 And e.Y <= elt.ParentY2 Then
                            RaiseEvent SelezionatoElemento(Me, elt)
                            rtrov = True
                            Exit For
                        End If
                    Next
                    elt = Nothing
                End If

                If Not rtrov Then
                    Dim elb As LabelBarcode = Nothing
                    For Each elb In Me._Etichetta.LabelBarcodeList
                        If e.X >= elb.ParentX1 And e.X <= elb.ParentX2 And e.Y >= elb.ParentY1 And e.Y <= elb.ParentY2 Then
                            RaiseEvent SelezionatoElemento(Me, elb)
                            rtrov = True
                            Exit For
                        End If
                    Next
                    elb = Nothing
                End If

                If Not rtrov Then
                    Dim eli As LabelImage = Nothing
                    For Each eli In Me._Etichetta.LabelImageList
                        If e.X >= eli.ParentX1 And e.X <= eli.ParentX2 And e.Y >= eli.ParentY1 And e.Y <= eli.ParentY2 Then
                            RaiseEvent SelezionatoElemento(Me, eli)
                            rtrov = True
                            Exit For
                        End If
                    Next
                    eli = Nothing
                End If

                If Not rtrov Then
                    Dim elq As LabelQrcode = Nothing
                    For Each elq In Me._Etichetta.LabelQrList
                        If e.X >= elq.ParentX1 And e.X <= elq.ParentX2 And e.Y >= elq.ParentY1 And e.Y <= elq.ParentY2 Then
                            RaiseEvent SelezionatoElemento(Me, elq)
                            rtrov = True
                            Exit For
                        End If
                    Next
                    elq = Nothing
                End If

                ' The flag is cleared first so the nested call is not blocked. If the handler
                ' assigned SelectedElement, its synchronous repaint has already moved the
                ' highlight under the pointer, so the nested call takes the drag branch and one
                ' press both selects and grabs the element.
                If rtrov Then
                    j = False
                    If e.X >= SelectionX1 And e.X <= SelectionX2 And e.Y >= SelectionY1 And e.Y <= SelectionY2 And Not Me.SelectedElement Is Nothing Then
                        Me.ULabelPreview_MouseDown(Me, New Windows.Forms.MouseEventArgs(e.Button, e.Clicks, e.X, e.Y, e.Delta))
                    End If
                Else
                    ' Clicking empty space deselects; the setter repaints without a highlight.
                    Me.SelectedElement = Nothing
                End If
            End If

            j = False
        End If


    End Sub

    ''' <summary>
    ''' Draws element kinds in list order, so later kinds appear on top, and writes each element's
    ''' pixel box for hit testing. The highlight is computed after all elements, because the text
    ''' case copies boxes that this same paint just produced.
    ''' </summary>
    Private Sub ULabelPreview_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If Me._Etichetta Is Nothing Then Exit Sub
        Me.DoubleBuffered = True

        Dim BarCodeDaDisegnare As New List(Of DrawingBarcode)

        'Linee
        For Each ell As LabelLine In Me._Etichetta.LabelLineList
            ' Rule drawn as a filled rectangle of scaled width by scaled thickness.
            e.Graphics.FillRectangle(Brushes.Black, Me.ScaledValue(ell.X), Me.ScaledValue(ell.Y), Me.ScaledValue(ell.Width), Me.ScaledValue(ell.Tickness))
            ' The clickable box extends 4 pixels beyond each side: X=100, Width=50 at Scala 0.9
            ' gives a drawn span of 90 to 135 and a box of 86 to 139.
            ell.ParentX1 = Me.ScaledValue(ell.X) - 4
            ell.ParentX2 = ell.ParentX1 + Me.ScaledValue(ell.Width) + 8
            ell.ParentY1 = Me.ScaledValue(ell.Y) - 4
            ell.ParentY2 = ell.ParentY1 + Me.ScaledValue(ell.Tickness) + 8
        Next

        'Testi
        For Each elt As LabelText In Me._Etichetta.LabelTextList
            ' Multiline text is split by Common.ExpandText into one item per line; each line is
            ' drawn and boxed on its own, then the parent gets one box spanning the whole block.
            If elt.Multiline Then 'Disegno testo multilinea
                Dim Od As List(Of LabelText) = Common.ExpandText(elt, elt.DisplayText)
                For Each epp As LabelText In Od
                    ' ScaleTransform multiplies into the current transform, so it must be undone
                    ' with ResetTransform after each item or stretches would compound.
                    e.Graphics.ScaleTransform(epp.FinalStretchX, epp.FinalStretchY)
                    ' Font size is given in pixels, so it scales with Scala independently of the
                    ' screen DPI.
                    Dim f As Font = New Font(epp.GetRenderFont, Me.ScaledValue(epp.GetRenderSize), FontStyle.Regular, GraphicsUnit.Pixel)

                    Dim reversedRectHeight As Integer = 0
                    Dim reversedRectWidth As Integer = 0
                    If epp.GetReverse Then
                        reversedRectHeight = e.Graphics.MeasureString(epp.DisplayText, f).Height
                        reversedRectWidth = e.Graphics.MeasureString(epp.DisplayText, f).Width
                        ' The background box is drawn inside the stretched space, so it stretches
                        ' together with the text it sits behind.
                        e.Graphics.FillRectangle(Brushes.Black, Me.ScaledValue(epp.X) / epp.FinalStretchX, Me.ScaledValue(epp.Y) / epp.FinalStretchY, reversedRectWidth, reversedRectHeight)
                    End If

                    ' Coordinates are divided by the stretch so that after the transform the text
                    ' starts at the unstretched scaled position, e.g. pixel 90 with stretch 2 is
                    ' passed as 45.
                    e.Graphics.DrawString(epp.DisplayText, f, IIf(epp.GetReverse, Brushes.White, Brushes.Black), Me.ScaledValue(epp.X) / epp.FinalStretchX, Me.ScaledValue(epp.Y) / epp.FinalStretchY)
                    e.Graphics.ResetTransform()

                    epp.ParentX1 = Me.ScaledValue(epp.X)
                    ' MeasureString ignores the transform, so the measured size is multiplied by
                    ' the stretch to get the box actually covered on screen.
                    epp.ParentX2 = epp.ParentX1 + (e.Graphics.MeasureString(epp.DisplayText, f).Width * epp.FinalStretchX)
                    epp.ParentY1 = Me.ScaledValue(epp.Y)
                    epp.ParentY2 = epp.ParentY1 + (e.Graphics.MeasureString(epp.DisplayText, f).Height * epp.FinalStretchY)

                    f.Dispose()
                    f = Nothing

                Next
                ' ExpandText must return at least one line; with an empty list this index is out
                ' of range.
                Dim last As LabelText = Od(Od.Count - 1)
                Dim f2 As Font = New Font(elt.GetRenderFont, Me.ScaledValue(elt.GetRenderSize), FontStyle.Regular, GraphicsUnit.Pixel)

                elt.ParentX1 = Me.ScaledValue(elt.X)
                ' The width is added before scaling, so the right edge is rounded once rather than
                ' twice.
                elt.ParentX2 = Me.ScaledValue(elt.X + elt.MultilineWidth)
                elt.ParentY1 = Me.ScaledValue(elt.Y)
                ' Bottom edge is the last line's top plus its height, measured with the parent's
                ' font and the last line's vertical stretch.
                elt.ParentY2 = last.ParentY1 + (e.Graphics.MeasureString(last.DisplayText, f2).Height * last.FinalStretchY)
                f2.Dispose()
                f2 = Nothing

            Else 'Testo singolo linea
                ' Single-line text follows the same transform, reverse and box rules as each
                ' multiline line.
                e.Graphics.ScaleTransform(elt.FinalStretchX, elt.FinalStretchY)
                Dim f As Font = New Font(elt.GetRenderFont, Me.ScaledValue(elt.GetRenderSize), FontStyle.Regular, GraphicsUnit.Pixel)

                Dim reversedRectHeight As Integer = 0
                Dim reversedRectWidth As Integer = 0
                If elt.GetReverse Then
                    reversedRectHeight = e.Graphics.MeasureString(elt.DisplayText, f).Height
                    reversedRectWidth = e.Graphics.MeasureString(elt.DisplayText, f).Width
                    e.Graphics.FillRectangle(Brushes.Black, Me.ScaledValue(elt.X) / elt.FinalStretchX, Me.ScaledValue(elt.Y) / elt.FinalStretchY, reversedRectWidth, reversedRectHeight)
                End If

                e.Graphics.DrawString(elt.DisplayText, f, IIf(elt.GetReverse, Brushes.White, Brushes.Black), Me.ScaledValue(elt.X) / elt.FinalStretchX, Me.ScaledValue(elt.Y) / elt.FinalStretchY)
                e.Graphics.ResetTransform()

                elt.ParentX1 = Me.ScaledValue(elt.X)
                elt.ParentX2 = elt.ParentX1 + (e.Graphics.MeasureString(elt.DisplayText, f).Width * elt.FinalStretchX)
                elt.ParentY1 = Me.ScaledValue(elt.Y)
                elt.ParentY2 = elt.ParentY1 + (e.Graphics.MeasureString(elt.DisplayText, f).Height * elt.FinalStretchY)

                f.Dispose()
                f = Nothing

            End If
        Next

        ' A barcode with no image is skipped entirely, including its caption, and keeps the box
        ' from an earlier paint.
        For Each b As LabelBarcode In Me._Etichetta.LabelBarcodeList
            Dim Img As Drawing.Image = Nothing
            Img = b.GetImage
            If Img Is Nothing Then Continue For
            ' Drawn at the image's pixel size times Scala, so barcode size is not taken from a
            ' width or height property here.
            e.Graphics.DrawImage(Img, Me.ScaledValue(b.X), Me.ScaledValue(b.Y), Me.ScaledValue(Img.Width), Me.ScaledValue(Img.Height))
            b.ParentX1 = Me.ScaledValue(b.X)
            b.ParentX2 = b.ParentX1 + Me.ScaledValue(Img.Width)
            b.ParentY1 = Me.ScaledValue(b.Y)
            b.ParentY2 = b.ParentY1 + Me.ScaledValue(Img.Height)

            If Not Img Is Nothing Then
                ' The image is disposed after use, so this code treats each GetImage result as its
                ' own to release.
                Img.Dispose()
            End If
            Img = Nothing
            If Not b.TextLabel Is Nothing Then

                With b.TextLabel
                    ' Caption of the barcode, drawn with its own stretch; it gets no box of its
                    ' own and is not hit-tested.
                    e.Graphics.ScaleTransform(.FinalStretchX, .FinalStretchY)
                    Dim f As Font = New Font(.GetRenderFont, Me.ScaledValue(.GetRenderSize), FontStyle.Regular, GraphicsUnit.Pixel)

                    Dim reversedRectHeight As Integer = 0
                    Dim reversedRectWidth As Integer = 0
                    If .GetReverse Then
                        reversedRectHeight = e.Graphics.MeasureString(.DisplayText, f).Height
                        reversedRectWidth = e.Graphics.MeasureString(.DisplayText, f).Width
                        ' Offsets are in label units before scaling: 10 to the right and, for DOWN
                        ' captions, 9 down for the background and 11 down for the text.
                        e.Graphics.FillRectangle(Brushes.Black, Me.ScaledValue(.X + 10) / .FinalStretchX, Me.ScaledValue(.Y + IIf(b.TextLabelPosition = LabelBarcode.eTextLabelPosition.DOWN, 9, 0)) / .FinalStretchY, reversedRectWidth, reversedRectHeight)
                    End If

                    e.Graphics.DrawString(.DisplayText, f, IIf(.GetReverse, Brushes.White, Brushes.Black), Me.ScaledValue(.X + 10) / .FinalStretchX, Me.ScaledValue(.Y + IIf(b.TextLabelPosition = LabelBarcode.eTextLabelPosition.DOWN, 11, 0)) / .FinalStretchY)
                    e.Graphics.ResetTransform()

                    f.Dispose()
                    f = Nothing

                End With
            End If
        Next

        ' Images are loaded from disk on every paint; an empty name, a missing file or a load
        ' failure all fall back to the no_image resource.
        For Each eli As LabelImage In Me._Etichetta.LabelImageList
            Dim Img As Drawing.Image = Nothing
            Dim errore As Boolean = False
            If Not String.IsNullOrEmpty(eli.FileName) Then
                If IO.File.Exists(eli.FileName) Then
                    Try
                        ' Image.FromFile keeps the file open until the image is disposed, which
                        ' happens at the end of this iteration.
                        Img = Drawing.Image.FromFile(eli.FileName)
                    Catch ex As Exception
                        errore = True
                    End Try
                Else
                    errore = True
                End If
            Else
                errore = True
            End If
            If errore Then
                Img = My.Resources.no_image
            End If

            ' Drawn and boxed with the same width and height expression, so the clickable area
            ' matches the drawn image.
            e.Graphics.DrawImage(Img, Me.ScaledValue(eli.X), Me.ScaledValue(eli.Y), Me.ScaledValue(CInt(Img.Width * _FattoreW_Img)), Me.ScaledValue(CInt(Img.Height * _FattoreH_Img)))

            eli.ParentX1 = Me.ScaledValue(eli.X)
            eli.ParentX2 = eli.ParentX1 + Me.ScaledValue(CInt(Img.Width * _FattoreW_Img))
            eli.ParentY1 = Me.ScaledValue(eli.Y)
            eli.ParentY2 = eli.ParentY1 + Me.ScaledValue(CInt(Img.Height * _FattoreH_Img))

            If Not Img Is Nothing Then
                Img.Dispose()
            End If
            Img = Nothing
        Next


        ' QR codes are drawn as squares of EditorSize label units per side; the element's own
        ' image is drawn but not disposed here.
        For Each eq As LabelQrcode In Me._Etichetta.LabelQrList
            If eq.Image Is Nothing Then Continue For

            e.Graphics.DrawImage(eq.Image, Me.ScaledValue(eq.X), Me.ScaledValue(eq.Y), Me.ScaledValue(eq.EditorSize), Me.ScaledValue(eq.EditorSize))

            ' Unlike lines, the QR hit box has no 4 pixel margin, while its highlight below does.
            eq.ParentX1 = Me.ScaledValue(eq.X)
            eq.ParentX2 = eq.ParentX1 + Me.ScaledValue(eq.EditorSize)
            eq.ParentY1 = Me.ScaledValue(eq.Y)
            eq.ParentY2 = eq.ParentY1 + Me.ScaledValue(eq.EditorSize)

        Next


        'Disegno della selezione
        If Not Me.Moving Then

            ' With no selection the previous rectangle values are left unchanged; they are not
            ' drawn because of the check below.
            If Not Me.SelectedElement Is Nothing Then
                If TypeOf Me.SelectedElement Is LabelLine Then
                    Dim ssx As LabelLine = CType(Me.SelectedElement, LabelLine)
                    SelectionX1 = Me.ScaledValue(ssx.X) - 4
                    SelectionX2 = SelectionX1 + Me.ScaledValue(ssx.Width) + 8
                    SelectionY1 = Me.ScaledValue(ssx.Y) - 4
                    SelectionY2 = SelectionY1 + Me.ScaledValue(ssx.Tickness) + 8
                    ssx = Nothing
                ElseIf TypeOf Me.SelectedElement Is LabelText Then
                    Dim ssx As LabelText = CType(Me.SelectedElement, LabelText)
                    ' Copies the box computed earlier in this same paint, which is why text is
                    ' handled after the drawing loops.
                    SelectionX1 = ssx.ParentX1
                    SelectionX2 = ssx.ParentX2
                    SelectionY1 = ssx.ParentY1
                    SelectionY2 = ssx.ParentY2
                    ssx = Nothing
                ElseIf TypeOf Me.SelectedElement Is LabelBarcode Then
                    Dim ssx As LabelBarcode = CType(Me.SelectedElement, LabelBarcode)
                    Dim Img As Drawing.Image = Nothing
                    Img = ssx.GetImage
                    ' If the barcode has no image, the rectangle keeps its previous values.
                    If Not Img Is Nothing Then
                        SelectionX1 = Me.ScaledValue(ssx.X)
                        SelectionX2 = SelectionX1 + Me.ScaledValue(Img.Width)
                        SelectionY1 = Me.ScaledValue(ssx.Y)
                        SelectionY2 = SelectionY1 + Me.ScaledValue(Img.Height)
                    End If
                    If Not Img Is Nothing Then
                        Img.Dispose()
                    End If
                    Img = Nothing
                    ssx = Nothing
                ElseIf TypeOf Me.SelectedElement Is LabelImage Then
                    Dim ssx As LabelImage = CType(Me.SelectedElement, LabelImage)
                    Dim Img As Drawing.Image = Nothing
                    Dim errore As Boolean = False
                    ' The image is loaded again with the same fallback as the drawing loop, so the
                    ' highlight matches the drawn size.
                    If Not String.IsNullOrEmpty(ssx.FileName) Then
                        If IO.File.Exists(ssx.FileName) Then
                            Try
                                Img = Drawing.Image.FromFile(ssx.FileName)
                            Catch ex As Exception
                                errore = True
                            End Try
                        Else
                            errore = True
                        End If
                    Else
                        errore = True
                    End If
                    If errore Then
                        Img = My.Resources.no_image
                    End If
                    SelectionX1 = Me.ScaledValue(ssx.X)
                    SelectionX2 = SelectionX1 + Me.ScaledValue(CInt(Img.Width * _FattoreW_Img))
                    SelectionY1 = Me.ScaledValue(ssx.Y)
                    SelectionY2 = SelectionY1 + Me.ScaledValue(CInt(Img.Height * _FattoreH_Img))
                    If Not Img Is Nothing Then
                        Img.Dispose()
                    End If
                    Img = Nothing

                    ssx = Nothing
                ElseIf TypeOf Me.SelectedElement Is LabelQrcode Then
                    Dim ssx As LabelQrcode = CType(Me.SelectedElement, LabelQrcode)
                    ' Same 4 pixel margin as a line's hit box, which MouseUp removes again when
                    ' committing a drag.
                    SelectionX1 = Me.ScaledValue(ssx.X) - 4
                    SelectionX2 = SelectionX1 + Me.ScaledValue(ssx.EditorSize) + 8
                    SelectionY1 = Me.ScaledValue(ssx.Y) - 4
                    SelectionY2 = SelectionY1 + Me.ScaledValue(ssx.EditorSize) + 8
                    ssx = Nothing
                Else
                    ' An unknown element type gets an empty rectangle, which the next check
                    ' refuses to draw.
                    SelectionX1 = 0
                    SelectionX2 = 0
                    SelectionY1 = 0
                    SelectionY2 = 0
                End If
            End If
        End If

        ' Only a rectangle with non-zero width and height is highlighted.
        If SelectionX1 <> SelectionX2 And SelectionY1 <> SelectionY2 And Not Me.SelectedElement Is Nothing Then
            ' Semi-transparent yellow fill (alpha 120) under a 2 pixel red border; Using disposes
            ' both after drawing.
            Using selBrush As New SolidBrush(Color.FromArgb(120, 255, 255, 0)), selPen As New Pen(Color.Red, 2)
                e.Graphics.FillRectangle(selBrush, SelectionX1, SelectionY1, SelectionX2 - SelectionX1, SelectionY2 - SelectionY1)
                e.Graphics.DrawRectangle(selPen, SelectionX1, SelectionY1, SelectionX2 - SelectionX1, SelectionY2 - SelectionY1)
            End Using
        End If


        If BarCodeDaDisegnare.Count > 0 Then
            Dim swapped As Boolean = True
            While swapped
                swapped = False
                For i As Integer = 0 To BarCodeDaDisegnare.Count - 2
                    If BarCodeDaDisegnare(i + 1).Scala < BarCodeDaDisegnare(i).Scala Then
                        Dim first As DrawingBarcode = BarCodeDaDisegnare(i)
                        BarCodeDaDisegnare(i) = BarCodeDaDisegnare(i + 1)
                        BarCodeDaDisegnare(i + 1) = first
                        swapped = True
                    End If
                Next
            End While
            For Each Barra As DrawingBarcode In BarCodeDaDisegnare
                Dim f As Font = New Font("3 of 9 Barcode", Me.ScaledValue(52), FontStyle.Regular, GraphicsUnit.Pixel)
                e.Graphics.ScaleTransform(1, Barra.Scala)
                e.Graphics.DrawString(Barra.Text, f, Brushes.Black, Me.ScaledValue(Barra.X), Me.ScaledValue(Barra.Y) / Barra.Scala)
                e.Graphics.ResetTransform()
                f.Dispose()
                f = Nothing
            Next
            If BarCodeDaDisegnare IsNot Nothing Then
                BarCodeDaDisegnare.Clear()
            End If
            BarCodeDaDisegnare = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Outside a drag, shows the move cursor over the highlight; during a drag, shifts only the
    ''' highlight and leaves element coordinates untouched until MouseUp.
    ''' </summary>
    Private Sub ULabelPreview_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove
        If Not Moving Then
            If e.X >= SelectionX1 And e.X <= SelectionX2 And e.Y >= SelectionY1 And e.Y <= SelectionY2 Then
                Me.Cursor = Cursors.SizeAll
            Else
                Me.Cursor = Cursors.Arrow
            End If
        Else
            ' Each step adds the delta since the previous event, so the rectangle keeps its size
            ' and follows the pointer exactly.
            SelectionX1 += e.X - OldMouseX
            SelectionX2 += e.X - OldMouseX
            SelectionY1 += e.Y - OldMouseY
            SelectionY2 += e.Y - OldMouseY
            OldMouseX = e.X
            OldMouseY = e.Y
            ' Paint skips recomputing the highlight while Moving, so the shifted rectangle is
            ' drawn over the elements at their old places.
            Me.Invalidate()
        End If
    End Sub

    Private Sub ULabelPreview_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        ' Releasing at or past the right or bottom edge commits nothing and ends the drag.
        ' Negative coordinates still pass this test.
        If Me.Moving And e.X < Me.Width And e.Y < Me.Height Then
            If TypeOf Me.SelectedElement Is LabelLine Then
                Dim ell As LabelLine = CType(Me.SelectedElement, LabelLine)
                ' The 4 pixel margin is removed and the result divided by Scala: an 86 pixel edge
                ' dragged 18 pixels right gives (104 + 4) / 0.9 = 120 label units.
                ell.X = CInt((Me.SelectionX1 + 4) * (1 / Me.Scala))
                ell.Y = CInt((Me.SelectionY1 + 4) * (1 / Me.Scala))
                ell = Nothing
            ElseIf TypeOf Me.SelectedElement Is LabelText Then
                Dim elt As LabelText = CType(Me.SelectedElement, LabelText)
                ' Text, barcode and image highlights have no margin, so the corner converts
                ' directly.
                elt.X = CInt((Me.SelectionX1) * (1 / Me.Scala))
                elt.Y = CInt((Me.SelectionY1) * (1 / Me.Scala))
                elt = Nothing
            ElseIf TypeOf Me.SelectedElement Is LabelBarcode Then
                Dim elb As LabelBarcode = CType(Me.SelectedElement, LabelBarcode)
                elb.X = CInt((Me.SelectionX1) * (1 / Me.Scala))
                elb.Y = CInt((Me.SelectionY1) * (1 / Me.Scala))
                elb = Nothing
            ElseIf TypeOf Me.SelectedElement Is LabelImage Then
                Dim eli As LabelImage = CType(Me.SelectedElement, LabelImage)
                eli.X = CInt((Me.SelectionX1) * (1 / Me.Scala))
                eli.Y = CInt((Me.SelectionY1) * (1 / Me.Scala))
                eli = Nothing
            ElseIf TypeOf Me.SelectedElement Is LabelQrcode Then
                Dim elq As LabelQrcode = CType(Me.SelectedElement, LabelQrcode)
                elq.X = CInt((Me.SelectionX1 + 4) * (1 / Me.Scala))
                elq.Y = CInt((Me.SelectionY1 + 4) * (1 / Me.Scala))
                elq = Nothing
            End If
            ' EndMoving is raised even if the element type matched none of the branches.
            Me.Moving = False
            Me.Cursor = Cursors.Arrow
            RaiseEvent EndMoving(Me, New System.EventArgs)
        ElseIf Me.Moving Then
            Me.Moving = False
            Me.Cursor = Cursors.Arrow
            Me.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Handles keys only while an element is selected. Plain arrows move it, Shift+arrows resize it
    ''' and Tab passes selection to the next element of the same kind.
    ''' </summary>
    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean

        ' True lets the base class process the key too; only the Tab cases set it to False,
        ' consuming the key so focus stays on the control.
        Dim retval As Boolean = True
        If Not Me.SelectedElement Is Nothing Then
            Dim refresh As Boolean = False

            ' Only WM_KEYDOWN is acted on, so Alt combinations, which arrive as a different
            ' message, are passed on untouched.
            If msg.Msg = WM_KEYDOWN Then
                Dim strech As Boolean = False
                Dim strechDirection As Keys = Keys.None
                Select Case keyData
                    Case Keys.Left
                        ' SelectedElement is typed Object, so X and Y are resolved at run time and
                        ' any selected type must expose writable X and Y.
                        Me.SelectedElement.X -= KEYDOWN_OFFSET
                        refresh = True
                    Case Keys.Right
                        Me.SelectedElement.X += KEYDOWN_OFFSET
                        refresh = True
                    Case Keys.Up
                        Me.SelectedElement.Y -= KEYDOWN_OFFSET
                        refresh = True
                    Case Keys.Down
                        Me.SelectedElement.Y += KEYDOWN_OFFSET
                        refresh = True

                    ' Shift is a modifier flag, so adding it yields the combined value
                    ' ProcessCmdKey receives; Ctrl or Alt combinations match no case.
                    Case Keys.Shift + Keys.Left
                        strech = True
                        strechDirection = Keys.Left
                    Case Keys.Shift + Keys.Right
                        strech = True
                        strechDirection = Keys.Right
                    Case Keys.Shift + Keys.Up
                        strech = True
                        strechDirection = Keys.Up
                    Case Keys.Shift + Keys.Down
                        strech = True
                        strechDirection = Keys.Down

                    ' Tab is handled for lines, texts and barcodes; for images and QR codes retval
                    ' stays True and the base class handles it as usual.
                    Case Keys.Tab
                        Dim result As Boolean = True


                        ' Select Case on True runs the first Case whose type test is true.
                        Select Case result

                            Case TypeOf Me.SelectedElement Is LabelLine
                                retval = False
                                ' Finds the selected element by reference and raises the event for
                                ' the next one, wrapping from the last to index 0; if it is not in
                                ' the list nothing is raised, but the key is still consumed.
                                For index As Integer = 0 To Me._Etichetta.LabelLineList.Count - 1
                                    If Me._Etichetta.LabelLineList.Item(index) Is Me.SelectedElement Then
                                        If Me._Etichetta.LabelLineList.Count - 1 > index Then
                                            RaiseEvent SelezionatoElemento(Me, Me._Etichetta.LabelLineList.Item(index + 1))
                                        Else
                                            RaiseEvent SelezionatoElemento(Me, Me._Etichetta.LabelLineList.Item(0))
                                        End If
                                        Exit For
                                    End If
                                Next

                            Case TypeOf Me.SelectedElement Is LabelText
                                retval = False
                                For index As Integer = 0 To Me._Etichetta.LabelTextList.Count - 1
                                    If Me._Etichetta.LabelTextList.Item(index) Is Me.SelectedElement Then
                                        If Me._Etichetta.LabelTextList.Count - 1 > index Then
                                            RaiseEvent SelezionatoElemento(Me, Me._Etichetta.LabelTextList.Item(index + 1))
                                        Else
                                            RaiseEvent SelezionatoElemento(Me, Me._Etichetta.LabelTextList.Item(0))
                                        End If
                                        Exit For
                                    End If
                                Next

                            Case TypeOf Me.SelectedElement Is LabelBarcode
                                retval = False
                                For index As Integer = 0 To Me._Etichetta.LabelBarcodeList.Count - 1
                                    If Me._Etichetta.LabelBarcodeList.Item(index) Is Me.SelectedElement Then
                                        If Me._Etichetta.LabelBarcodeList.Count - 1 > index Then
                                            RaiseEvent SelezionatoElemento(Me, Me._Etichetta.LabelBarcodeList.Item(index + 1))
                                        Else
                                            RaiseEvent SelezionatoElemento(Me, Me._Etichetta.LabelBarcodeList.Item(0))
                                        End If
                                        Exit For
                                    End If
                                Next

                        End Select

                End Select


                ' Stretching changes size properties rather than position, by one label unit per
                ' press.
                If strech Then
                    Dim result As Boolean = True

                    Select Case result

                        Case TypeOf Me.SelectedElement Is LabelLine
                            refresh = True
                            With CType(Me.SelectedElement, LabelLine)
                                Select Case strechDirection
                                    Case Keys.Left
                                        .Width -= KEYDOWN_OFFSET
                                    Case Keys.Right
                                        .Width += KEYDOWN_OFFSET
                                    Case Keys.Up
                                        .Tickness -= KEYDOWN_OFFSET
                                    Case Keys.Down
                                        .Tickness += KEYDOWN_OFFSET
                                End Select
                            End With

                        Case TypeOf Me.SelectedElement Is LabelText
                            refresh = True
                            ' Text stretch factors change by whole units, so each press multiplies
                            ' the rendered width or height by the new factor.
                            With CType(Me.SelectedElement, LabelText)
                                Select Case strechDirection
                                    Case Keys.Left
                                        .Stretch_X -= KEYDOWN_OFFSET
                                    Case Keys.Right
                                        .Stretch_X += KEYDOWN_OFFSET
                                    Case Keys.Up
                                        .Stretch_Y -= KEYDOWN_OFFSET
                                    Case Keys.Down
                                        .Stretch_Y += KEYDOWN_OFFSET
                                End Select
                            End With

                        Case TypeOf Me.SelectedElement Is LabelBarcode
                            refresh = True
                            ' Barcodes only change height; Shift+Left or Right still raise
                            ' EndMoving without changing anything.
                            With CType(Me.SelectedElement, LabelBarcode)
                                Select Case strechDirection
                                    Case Keys.Up
                                        .Height -= KEYDOWN_OFFSET
                                    Case Keys.Down
                                        .Height += KEYDOWN_OFFSET
                                End Select
                            End With

                    End Select

                End If

            End If

            ' Nudges and stretches are reported through EndMoving, the same event as a finished
            ' drag; no repaint is requested here.
            If refresh Then
                RaiseEvent EndMoving(Me, New System.EventArgs)
            End If

        End If

        ' Returning True marks the key as handled so the form does not act on it.
        If retval Then
            Return MyBase.ProcessCmdKey(msg, keyData)
        Else
            Return True
        End If

    End Function

End Class
