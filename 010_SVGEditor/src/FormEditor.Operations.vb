' Provides the editing operations of the SVG label editor form: scaling every element when the
' document size changes, committing edited elements by ID, showing or hiding tools from the
' Personalization flags, turning a mouse position into a move or resize action, dragging element
' edges, and building new elements with default styles. The form's shared state links these steps.
' CheckMoveResize sets _resizeMode and returns the action. The Resize handlers then read the mouse
' in screen pixels and divide by ZoomFactor to get document units. Most changes to _svg end with
' AddToHistory, so each accepted edit becomes one undo step.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging

Imports Gma.QrCodeNet.Encoding
Imports Gma.QrCodeNet.Encoding.Windows.Render


Partial Public Class FormEditor
    Inherits System.Windows.Forms.Form


#Region "MENU"

    ''' <summary>
    ''' Resize proportionally of elements
    ''' </summary>
    ''' <param name="newSize"></param>
    ''' <remarks></remarks>
    Private Sub ResizeProportional(ByVal newSize As Size)

        ' Without a document or its element list nothing is scaled, the size is not changed and no
        ' history entry is recorded.
        If (_svg IsNot Nothing AndAlso _svg.SubElements IsNot Nothing) Then

            For Each element In _svg.SubElements

                If TypeOf element Is LineElement Then

                    Dim line As LineElement = CType(element, LineElement)

                    ' Each coordinate is scaled by the ratio of new to old size on its own axis,
                    ' e.g. X 50 with width going from 200 to 400 becomes 100; this relies on
                    ' _svg.Width and _svg.Height being non-zero.
                    Dim _x As Integer = ((line.X * newSize.Width) / _svg.Width)
                    Dim _y As Integer = ((line.Y * newSize.Height) / _svg.Height)
                    ' For a line, X2/Y2 are the second endpoint, so they scale like a position and
                    ' not like a size.
                    Dim _width As Integer = ((line.X2 * newSize.Width) / _svg.Width)
                    Dim _height As Integer = ((line.Y2 * newSize.Height) / _svg.Height)

                    line.X = _x
                    line.Y = _y
                    line.X2 = _width
                    line.Y2 = _height

                ElseIf TypeOf element Is EllipseElement Then

                    Dim ellipse As EllipseElement = CType(element, EllipseElement)

                    Dim _x As Integer = ((ellipse.CenterX * newSize.Width) / _svg.Width)
                    Dim _y As Integer = ((ellipse.CenterY * newSize.Height) / _svg.Height)
                    ' Radii scale with their axis, so a circle becomes an ellipse when width and
                    ' height change by different ratios.
                    Dim _width As Integer = ((ellipse.RadiusX * newSize.Width) / _svg.Width)
                    Dim _height As Integer = ((ellipse.RadiusY * newSize.Height) / _svg.Height)

                    ellipse.CenterX = _x
                    ellipse.CenterY = _y
                    ellipse.RadiusX = _width
                    ellipse.RadiusY = _height

                ElseIf TypeOf element Is RectangleElement OrElse TypeOf element Is ImageElement OrElse TypeOf element Is TextElement Then

                    ' These three types share X, Y, Width and Height on the base element; any
                    ' other type, such as ShapeElement, is not scaled here.
                    Dim _x As Integer = ((element.X * newSize.Width) / _svg.Width)
                    Dim _y As Integer = ((element.Y * newSize.Height) / _svg.Height)
                    Dim _width As Integer = ((element.Width * newSize.Width) / _svg.Width)
                    Dim _height As Integer = ((element.Height * newSize.Height) / _svg.Height)

                    element.X = _x
                    element.Y = _y
                    element.Width = _width
                    element.Height = _height

                End If

            Next

            ' The document size is updated only after the loop, because every ratio above reads
            ' the old _svg.Width and _svg.Height; updating first would make each ratio 1.
            _svg.Width = newSize.Width
            _svg.Height = newSize.Height


            ' The whole proportional resize is recorded as a single history step.
            AddToHistory()

        End If


    End Sub


#End Region


#Region "RETURN CHANGED ELEMENT"

    ''' <summary>
    ''' Edit an existing element and replace the element in internal list of elements.
    ''' </summary>
    ''' <param name="element"></param>
    ''' <remarks></remarks>
    Private Sub EditElement(ByVal element As SvgElement)

        ' Linear search by ID. The first match is replaced, the element list control is updated
        ' and one history entry is added; if no ID matches, nothing changes and no history is
        ' recorded.
        For c As Integer = 0 To _svg.SubElements.Count - 1


            If _svg.SubElements(c).ID = element.ID Then

                ''Replace the element.
                _svg.SubElements(c) = element

                ' Keeps the side list of elements showing the replacement and not the old
                ' instance.
                UcElements1.EditElement(element)

                AddToHistory()

                ' Stops after the first match, so a later element with the same ID is left
                ' untouched.
                Exit For

            End If

        Next

    End Sub


#End Region


#Region "OPERATIONS: TRACKBAR EDIT"


    ''' <summary>
    ''' Opens the text dialog on the given element and, on OK, commits the dialog's result in place
    ''' of the element with the same ID and selects it; Cancel changes nothing.
    ''' </summary>
    Private Sub Edit_TEXT(ByVal text As TextElement)

        If _svg IsNot Nothing Then

            Using ed As New DialogTextEditor(text)

                ' The dialog receives the document's colour list so the choices match the document
                ' palette.
                ed.Colors = _svg.Colors

                If ed.ShowDialog = DialogResult.OK Then

                    ''Close the TRACKBAR 
                    ClearSelectElements(False)

                    ' Both ed.getElement calls happen inside the Using block, before the dialog is
                    ' disposed.
                    EditElement(ed.getElement)

                    SelectElement(ed.getElement)

                End If

            End Using

        End If

    End Sub

    ''' <summary>
    ''' Same flow as Edit_TEXT but with the macro dialog; the result is copied into ret so it can
    ''' still be used after the Using block has disposed the dialog.
    ''' </summary>
    Private Sub Edit_MACRO(ByVal text As TextElement)

        If _svg IsNot Nothing Then

            'Create a new instance of TEXTElement (Our object IMAGE)
            Dim ret As SvgElement = Nothing

            Using ed As New DialogMacroEditor(text)

                If ed.ShowDialog = DialogResult.OK Then

                    ret = ed.getElement

                End If

            End Using

            ' A cancelled dialog leaves ret as Nothing, so the selection and the document stay as
            ' they were.
            If (ret Is Nothing) Then Exit Sub


            ''Close the TRACKBAR 
            ClearSelectElements(False)

            EditElement(ret)

            SelectElement(ret)

        End If

    End Sub

    ''' <summary>
    ''' Takes no dialog: it commits the barcode element it is given, replacing the element with the
    ''' same ID, and then reselects it.
    ''' </summary>
    Private Sub Edit_BARCODE(ByVal barcode As TextElement)

        If _svg IsNot Nothing Then

            ''Close the TRACKBAR 
            ClearSelectElements(False)

            EditElement(barcode)

            SelectElement(barcode)

        End If

    End Sub


#End Region


#Region "OPERATIONS: PERSONALIZATION"

    ''' <summary>
    ''' Maps the Personalization flags onto the visibility of colour menu items and toolbar buttons,
    ''' and sets the advanced button's icon.
    ''' </summary>
    Private Sub ManagePersonalizations()

        RGBColorsToolStripMenuItem.Visible = Personalization.UserColorRGB
        GrayscaleToolStripMenuItem.Visible = Personalization.UseColorGrayscale
        BlackWhiteToolStripMenuItem.Visible = Personalization.UseColorBlackWhite
        ' The saturation item follows the RGB colour flag; it has no flag of its own.
        SaturationToolStripMenuItem.Visible = Personalization.UserColorRGB

        imgAdvancedButton.Visible = Personalization.ShowAdvancedButton
        imgAdvancedButton.Image = Personalization.AdvancedButtonIcon


        ' The generic barcode button and the CODE128 button share one flag, while EAN13 has its
        ' own.
        btnBarcode.Visible = Personalization.UseAdvancedBarcodes
        btnBarcode128.Visible = Personalization.UseAdvancedBarcodes
        btnBarcodeEAN13.Visible = Personalization.UseAdvanced_EAN13


        btnQRCode.Visible = Personalization.Use_QRCode

    End Sub

#End Region


#Region "OPERATIONS: RESIZE / MOVE"


    ''' <summary>
    ''' Always returns False, whatever element it is given.
    ''' </summary>
    Private Function isBackgroundElement(ByVal element As SvgElement) As Boolean

        Return False

    End Function

    ''' <summary>
    ''' Mouse cursor: change the cursor according to different operations.
    ''' </summary>
    ''' <param name="mouse"></param>
    ''' <param name="rectangle"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CheckMoveResize(ByVal mouse As Point, ByVal rectangle As Rectangle) As eActionType

        ' Returns the action for the mouse position and, as a side effect, sets _resizeMode, which
        ' the resize handlers read later.
        Dim ret As eActionType = eActionType.None

        ' Reset first so a mode from an earlier call does not survive when the mouse is over
        ' nothing.
        _resizeMode = eResizeMode.None

        If _selectedElements.Count > 0 Then

            For Each element In _selectedElements

                If element Is Nothing Then Continue For

                ' Element bounds are in document units; multiplying by ZoomFactor brings them
                ' to the mouse's screen pixels, e.g. X 10 at zoom 1.5 becomes 15.
                Dim el As Rectangle = New Rectangle(Convert.ToInt32(element.getRectangle.X * ZoomFactor), Convert.ToInt32(element.getRectangle.Y * ZoomFactor),
                                                      Convert.ToInt32(element.getRectangle.Width * ZoomFactor), Convert.ToInt32(element.getRectangle.Height * ZoomFactor))

                ' The hit box is the zoomed bounds grown by 2 px on each side. Example: bounds X
                ' 100, Y 50, W 80, H 40; (101,51) gives Up_Left, (140,90) gives Down, (179,70)
                ' gives Right, and (140,70) gives Move.
                If (mouse.Y >= (el.Y - 2)) AndAlso (mouse.Y <= (el.Bottom + 2)) AndAlso (mouse.X >= (el.X - 2)) AndAlso (mouse.X <= (el.Right + 2)) Then

                    ' The top band is tested before the bottom band, so on an element at most 4 px
                    ' tall the top band wins. Corners are resolved inside the top and bottom
                    ' bands.
                    If mouse.Y >= (el.Y - 2) AndAlso mouse.Y <= (el.Y + 2) Then 'UP

                        ret = eActionType.Resize

                        If mouse.X >= (el.X - 2) AndAlso mouse.X <= (el.X + 2) Then  'UP-LEFT

                            _resizeMode = eResizeMode.Up_Left

                        ElseIf mouse.X >= (el.Right - 2) AndAlso mouse.X <= (el.Right + 2) Then  'UP-RIGHT

                            _resizeMode = eResizeMode.Up_Right

                        Else

                            _resizeMode = eResizeMode.Up

                        End If


                    ElseIf mouse.Y >= (el.Bottom - 2) AndAlso mouse.Y <= (el.Bottom + 2) Then  'DOWN

                        ret = eActionType.Resize

                        If mouse.X >= (el.Right - 2) AndAlso mouse.X <= (el.Right + 2) Then ' DOWN-RIGHT

                            _resizeMode = eResizeMode.Down_Right

                        ElseIf mouse.X >= (el.X - 2) AndAlso mouse.X <= (el.X + 2) Then  ' DOWN-LEFT

                            _resizeMode = eResizeMode.Down_Left

                        Else

                            _resizeMode = eResizeMode.Down

                        End If

                    ElseIf mouse.X >= (el.X - 2) AndAlso mouse.X <= (el.X + 2) Then  ' LEFT

                        ret = eActionType.Resize

                        _resizeMode = eResizeMode.Left

                    ElseIf mouse.X >= (el.Right - 2) AndAlso mouse.X <= (el.Right + 2) Then  ' RIGHT

                        ret = eActionType.Resize

                        _resizeMode = eResizeMode.Right

                    Else

                        ' Rectangle.Contains excludes the right and bottom edges, but those edges
                        ' are already caught by the bands above.
                        If el.Contains(mouse) Then

                            ret = eActionType.Move

                        End If

                    End If

                Else

                End If

                ' Narrows edge hits on text elements by their kind. Interior Move hits are not
                ' affected.
                If ret = eActionType.Resize Then

                    If TypeOf element Is TextElement Then

                        Dim text As TextElement = CType(element, TextElement)

                        ' The macro is looked up here but used only for plain text (Barcode None).
                        Dim macro As Macros.Macro = Macros.MacroManager.SearchMacro(text.Macro)

                        Select Case text.Barcode

                            ' A linear barcode keeps only the mode along its bar height: Up/Down
                            ' at 0 or 180 degrees, Left/Right at 90 or 270. Any other mode becomes
                            ' None while ret stays Resize.
                            Case eBarcodeType.CODE39, eBarcodeType.CODE128, eBarcodeType.EAN13, eBarcodeType.EAN8

                                Select Case text.Rotation
                                    Case eRotation.Rotate_0, eRotation.Rotate_180
                                        If _resizeMode <> eResizeMode.Up AndAlso _resizeMode <> eResizeMode.Down Then _resizeMode = eResizeMode.None
                                    Case eRotation.Rotate_90, eRotation.Rotate_270
                                        If _resizeMode <> eResizeMode.Left AndAlso _resizeMode <> eResizeMode.Right Then _resizeMode = eResizeMode.None
                                End Select

                            ' An edge hit on a QR code reports no action, so the loop goes on to
                            ' the next selected element; an interior hit still gives Move.
                            Case eBarcodeType.QRCODE

                                ret = eActionType.None
                                _resizeMode = eResizeMode.None

                            ' Plain text tied to a fixed-length macro cannot be resized from its
                            ' edges.
                            Case eBarcodeType.None

                                If Not macro Is Nothing AndAlso macro.isFixed Then

                                    ret = eActionType.None
                                    _resizeMode = eResizeMode.None

                                End If

                        End Select

                    End If

                End If

                ' A line is resized only from 4×4 px squares centred on its endpoints. Example:
                ' endpoint (10,10) at zoom 2 gives a square at (18,18) that covers screen pixels
                ' 18–21.
                If TypeOf element Is LineElement Then

                    Dim line As LineElement = CType(element, LineElement)

                    Dim check1 As New Rectangle(Convert.ToInt32(line.X * ZoomFactor - 2), Convert.ToInt32(line.Y * ZoomFactor - 2), 4, 4)
                    Dim check2 As New Rectangle(Convert.ToInt32(line.X2 * ZoomFactor - 2), Convert.ToInt32(line.Y2 * ZoomFactor - 2), 4, 4)

                    If check1.Contains(mouse) Then

                        ret = eActionType.Resize

                        _resizeMode = eResizeMode.Line_Point_1

                    ElseIf check2.Contains(mouse) Then

                        ret = eActionType.Resize

                        _resizeMode = eResizeMode.Line_Point_2

                    Else

                        ' An edge hit of the line's bounding box that is not on an endpoint is
                        ' turned into a move.
                        If ret = eActionType.Resize Then
                            ret = eActionType.Move
                            _resizeMode = eResizeMode.None
                        End If

                    End If

                End If

                ' Stops at the first selected element that gives an action or a mode, so the order
                ' of _selectedElements decides which element wins when their handles overlap.
                If ret <> eActionType.None OrElse _resizeMode <> eResizeMode.None Then Exit For

            Next


        End If

        Return ret

    End Function

    ''' <summary>
    ''' Resize an element from LEFT SIDE to LEFT SIDE + 1.
    ''' </summary>
    ''' <param name="element"></param>
    ''' <remarks></remarks>
    Private Sub ResizeLEFT(ByRef element As SvgElement, ByVal mouse As Point)

        ' Screen pixels become document units, e.g. X 150 at zoom 1.5 becomes 100; Convert.ToInt32
        ' rounds halves to even.
        mouse = New Point(Convert.ToInt32(mouse.X / ZoomFactor), Convert.ToInt32(mouse.Y / ZoomFactor))


        If element IsNot Nothing Then


            ' The ellipse is resized only when the mouse X differs from the element's X.
            If TypeOf element Is EllipseElement Then

                Dim e As EllipseElement = CType(element, EllipseElement)

                Dim departure As Integer = mouse.X - e.X

                If departure <> 0 Then

                    ' The opposite edge stays; the moved edge follows the mouse.
                    Dim opposite As Integer = e.CenterX + e.RadiusX
                    ' The right edge stays fixed. Example: centre 100 and radius 30 give an
                    ' opposite edge at 130; a mouse at 60 gives radius (130−60)\2 = 35 and centre
                    ' 95, so the ellipse spans 60 to 130. The \ operator truncates.
                    e.RadiusX = (opposite - mouse.X) \ 2
                    e.CenterX = opposite - e.RadiusX

                End If

            ElseIf TypeOf element Is TextElement Then

                Dim text As TextElement = CType(element, TextElement)

                Dim rect As Rectangle = element.getRectangle

                ' Only rotations 90 and 270 change the rectangle. At other rotations it is passed
                ' to Resize unchanged; CheckMoveResize does not give Left for them anyway.
                If text.isBarcode Then

                    Select Case text.Rotation

                        Case eRotation.Rotate_90

                            rect.Width += (rect.X - mouse.X)

                            rect.X = mouse.X + rect.Width

                        Case eRotation.Rotate_270

                            rect.Width += (rect.X - mouse.X)
                            rect.Y += rect.Height

                            rect.X -= (rect.X - mouse.X)

                    End Select

                Else

                    ' The right edge stays where it is and the left edge follows the mouse.
                    ' Example: X 50 and W 100 with the mouse at 40 give W 110 and X 40.
                    rect.Width += (rect.X - mouse.X)

                    rect.X = mouse.X

                End If

                ' Each element type turns the rectangle back into its own geometry through Resize.
                element.Resize(rect)

            Else

                Dim rect As Rectangle = element.getRectangle

                rect.Width += (rect.X - mouse.X)

                rect.X = mouse.X

                element.Resize(rect)

            End If

            ' Each call records its own history entry.
            AddToHistory()

        End If

    End Sub

    ''' <summary>
    ''' Resize an element from RIGHT SIDE to RIGHT SIDE + 1.
    ''' </summary>
    ''' <param name="element"></param>
    ''' <remarks></remarks>
    Private Sub ResizeRIGHT(ByRef element As SvgElement, ByVal mouse As Point)

        ' Screen pixels become document units, in the same way as in ResizeLEFT.
        mouse = New Point(Convert.ToInt32(mouse.X / ZoomFactor), Convert.ToInt32(mouse.Y / ZoomFactor))


        If element IsNot Nothing Then


            If TypeOf element Is EllipseElement Then

                Dim e As EllipseElement = CType(element, EllipseElement)

                Dim departure As Integer = mouse.X - e.X

                If (departure + e.CenterX) >= e.X Then

                    Dim old As Integer = e.RadiusX

                    e.RadiusX = departure / 2

                    ' The centre moves by the change in radius, so the left edge CenterX − RadiusX
                    ' stays put: radius 30→40 moves the centre from 100 to 110 and the left edge
                    ' stays at 70.
                    e.CenterX += (e.RadiusX - old)

                End If

            ElseIf TypeOf element Is TextElement Then

                Dim text As TextElement = CType(element, TextElement)

                Dim rect As Rectangle = element.getRectangle

                ' Only rotations 90 and 270 change the rectangle; others reach Resize unchanged.
                If text.isBarcode Then

                    Select Case text.Rotation

                        Case eRotation.Rotate_90

                            rect.Width = mouse.X - rect.X

                            rect.X = mouse.X

                        Case eRotation.Rotate_270

                            rect.Width = mouse.X - rect.X
                            rect.Y += rect.Height

                    End Select

                Else

                    ' The left edge stays and the width follows the mouse. Example: X 50 with the
                    ' mouse at 180 gives W 130.
                    rect.Width = mouse.X - rect.X

                End If

                element.Resize(rect)

            Else

                Dim rect As Rectangle = element.getRectangle

                rect.Width = mouse.X - rect.X

                element.Resize(rect)

            End If

            ' Each call records its own history entry.
            AddToHistory()

        End If

    End Sub


    ''' <summary>
    ''' Resize an element from top side to TOP + 1.
    ''' </summary>
    ''' <param name="element"></param>
    ''' <remarks></remarks>
    Private Sub ResizeUP(ByRef element As SvgElement, ByVal mouse As Point)

        ' Screen pixels become document units before any geometry is touched.
        mouse = New Point(Convert.ToInt32(mouse.X / ZoomFactor), Convert.ToInt32(mouse.Y / ZoomFactor))

        If element IsNot Nothing Then


            If TypeOf element Is EllipseElement Then

                Dim e As EllipseElement = CType(element, EllipseElement)

                Dim departure As Integer = mouse.Y - e.Y

                If departure <> 0 Then

                    ' The opposite edge stays; the moved edge follows the mouse.
                    Dim opposite As Integer = e.CenterY + e.RadiusY
                    ' The bottom edge stays fixed. Example: CenterY 80 and RadiusY 20 give a
                    ' bottom edge at 100; a mouse at 40 gives radius (100−40)\2 = 30 and centre
                    ' 70, so the ellipse spans 40 to 100.
                    e.RadiusY = (opposite - mouse.Y) \ 2
                    e.CenterY = opposite - e.RadiusY

                End If

            ElseIf TypeOf element Is TextElement Then

                Dim text As TextElement = CType(element, TextElement)

                Dim rect As Rectangle = element.getRectangle

                ' Only rotations 0 and 180 change the rectangle, matching the Up/Down modes that
                ' CheckMoveResize keeps for them.
                If text.isBarcode Then

                    Select Case text.Rotation

                        Case eRotation.Rotate_0

                            rect.Height += rect.Y - mouse.Y

                            rect.Y = mouse.Y

                        Case eRotation.Rotate_180

                            rect.X += rect.Width
                            rect.Height += rect.Y - mouse.Y

                            rect.Y = mouse.Y + rect.Height

                    End Select

                Else

                    ' The bottom edge stays and the top follows the mouse. Example: Y 40 and H 60
                    ' with the mouse at 30 give H 70 and Y 30.
                    rect.Height += (rect.Y - mouse.Y)
                    rect.Y = mouse.Y

                End If

                element.Resize(rect)


            Else

                Dim rect As Rectangle = element.getRectangle

                rect.Height += (rect.Y - mouse.Y)
                rect.Y = mouse.Y

                element.Resize(rect)


            End If

            ' Each call records its own history entry.
            AddToHistory()

        End If


    End Sub


    ''' <summary>
    ''' Resize an element from bottom side to Bottom + 1.
    ''' </summary>
    ''' <param name="element"></param>
    ''' <remarks></remarks>
    Private Sub ResizeDOWN(ByRef element As SvgElement, ByVal mouse As Point)

        ' Screen pixels become document units before any geometry is touched.
        mouse = New Point(Convert.ToInt32(mouse.X / ZoomFactor), Convert.ToInt32(mouse.Y / ZoomFactor))


        If element IsNot Nothing Then


            If TypeOf element Is EllipseElement Then

                Dim e As EllipseElement = CType(element, EllipseElement)

                Dim departure As Integer = mouse.Y - e.Y

                If (departure + e.CenterY) >= 0 Then

                    Dim old As Integer = e.RadiusY

                    e.RadiusY = departure / 2

                    ' The centre moves by the change in radius, so the top edge CenterY − RadiusY
                    ' stays put: radius 20→25 moves the centre from 60 to 65 and the top edge
                    ' stays at 40.
                    e.CenterY += (e.RadiusY - old)

                End If

            ElseIf TypeOf element Is TextElement Then

                Dim text As TextElement = CType(element, TextElement)

                Dim rect As Rectangle = element.getRectangle

                If text.isBarcode Then

                    Select Case text.Rotation

                        Case eRotation.Rotate_0

                            rect.Height = (mouse.Y - rect.Y)

                        Case eRotation.Rotate_180

                            rect.X += rect.Width
                            rect.Height = (mouse.Y - rect.Y)
                            rect.Y += rect.Height

                    End Select
                Else

                    ' The top edge stays and the height follows the mouse. Example: Y 40 with the
                    ' mouse at 130 gives H 90.
                    rect.Height = mouse.Y - rect.Y

                End If

                element.Resize(rect)

            Else

                Dim rect As Rectangle = element.getRectangle

                rect.Height = mouse.Y - rect.Y

                element.Resize(rect)

            End If


            ' Each call records its own history entry.
            AddToHistory()

        End If


    End Sub


    ''' <summary>
    ''' Acts only while _actionType is Resize; the endpoint is chosen by the _resizeMode set in
    ''' CheckMoveResize, and any other mode leaves the line as it is. This method adds no history
    ''' entry itself.
    ''' </summary>
    Private Sub ResizeLINE(ByRef element As LineElement, ByVal mouse As Point)

        If (_actionType = eActionType.Resize) Then

            Select Case _resizeMode

                Case eResizeMode.Line_Point_1

                    ' The endpoint jumps to the mouse in document units, e.g. mouse (300,120) at
                    ' zoom 2 gives (150,60).
                    element.X = Convert.ToInt32(mouse.X / ZoomFactor)
                    element.Y = Convert.ToInt32(mouse.Y / ZoomFactor)

                Case eResizeMode.Line_Point_2

                    element.X2 = Convert.ToInt32(mouse.X / ZoomFactor)
                    element.Y2 = Convert.ToInt32(mouse.Y / ZoomFactor)

            End Select

        End If

    End Sub


    ''' <summary>
    ''' Stores the points so that X ≤ X2, swapping the Y values with them so the same segment is
    ''' kept. Example: (50,10)-(20,40) is stored as (20,40)-(50,10).
    ''' </summary>
    Private Function CreateNew_LINE(ByVal x1 As Integer, ByVal y1 As Integer, ByVal x2 As Integer, ByVal y2 As Integer) As LineElement

        ' The ID is a type prefix followed by getNameCounter, the same scheme the other factories
        ' use.
        Dim ret As New LineElement("line" & getNameCounter)

        If x1 <= x2 Then

            ret.X = x1
            ret.Y = y1

            ret.X2 = x2
            ret.Y2 = y2

        Else

            ret.X = x2
            ret.X2 = x1

            ret.Y = y2
            ret.Y2 = y1

        End If

        ret.Stroke = Color.Black
        ret.StrokeWidth = 2

        Return ret

    End Function

    ''' <summary>
    ''' Copies the box and colours as given and sets a stroke width of 2.
    ''' </summary>
    Private Function CreateNEW_RECTANGLE(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, _
                                           ByVal fill As Color, ByVal stroke As Color) As RectangleElement


        Dim ret As New RectangleElement("rect" & getNameCounter)

        ret.X = x
        ret.Y = y

        ret.Width = width
        ret.Height = height

        ret.Fill = fill
        ret.Stroke = stroke

        ret.StrokeWidth = 2

        Return ret

    End Function

    ''' <summary>
    ''' Turns a bounding box into a centre and radii. Example: x 10 and width 50 give CenterX 35 and
    ''' RadiusX 25.
    ''' </summary>
    Private Function CreateNEW_ELLIPSE(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, _
                                     ByVal fill As Color, ByVal stroke As Color) As EllipseElement

        Dim ret As New EllipseElement("ellipse" & getNameCounter)

        ret.CenterX = (x + (width / 2))
        ret.CenterY = (y + (height / 2))

        ret.RadiusX = width / 2
        ret.RadiusY = height / 2

        ret.Fill = fill
        ret.Stroke = stroke

        ret.StrokeWidth = 2

        Return ret

    End Function

    ''' <summary>
    ''' An image is drawn with no fill or stroke; the macro name is stored, or an empty string when
    ''' there is none.
    ''' </summary>
    Private Function CreateNEW_IMAGE(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, _
                                   ByVal url As String, ByVal macro As Macros.Macro) As ImageElement

        Dim ret As New ImageElement("img" & getNameCounter)

        ret.X = x
        ret.Y = y

        ret.Fill = Color.Transparent
        ret.Stroke = Color.Transparent
        ret.StrokeWidth = 0

        ret.Width = width
        ret.Height = height

        ret.Macro = If(macro IsNot Nothing, macro.Name, "")

        ' With ImageBASE64 set, the source goes through DialogImage.getImage; otherwise the
        ' trimmed string is stored, so url must not be Nothing.
        If Personalization.ImageBASE64 Then

            ret.URL = DialogImage.getImage(url)

        Else

            ret.URL = url.Trim

        End If

        Return ret

    End Function

    ''' <summary>
    ''' Create a new text BARCODE element
    ''' </summary>
    ''' <param name="x"></param>
    ''' <param name="y"></param>
    ''' <param name="width"></param>
    ''' <param name="height"></param>
    ''' <param name="value"></param>
    ''' <param name="macro"></param>
    ''' <param name="encode"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CreateNEW_BARCODE(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal value As String,
                                               ByVal macro As Macros.Macro, ByVal encode As eBarcodeType) As TextElement

        ' The barcode sits on a white fill with black bars. Its font size is set to the element
        ' height, so the height sets the bar size.
        Dim ret As New TextElement("barcode" & getNameCounter)

        ret.X = x
        ret.Y = y

        ret.Width = width
        ret.Height = height

        ret.Fill = Color.White
        ret.Stroke = Color.Transparent
        ret.StrokeWidth = 0

        ret.ForeColor = Color.Black
        ret.FontSize = height
        ret.Barcode = encode

        ' With a macro, the stored value is the macro's default and the value argument is ignored;
        ' MacroFont is 1 with a macro and 0 without.
        If macro Is Nothing Then

            ret.Macro = String.Empty

            ret.Value = value
            ret.MacroFont = 0

        Else

            ret.Macro = macro.Name
            ret.Value = macro.DefaultValue
            ret.MacroFont = 1

        End If

        Return ret

    End Function

    ''' <summary>
    ''' Create a new text element
    ''' </summary>
    ''' <param name="x"></param>
    ''' <param name="y"></param>
    ''' <param name="width"></param>
    ''' <param name="height"></param>
    ''' <param name="value"></param>
    ''' <param name="macro"></param>
    ''' <param name="forecolor"></param>
    ''' <param name="fontfamily"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function CreateNEW_TEXT(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal value As String,
                                     ByVal macro As Macros.Macro, ByVal forecolor As Color, ByVal stroke As Color, ByVal fontfamily As String) As TextElement

        ' Text has a transparent fill and zero stroke width; the colours and font family come from
        ' the caller.
        Dim ret As New TextElement("txt" & getNameCounter)

        ret.X = x
        ret.Y = y

        ret.Width = width
        ret.Height = height

        ret.Fill = Color.Transparent
        ret.Stroke = stroke
        ret.StrokeWidth = 0


        ret.ForeColor = forecolor
        ret.FontFamily = fontfamily
        ' The font size is kept at least 1, so a zero or negative height gives size 1.
        ret.FontSize = If(height > 0, height, 1)
        ret.Barcode = eBarcodeType.None

        ' A macro supplies the text, font code and horizontal alignment; without one, the value is
        ' used as given and aligned left.
        If macro Is Nothing Then

            ret.Macro = String.Empty
            ret.Value = value
            ret.MacroFont = 0
            ret.TextAlign = TextElement.eTextAlign.Left

        Else

            ret.Macro = macro.Name
            ret.Value = macro.DefaultValue
            ret.MacroFont = macro.FontCode
            ret.TextAlign = macro.H_Align

        End If

        Return ret

    End Function

    ''' <summary>
    ''' Like a barcode but typed QRCODE, with maxLen stored as the element's maximum length; no font
    ''' size is set.
    ''' </summary>
    Private Function CreateNEW_QRCODE(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal value As String,
                                                 ByVal macro As Macros.Macro, ByVal maxLen As Integer) As TextElement

        Dim ret As New TextElement("qrcode" & getNameCounter)

        ret.X = x
        ret.Y = y

        ret.Width = width
        ret.Height = height

        ret.Fill = Color.White
        ret.Stroke = Color.Transparent
        ret.StrokeWidth = 0

        ret.ForeColor = Color.Black
        ret.MaxLenght = maxLen
        ret.Barcode = eBarcodeType.QRCODE

        If macro Is Nothing Then

            ret.Macro = String.Empty

            ret.Value = value
            ret.MacroFont = 0

        Else

            ret.Macro = macro.Name
            ret.Value = macro.DefaultValue
            ret.MacroFont = 1

        End If


        Return ret

    End Function


    ''' <summary>
    ''' Builds columns × rows cell rectangles, column by column. The cell size uses integer
    ''' division, e.g. width 300 with 4 columns gives 75, so the cells start at x, x+75, x+150 and
    ''' x+225. Both counts must be positive.
    ''' </summary>
    Private Function CreateNEW_TABLE(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, _
                                       ByVal columns As Integer, ByVal rows As Integer) As SvgElement()

        Dim ret As New List(Of SvgElement)

        Dim cell_width As Integer = width \ columns
        Dim cell_height As Integer = height \ rows

        Dim counter As Integer = 1

        For c As Integer = 0 To columns - 1

            For r As Integer = 0 To rows - 1

                ' Each cell is drawn 2 units larger than its step, so neighbouring cells overlap
                ' by 2.
                Dim e As RectangleElement = CreateNEW_RECTANGLE(x + Fix(c * cell_width), y + Fix(r * cell_height), _
                                                                cell_width + 2, cell_height + 2, Color.White, Color.Black)

                ' Appends "cell_" and a running number from 1 to columns × rows to the generated
                ' rectangle ID.
                e.ID &= "cell_" & counter

                ret.Add(e)

                counter += 1

            Next

        Next

        Return ret.ToArray

    End Function

    ''' <summary>
    ''' The drawing string is stored as given, together with the box and colours.
    ''' </summary>
    Private Function CreateNEW_SHAPE(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, _
                                       ByVal fill As Color, ByVal stroke As Color, ByVal drawing As String) As ShapeElement

        Dim ret As New ShapeElement("shape" & getNameCounter)

        ret.X = x
        ret.Y = y

        ret.Width = width
        ret.Height = height

        ret.Drawing = drawing
        ret.Fill = fill
        ret.Stroke = stroke

        ret.StrokeWidth = 2

        Return ret

    End Function


    ''' <summary>
    ''' Inserts an element for the macro at (x, y) and selects it. Nothing happens without a
    ''' document, without a macro, or once the document already holds Personalization.MacroMAX
    ''' macros.
    ''' </summary>
    Private Sub Insert_MACRO(ByVal macro As Macros.Macro, Optional ByVal x As Integer = 2, Optional ByVal y As Integer = 2)

        If _svg IsNot Nothing AndAlso macro IsNot Nothing Then


            If _svg.CountMacros() < Personalization.MacroMAX Then


                Dim element As SvgElement = Nothing

                Dim _font As CustomFont = getMacroFont(macro)

                Dim _width As Integer = 0

                ' A fixed macro is as wide as its maximum length, e.g. font width 12 × 10
                ' characters = 120; otherwise the width follows the default value's length.
                If macro.isFixed Then

                    _width = _font.Width * macro.MaxLenght

                Else

                    _width = macro.DefaultValue.Length * _font.Width

                End If

                ' The element type is chosen by testing, in this order, for a barcode macro,
                ' "QRCODE" in the name, "IMAGE" in the name, and otherwise plain text.
                If isBarcodeMacro(macro) Then

                    ' EAN13 is the default. Lower-case name matches switch it to CODE128 for
                    ' "ean128", EAN8 for "ean8" and CODE39 for "code39", tested in that order.
                    ' Barcodes always start at 195×70.
                    Dim encode As eBarcodeType = eBarcodeType.EAN13

                    If macro.Name.ToLower.Contains("ean128") Then

                        encode = eBarcodeType.CODE128

                    ElseIf macro.Name.ToLower.Contains("ean8") Then

                        encode = eBarcodeType.EAN8

                    ElseIf macro.Name.ToLower.Contains("code39") Then

                        encode = eBarcodeType.CODE39

                    End If

                    element = CreateNEW_BARCODE(x, y, 195, 70, macro.DefaultValue, macro, encode)

                ElseIf macro.Name.ToUpper.Contains("QRCODE") Then

                    ' The default value is padded to 100 characters; the QR bitmap is generated
                    ' from this padded value to get the square's side, and the padded value and
                    ' the length 100 are stored in the element.
                    Dim value As String = macro.DefaultValue.PadRight(100, " "c)

                    Using qrcode As Bitmap = QRCodeUtils.Generate(value, Personalization.PixelSize_QRCode)

                        _width = qrcode.Width

                    End Using

                    element = CreateNEW_QRCODE(x, y, _width, _width, value, macro, 100)

                ElseIf macro.Name.ToUpper.Contains("IMAGE") Then

                    ' An image macro starts from the built-in default picture encoded as PNG
                    ' base64, at 100×100, with the macro looked up again by its name.
                    Dim base64 As String = Base64Encoder.ConvertImageToBASE64(My.Resources.default_image, "png")

                    element = CreateNEW_IMAGE(x, y, 100, 100, base64, Macros.MacroManager.SearchMacro(macro.Name))

                Else

                    element = CreateNEW_TEXT(x, y, _width, _font.Height, macro.DefaultValue, macro, Color.Black, Color.Black, _font.Family)

                End If

                ' The new element is added, the old selection is cleared and the new element alone
                ' is selected.
                If element IsNot Nothing Then

                    AddNewElement(element, True)

                    ClearSelectElements(True)

                    SelectElement(element)

                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Returns the first font in Personalization.Fonts whose Code matches the macro's FontCode;
    ''' when none matches, a new CustomFont with that code and the Arial family is returned.
    ''' </summary>
    Private Function getMacroFont(ByVal macro As Macros.Macro) As CustomFont

        Dim ret As New CustomFont(macro.FontCode)

        ret.Family = "Arial"

        For Each f In Personalization.Fonts

            If f.Code = macro.FontCode Then

                ret = f

                Exit For

            End If

        Next

        Return ret

    End Function


#End Region


End Class
