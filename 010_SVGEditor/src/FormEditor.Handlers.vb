Imports System.ComponentModel
Imports System.IO

''' <summary>
''' The editor's handlers: menus, tool buttons, the canvas (drawing, selecting, moving and resizing
''' with the mouse), the element and macro lists, the title bar, the timers and the undo history.
''' </summary>
Partial Public Class FormEditor

    ''' <summary> The elements that Copy took, as markup, for Paste. </summary>
    Private _clipboard As New List(Of String)

#Region "History"

    Private Sub History_Init()
        history = New UndoRedoClass(Of String)
        If _svg IsNot Nothing Then history.AddItem(_svg.getCodeSVG)
        RefreshHistoryMenu()
    End Sub

    Private Sub AddToHistory()
        If _svg Is Nothing Then Return
        If history Is Nothing Then history = New UndoRedoClass(Of String)
        history.AddItem(_svg.getCodeSVG)
        RefreshHistoryMenu()
    End Sub

    Private Sub History_Dispose()
        If history IsNot Nothing Then history.Clear()
        history = Nothing
        RemoveHandler Keyboard.KeyDown, AddressOf Keyboard_KeyDown
        RemoveHandler Keyboard.KeyUp, AddressOf Keyboard_KeyUp
    End Sub

    Private Sub RefreshHistoryMenu()
        UndoToolStripMenuItem.Enabled = history IsNot Nothing AndAlso history.CanUndo
        RedoToolStripMenuItem.Enabled = history IsNot Nothing AndAlso history.CanRedo
    End Sub

    ''' <summary> Shows a state of the history without starting a new history. </summary>
    Private Sub RestoreState(code As String)
        _loading = True
        _svg = SVGDocument.LoadFromString(code)
        UcElements1.LoadSVG(_svg)
        _loading = False
        Dim ids As String() = getSelectedIDs()
        ClearSelectElements(False)
        For Each id As String In ids
            Dim element As SvgElement = _svg.FindByID(id)
            If element IsNot Nothing Then SelectElement(element)
        Next
        RefreshSVG()
        RefreshHistoryMenu()
    End Sub

    Private Sub UndoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles UndoToolStripMenuItem.Click
        If history IsNot Nothing AndAlso history.CanUndo Then RestoreState(history.Undo())
    End Sub

    Private Sub RedoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RedoToolStripMenuItem.Click
        If history IsNot Nothing AndAlso history.CanRedo Then RestoreState(history.Redo())
    End Sub

#End Region

#Region "File"

    ''' <summary> False when the user cancels saving the changes. </summary>
    Private Function AskSaveChanges() As Boolean
        If _svg IsNot Nothing AndAlso _svg.getChecksum <> _lastChecksum Then
            Select Case MsgBox(MultiLanguage("SVG037", "Vuoi salvare le modifiche?"), MsgBoxStyle.Question Or MsgBoxStyle.YesNoCancel)
                Case MsgBoxResult.Yes
                    SaveToolStripMenuItem_Click(Me, Nothing)
                Case MsgBoxResult.Cancel
                    Return False
            End Select
        End If
        Return True
    End Function

    Private Sub NewToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles NewToolStripMenuItem.Click
        If Not AskSaveChanges() Then Return
        Using d As New DialogNewProject
            If d.ShowDialog(Me) = DialogResult.OK Then
                Dim s As SVGDocument = d.Project
                s.Colors = d.Colors
                _filename = String.Empty
                lblFilename.Text = String.Empty
                LoadSVG(s)
            End If
        End Using
    End Sub

    Private Sub OpenToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles OpenToolStripMenuItem.Click
        If Not AskSaveChanges() Then Return
        Using d As New OpenFileDialog With {.Filter = "SVG (*.svg)|*.svg"}
            If d.ShowDialog(Me) = DialogResult.OK Then LoadFileSVG(d.FileName)
        End Using
    End Sub

    Private Sub SaveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveToolStripMenuItem.Click
        If _svg Is Nothing Then Return
        If _filename = String.Empty Then
            SaveAsToolStripMenuItem_Click(sender, e)
            Return
        End If
        File.WriteAllText(_filename, _svg.getCodeSVG)
        _lastChecksum = _svg.getChecksum
    End Sub

    Private Sub SaveAsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaveAsToolStripMenuItem.Click
        If _svg Is Nothing Then Return
        Using d As New SaveFileDialog With {.Filter = "SVG (*.svg)|*.svg", .DefaultExt = "svg", .FileName = _filename}
            If d.ShowDialog(Me) = DialogResult.OK Then
                _filename = d.FileName
                lblFilename.Text = _filename
                SaveToolStripMenuItem_Click(sender, e)
            End If
        End Using
    End Sub

    Private Sub ExitToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ExitToolStripMenuItem.Click, imgClose.Click
        Me.Close()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

#Region "Edit"

    Private Sub CopyToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles CopyToolStripMenuItem.Click
        _clipboard = _selectedElements.Select(Function(el) el.getCodeSVG()).ToList()
    End Sub

    Private Sub PasteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles PasteToolStripMenuItem.Click
        If _svg Is Nothing OrElse _clipboard.Count = 0 Then Return
        Dim pasted As New List(Of SvgElement)
        Dim counter As Integer = getNameCounter()
        For Each code As String In _clipboard
            Dim element As SvgElement = _svg.LoadElementFromString(code)
            If element Is Nothing Then Continue For
            counter += 1
            element.ID = New String(element.ID.TakeWhile(Function(c) Not Char.IsDigit(c)).ToArray()) & counter
            pasted.Add(element)
        Next
        MoveElements(pasted, eMoveDirection.Right, 10)
        MoveElements(pasted, eMoveDirection.Down, 10)
        For Each element As SvgElement In pasted
            AddNewElement(element, False)
        Next
        AddToHistory()
        ClearSelectElements()
        SelectElement(pasted.ToArray())
        RefreshSVG()
    End Sub

    Private Sub RemoveToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RemoveToolStripMenuItem.Click
        If _svg Is Nothing OrElse _selectedElements.Count = 0 Then Return
        For Each element As SvgElement In _selectedElements.ToArray()
            _svg.SubElements.Remove(element)
            _loading = True
            UcElements1.RemoveElement(element.ID)
            _loading = False
        Next
        ClearSelectElements()
        RefreshSVG()
        AddToHistory()
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SelectAllToolStripMenuItem.Click
        If _svg Is Nothing Then Return
        ClearSelectElements(False)
        SelectElement(_svg.SubElements.ToArray())
    End Sub

    Private Sub ResizeToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ResizeToolStripMenuItem.Click
        If _svg Is Nothing Then Return
        Using d As New DialogResize(_svg.Size)
            If d.ShowDialog(Me) = DialogResult.OK Then
                ResizeProportional(d.getSize)
                RefreshSVG()
            End If
        End Using
    End Sub

    Private Sub SetColors(colors As Common.eColorType)
        If _svg Is Nothing OrElse _svg.Colors = colors Then Return
        _svg.Colors = colors
        RefreshSVG()
        AddToHistory()
    End Sub

    Private Sub RGBColorsToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RGBColorsToolStripMenuItem.Click
        SetColors(Common.eColorType.RGB)
    End Sub

    Private Sub GrayscaleToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles GrayscaleToolStripMenuItem.Click
        SetColors(Common.eColorType.Grayscale)
    End Sub

    Private Sub BlackWhiteToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BlackWhiteToolStripMenuItem.Click
        SetColors(Common.eColorType.Black_White)
    End Sub

    ''' <summary>
    ''' Asks for hue, saturation and luminance factors ("1;1;1" leaves the colours as they are) and
    ''' applies them to the selected elements, or to all of them when none is selected.
    ''' </summary>
    Private Sub SaturationToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SaturationToolStripMenuItem.Click
        If _svg Is Nothing Then Return
        Dim answer As String = InputBox(MultiLanguage("SVG053", "Hue;Saturation;Luminance"), SaturationToolStripMenuItem.Text, "1;1;1")
        Dim parts As String() = answer.Split(";"c)
        Dim factors(2) As Decimal
        If parts.Length <> 3 Then Return
        For i As Integer = 0 To 2
            If Not Decimal.TryParse(parts(i).Trim().Replace(",", "."), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, factors(i)) Then Return
        Next
        Dim targets As IEnumerable(Of SvgElement) = If(_selectedElements.Count > 0, _selectedElements, _svg.SubElements)
        For Each element As SvgElement In targets
            element.Fill = ColorUtils.AdjustHSL(element.Fill, factors(0), factors(1), factors(2))
            element.Stroke = ColorUtils.AdjustHSL(element.Stroke, factors(0), factors(1), factors(2))
            Dim text As TextElement = TryCast(element, TextElement)
            If text IsNot Nothing Then text.ForeColor = ColorUtils.AdjustHSL(text.ForeColor, factors(0), factors(1), factors(2))
        Next
        RefreshSVG()
        AddToHistory()
    End Sub

    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        If _selectedElements.Count = 0 Then
            Dim element As SvgElement = getSelectedElement(imgPreview.PointToClient(Control.MousePosition))
            If element IsNot Nothing Then SelectElement(element)
        End If
        e.Cancel = (_selectedElements.Count = 0)
    End Sub

    Private Sub Reorder(move As Action(Of SvgElement))
        If _svg Is Nothing OrElse _selectedElements.Count = 0 Then Return
        For Each element As SvgElement In _selectedElements.ToArray()
            move(element)
        Next
        RefreshSVG()
        AddToHistory()
    End Sub

    Private Sub MoveUpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveUpToolStripMenuItem.Click
        Reorder(AddressOf UcElements1.MoveUp)
    End Sub

    Private Sub MoveDownToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveDownToolStripMenuItem.Click
        Reorder(AddressOf UcElements1.MoveDown)
    End Sub

    Private Sub BringToFrontToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles BringToFrontToolStripMenuItem.Click
        Reorder(AddressOf UcElements1.MoveBringToFront)
    End Sub

    Private Sub SendToBackToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles SendToBackToolStripMenuItem.Click
        Reorder(AddressOf UcElements1.MoveSendToBack)
    End Sub

#End Region

#Region "Tools"

    Private Sub btnCursor_Click(sender As Object, e As EventArgs) Handles btnCursor.Click
        NewObjectType = eObjectType.Cursor
    End Sub

    Private Sub btnLine_Click(sender As Object, e As EventArgs) Handles btnLine.Click
        NewObjectType = eObjectType.Line
    End Sub

    Private Sub btnRectangle_Click(sender As Object, e As EventArgs) Handles btnRectangle.Click
        NewObjectType = eObjectType.Rectangle
    End Sub

    Private Sub btnEllipse_Click(sender As Object, e As EventArgs) Handles btnEllipse.Click
        NewObjectType = eObjectType.Ellipse
    End Sub

    Private Sub btnText_Click(sender As Object, e As EventArgs) Handles btnText.Click
        NewObjectType = eObjectType.Text
    End Sub

    Private Sub btnImage_Click(sender As Object, e As EventArgs) Handles btnImage.Click
        NewObjectType = eObjectType.Image
    End Sub

    Private Sub btnBarcode_Click(sender As Object, e As EventArgs) Handles btnBarcode.Click
        NewObjectType = eObjectType.Barcode
    End Sub

    Private Sub btnBarcode128_Click(sender As Object, e As EventArgs) Handles btnBarcode128.Click
        NewObjectType = eObjectType.Barcode_128
    End Sub

    Private Sub btnBarcodeEAN13_Click(sender As Object, e As EventArgs) Handles btnBarcodeEAN13.Click
        NewObjectType = eObjectType.Barcode_Advanced_EAN13
    End Sub

    Private Sub btnQRCode_Click(sender As Object, e As EventArgs) Handles btnQRCode.Click
        NewObjectType = eObjectType.QrCode
    End Sub

    Private Sub btnTable_Click(sender As Object, e As EventArgs) Handles btnTable.Click
        NewObjectType = eObjectType.Table
    End Sub

    Private Sub ddlZoom_SelectedIndexChanged(sender As Object, e As EventArgs) Handles ddlZoom.SelectedIndexChanged
        RefreshSVG()
        imgRulesHorizontal.Invalidate()
        imgRulesVertical.Invalidate()
    End Sub

    Private Sub imgShowGrid_Click(sender As Object, e As EventArgs) Handles imgShowGrid.Click, imgShowGrid.DoubleClick
        _showGrid = Not _showGrid
        imgShowGrid.Invalidate()
        imgPreview.Invalidate()
    End Sub

    Private Sub SetTextAlign(align As TextElement.eTextAlign)
        Dim text As TextElement = TryCast(pgAttributes.SelectedObject, TextElement)
        If text Is Nothing Then Return
        text.TextAlign = align
        RefreshAttributes()
        RefreshSVG()
        AddToHistory()
    End Sub

    Private Sub imgTextAlignLeft_Click(sender As Object, e As EventArgs) Handles imgTextAlignLeft.Click
        SetTextAlign(TextElement.eTextAlign.Left)
    End Sub

    Private Sub imgTextAlignCenter_Click(sender As Object, e As EventArgs) Handles imgTextAlignCenter.Click
        SetTextAlign(TextElement.eTextAlign.Center)
    End Sub

    Private Sub imgTextAlignRight_Click(sender As Object, e As EventArgs) Handles imgTextAlignRight.Click
        SetTextAlign(TextElement.eTextAlign.Right)
    End Sub

    Private Sub pgAttributes_PropertyValueChanged(s As Object, e As PropertyValueChangedEventArgs) Handles pgAttributes.PropertyValueChanged
        RefreshAttributes()
        RefreshSVG()
        AddToHistory()
    End Sub

    Private Sub imgAdvancedButton_Click(sender As Object, e As EventArgs) Handles imgAdvancedButton.Click
        RaiseEvent AdvancedButtonClick(Me)
    End Sub

#End Region

#Region "Canvas"

    Private Sub imgPreview_Paint(sender As Object, e As PaintEventArgs) Handles imgPreview.Paint
        If _svg Is Nothing OrElse _preview Is Nothing Then Return
        Dim g As Graphics = e.Graphics
        Dim zoom As Single = CSng(ZoomFactor)
        g.DrawImage(_preview, 0, 0, imgPreview.Width, imgPreview.Height)
        If _showGrid Then
            Dim stepMm As Integer = 5
            Dim stepPx As Single = CSng(Common.Convert_MillimeterPixel(stepMm)) * zoom
            If stepPx >= 2 Then
                Dim i As Integer = 1
                While i * stepPx < imgPreview.Width
                    g.DrawLine(If(i Mod 2 = 0, PEN_GRID, PED_GRID_2), i * stepPx, 0, i * stepPx, imgPreview.Height)
                    i += 1
                End While
                i = 1
                While i * stepPx < imgPreview.Height
                    g.DrawLine(If(i Mod 2 = 0, PEN_GRID, PED_GRID_2), 0, i * stepPx, imgPreview.Width, i * stepPx)
                    i += 1
                End While
            End If
        End If
        For Each element As SvgElement In _svg.SubElements
            If element.isMacroAssigned Then g.DrawRectangle(PEN_MACRO, getRectangleZoom(element))
        Next
        For Each element As SvgElement In _selectedElements
            Dim rect As Rectangle = getRectangleZoom(element)
            g.DrawRectangle(PEN_SELECTION, rect)
            Dim line As LineElement = TryCast(element, LineElement)
            Dim grips As Point() = If(line IsNot Nothing,
                {New Point(CInt(line.X * zoom), CInt(line.Y * zoom)), New Point(CInt(line.X2 * zoom), CInt(line.Y2 * zoom))},
                {rect.Location, New Point(rect.Right, rect.Y), New Point(rect.X, rect.Bottom), New Point(rect.Right, rect.Bottom)})
            For Each p As Point In grips
                g.FillRectangle(FILL_WHITE, p.X - 2, p.Y - 2, 4, 4)
                g.DrawRectangle(PEN_BLACK, p.X - 2, p.Y - 2, 4, 4)
            Next
            If _mouseDown AndAlso (_actionType = eActionType.Move OrElse _actionType = eActionType.Resize) Then DrawElementHelpAlign(g, element)
        Next
        If _actionType <> eActionType.Move AndAlso _actionType <> eActionType.Resize Then DrawSelection(g)
    End Sub

    Private Sub imgPreview_MouseDown(sender As Object, e As MouseEventArgs) Handles imgPreview.MouseDown
        If _svg Is Nothing Then Return
        _mouseDown = True
        _mouseDownPosition = e.Location
        _mouseMovePosition = e.Location
        If e.Button = MouseButtons.Right Then
            _mouseDown = False
            Return
        End If
        If _actionType <> eActionType.Creation Then
            _actionType = CheckMoveResize(e.Location, Nothing)
            If _actionType = eActionType.None Then
                Dim under As SvgElement = getSelectedElement(e.Location)
                If under IsNot Nothing AndAlso _selectedElements.Contains(under) Then _actionType = eActionType.Move
            End If
            ' A line's end points are its resize handles.
            If _actionType = eActionType.Resize AndAlso _selectedElements.Count = 1 AndAlso TypeOf _selectedElements(0) Is LineElement Then
                Dim line As LineElement = DirectCast(_selectedElements(0), LineElement)
                Dim zoom As Decimal = ZoomFactor
                Dim p1 As New Point(CInt(line.X * zoom), CInt(line.Y * zoom))
                Dim p2 As New Point(CInt(line.X2 * zoom), CInt(line.Y2 * zoom))
                _resizeMode = If(Distance(e.Location, p1) <= Distance(e.Location, p2), eResizeMode.Line_Point_1, eResizeMode.Line_Point_2)
            End If
        End If
    End Sub

    Private Shared Function Distance(a As Point, b As Point) As Double
        Return Math.Sqrt((a.X - b.X) ^ 2 + (a.Y - b.Y) ^ 2)
    End Function

    Private Sub imgPreview_MouseMove(sender As Object, e As MouseEventArgs) Handles imgPreview.MouseMove
        If _svg Is Nothing Then Return
        lblMouse.Text = String.Format("{0:0.0} x {1:0.0} mm", Common.Convert_PixelMillimeter(e.X / ZoomFactor), Common.Convert_PixelMillimeter(e.Y / ZoomFactor))
        If Not _mouseDown Then
            ManageCursor(e.Location)
            Return
        End If
        Select Case _actionType
            Case eActionType.Move
                Dim dx As Integer = CInt((e.X - _mouseMovePosition.X) / ZoomFactor)
                Dim dy As Integer = CInt((e.Y - _mouseMovePosition.Y) / ZoomFactor)
                If dx <> 0 OrElse dy <> 0 Then
                    MoveElements(_selectedElements, eMoveDirection.Right, dx)
                    MoveElements(_selectedElements, eMoveDirection.Down, dy)
                    _mouseMovePosition = New Point(_mouseMovePosition.X + CInt(dx * ZoomFactor), _mouseMovePosition.Y + CInt(dy * ZoomFactor))
                    RefreshSVG()
                End If
            Case eActionType.Resize
                If _selectedElements.Count = 1 Then
                    Dim element As SvgElement = _selectedElements(0)
                    Select Case _resizeMode
                        Case eResizeMode.Up : ResizeUP(element, e.Location)
                        Case eResizeMode.Down : ResizeDOWN(element, e.Location)
                        Case eResizeMode.Left : ResizeLEFT(element, e.Location)
                        Case eResizeMode.Right : ResizeRIGHT(element, e.Location)
                        Case eResizeMode.Up_Left : ResizeUP(element, e.Location) : ResizeLEFT(element, e.Location)
                        Case eResizeMode.Up_Right : ResizeUP(element, e.Location) : ResizeRIGHT(element, e.Location)
                        Case eResizeMode.Down_Left : ResizeDOWN(element, e.Location) : ResizeLEFT(element, e.Location)
                        Case eResizeMode.Down_Right : ResizeDOWN(element, e.Location) : ResizeRIGHT(element, e.Location)
                        Case eResizeMode.Line_Point_1, eResizeMode.Line_Point_2
                            If TypeOf element Is LineElement Then ResizeLINE(DirectCast(element, LineElement), e.Location)
                    End Select
                    RefreshSVG()
                End If
            Case Else
                imgPreview.Invalidate()
        End Select
    End Sub

    Private Sub imgPreview_MouseUp(sender As Object, e As MouseEventArgs) Handles imgPreview.MouseUp
        If _svg Is Nothing OrElse Not _mouseDown Then Return
        _mouseDown = False
        Select Case _actionType
            Case eActionType.Creation
                Dim zoom As Decimal = ZoomFactor
                Dim x As Integer = CInt(Math.Min(e.X, _mouseDownPosition.X) / zoom)
                Dim y As Integer = CInt(Math.Min(e.Y, _mouseDownPosition.Y) / zoom)
                Dim w As Integer = Math.Max(CInt(Math.Abs(e.X - _mouseDownPosition.X) / zoom), 10)
                Dim h As Integer = Math.Max(CInt(Math.Abs(e.Y - _mouseDownPosition.Y) / zoom), 10)
                Dim created As SvgElement = CreateElement(x, y, w, h, CInt(_mouseDownPosition.X / zoom), CInt(_mouseDownPosition.Y / zoom), CInt(e.X / zoom), CInt(e.Y / zoom))
                NewObjectType = eObjectType.Cursor
                If created IsNot Nothing Then
                    ClearSelectElements(False)
                    SelectElement(created)
                    pgAttributes.SelectedObject = created
                    RefreshAttributes()
                End If
                RefreshSVG()
            Case eActionType.Move, eActionType.Resize
                If _mouseDownPosition <> e.Location Then AddToHistory()
                RefreshAttributes()
                _actionType = eActionType.None
            Case Else
                Manage_Selection(e.Location)
                pgAttributes.SelectedObject = If(_selectedElements.Count = 1, _selectedElements(0), Nothing)
                RefreshAttributes()
                _actionType = eActionType.None
        End Select
        imgPreview.Invalidate()
    End Sub

    ''' <summary> Makes the element of the current tool over the dragged rectangle (asking its dialog where it has one). </summary>
    Private Function CreateElement(x As Integer, y As Integer, w As Integer, h As Integer, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer) As SvgElement
        Dim created As SvgElement = Nothing
        Select Case NewObjectType
            Case eObjectType.Line
                created = CreateNew_LINE(x1, y1, x2, y2)
            Case eObjectType.Rectangle
                created = CreateNEW_RECTANGLE(x, y, w, h, Color.Transparent, Color.Black)
            Case eObjectType.Ellipse
                created = CreateNEW_ELLIPSE(x, y, w, h, Color.Transparent, Color.Black)
            Case eObjectType.Text
                Dim text As TextElement = CreateNEW_TEXT(x, y, w, h, "Text", Nothing, Color.Black, Color.Transparent, "Arial")
                Using d As New DialogTextEditor(text) With {.Colors = _svg.Colors}
                    If d.ShowDialog(Me) <> DialogResult.OK Then Return Nothing
                    created = d.getElement()
                End Using
            Case eObjectType.Image
                Using d As New DialogImage()
                    If d.ShowDialog(Me) <> DialogResult.OK OrElse d.SelectedImage Is Nothing Then Return Nothing
                    created = CreateNEW_IMAGE(x, y, w, h, d.SelectedImage.URL, Macros.MacroManager.SearchMacro(d.SelectedImage.Macro))
                End Using
            Case eObjectType.Barcode
                Using d As New DialogBarcode_Standard(New Rectangle(x, y, w, h), "123456789012", eBarcodeType.EAN13)
                    If d.ShowDialog(Me) <> DialogResult.OK Then Return Nothing
                    created = CreateNEW_BARCODE(x, y, w, h, d.SelectedBarcode.Value, Macros.MacroManager.SearchMacro(d.SelectedBarcode.Macro), d.SelectedBarcode.Barcode)
                End Using
            Case eObjectType.Barcode_128
                Using d As New DialogAI()
                    If d.ShowDialog(Me) <> DialogResult.OK Then Return Nothing
                    created = CreateNEW_BARCODE(x, y, w, h, d.getValue(), Nothing, eBarcodeType.CODE128)
                End Using
            Case eObjectType.Barcode_Advanced_EAN13
                Using d As New Dialog_EAN13()
                    If d.ShowDialog(Me) <> DialogResult.OK Then Return Nothing
                    created = CreateNEW_BARCODE(x, y, w, h, d.getValue(), Nothing, eBarcodeType.EAN13_Advanced)
                End Using
            Case eObjectType.QrCode
                Using d As New DialogQRcode()
                    If d.ShowDialog(Me) <> DialogResult.OK Then Return Nothing
                    created = CreateNEW_QRCODE(x, y, w, h, d.Value, Nothing, d.MaxLen)
                End Using
            Case eObjectType.Table
                Using d As New DialogTable()
                    If d.ShowDialog(Me) <> DialogResult.OK Then Return Nothing
                    Dim cells As SvgElement() = CreateNEW_TABLE(x, y, w, h, d.Columns, d.Rows)
                    For Each cell As SvgElement In cells
                        AddNewElement(cell, False)
                    Next
                    AddToHistory()
                    Return If(cells.Length > 0, cells(0), Nothing)
                End Using
        End Select
        If created IsNot Nothing Then AddNewElement(created)
        Return created
    End Function

    ''' <summary> Edits the element under the pointer with its own dialog. </summary>
    Private Sub imgPreview_DoubleClick(sender As Object, e As EventArgs) Handles imgPreview.DoubleClick
        If _svg Is Nothing Then Return
        Dim element As SvgElement = getSelectedElement(imgPreview.PointToClient(Control.MousePosition))
        If element Is Nothing AndAlso _selectedElements.Count > 0 Then element = _selectedElements(0)
        If element Is Nothing Then Return
        Dim text As TextElement = TryCast(element, TextElement)
        If text IsNot Nothing Then
            Select Case text.Barcode
                Case eBarcodeType.None
                    If String.IsNullOrEmpty(text.Macro) Then Edit_TEXT(text) Else Edit_MACRO(text)
                Case eBarcodeType.CODE128
                    Using d As New DialogAI(text.Value)
                        If d.ShowDialog(Me) = DialogResult.OK Then
                            text.Value = d.getValue()
                            Edit_BARCODE(text)
                        End If
                    End Using
                Case eBarcodeType.EAN13_Advanced
                    Using d As New Dialog_EAN13(text.Value)
                        If d.ShowDialog(Me) = DialogResult.OK Then
                            text.Value = d.getValue()
                            Edit_BARCODE(text)
                        End If
                    End Using
                Case eBarcodeType.QRCODE
                    Using d As New DialogQRcode(text)
                        If d.ShowDialog(Me) = DialogResult.OK Then
                            text.Value = d.Value
                            text.MaxLenght = d.MaxLen
                            Edit_BARCODE(text)
                        End If
                    End Using
                Case Else
                    Using d As New DialogBarcode_Standard(text)
                        If d.ShowDialog(Me) = DialogResult.OK Then
                            text.Value = d.SelectedBarcode.Value
                            text.Barcode = d.SelectedBarcode.Barcode
                            text.Macro = d.SelectedBarcode.Macro
                            Edit_BARCODE(text)
                        End If
                    End Using
            End Select
        ElseIf TypeOf element Is ImageElement Then
            Using d As New DialogImage(DirectCast(element, ImageElement))
                If d.ShowDialog(Me) = DialogResult.OK AndAlso d.SelectedImage IsNot Nothing Then EditElement(d.SelectedImage)
            End Using
        End If
        RefreshSVG()
    End Sub

    Private Sub pnlPreview_Click(sender As Object, e As EventArgs) Handles pnlPreview.Click
        ClearSelectElements()
    End Sub

    Private Sub pnlPreview_DragEnter(sender As Object, e As DragEventArgs) Handles pnlPreview.DragEnter, imgPreview.DragEnter
        If e.Data.GetDataPresent(GetType(String)) Then e.Effect = DragDropEffects.Move
    End Sub

    ''' <summary> A macro dragged from the macro tree lands where it is dropped. </summary>
    Private Sub pnlPreview_DragDrop(sender As Object, e As DragEventArgs) Handles pnlPreview.DragDrop, imgPreview.DragDrop
        If _svg Is Nothing OrElse Not e.Data.GetDataPresent(GetType(String)) Then Return
        Dim macro As Macros.Macro = Macros.MacroManager.SearchMacro(CStr(e.Data.GetData(GetType(String))))
        If macro Is Nothing Then Return
        Dim pt As Point = imgPreview.PointToClient(New Point(e.X, e.Y))
        Insert_MACRO(macro, CInt(pt.X / ZoomFactor), CInt(pt.Y / ZoomFactor))
        RefreshSVG()
    End Sub

    Private Sub UcMacros1_NodeDoubleClick(sender As TreeNode, macro As Macros.Macro) Handles UcMacros1.NodeDoubleClick
        If _svg Is Nothing OrElse macro Is Nothing Then Return
        Insert_MACRO(macro)
        RefreshSVG()
    End Sub

#End Region

#Region "Element list"

    Private Sub UcElements1_ElementAdded(sender As UcElements, newElement As SvgElement) Handles UcElements1.ElementAdded
        If _loading OrElse _svg Is Nothing OrElse _svg.SubElements.Contains(newElement) Then Return
        _svg.SubElements.Add(newElement)
    End Sub

    Private Sub UcElements1_ElementRemoved(sender As UcElements, deletedElement As SvgElement) Handles UcElements1.ElementRemoved
        If _loading OrElse _svg Is Nothing Then Return
        _svg.SubElements.Remove(deletedElement)
        _selectedElements.Remove(deletedElement)
        RefreshSVG()
        AddToHistory()
    End Sub

    ''' <summary> The list's top item is drawn last (in front): the document follows the list's order. </summary>
    Private Sub UcElements1_ElementMoved(sender As UcElements, movedElement As SvgElement, movedUp As Boolean) Handles UcElements1.ElementMoved
        If _loading OrElse _svg Is Nothing Then Return
        Dim ordered As List(Of SvgElement) = _svg.SubElements.OrderByDescending(Function(el) UcElements1.getElementIndex(el)).ToList()
        _svg.SubElements.Clear()
        _svg.SubElements.AddRange(ordered)
        RefreshSVG()
    End Sub

    Private Sub UcElements1_ElementClick(sender As UcElements, element As SvgElement) Handles UcElements1.ElementClick
        If element Is Nothing Then Return
        If Not Keyboard.isPressed_CTRL Then ClearSelectElements(False)
        SelectElement(element)
        pgAttributes.SelectedObject = If(_selectedElements.Count = 1, element, Nothing)
        RefreshAttributes()
    End Sub

    Private Sub UcElements1_ElementSelectedChanged(sender As UcElements) Handles UcElements1.ElementSelectedChanged
        imgPreview.Invalidate()
    End Sub

#End Region

#Region "Keyboard"

    ''' <summary> The form's keys feed the Keyboard module, which tracks Ctrl and raises its events. </summary>
    Private Sub FormEditor_KeyDown(sender As Object, e As KeyEventArgs) Handles MyBase.KeyDown
        Dim msg As Message = Message.Create(Me.Handle, &H100, New IntPtr(CInt(e.KeyCode)), IntPtr.Zero)
        Keyboard.KeyPreview_wndProc(msg)
    End Sub

    Private Sub FormEditor_KeyUp(sender As Object, e As KeyEventArgs) Handles MyBase.KeyUp
        Dim msg As Message = Message.Create(Me.Handle, &H101, New IntPtr(CInt(e.KeyCode)), IntPtr.Zero)
        Keyboard.KeyPreview_wndProc(msg)
    End Sub

    ''' <summary> The arrow keys move the selected elements by one pixel while the canvas has the keys. </summary>
    Private Sub Keyboard_KeyDown(key As Keys)
        If Not Me.ContainsFocus OrElse pgAttributes.ContainsFocus OrElse ddlZoom.Focused Then Return
        Select Case key
            Case Keys.Up : MoveElements(_selectedElements, eMoveDirection.Up, 1, True)
            Case Keys.Down : MoveElements(_selectedElements, eMoveDirection.Down, 1, True)
            Case Keys.Left : MoveElements(_selectedElements, eMoveDirection.Left, 1, True)
            Case Keys.Right : MoveElements(_selectedElements, eMoveDirection.Right, 1, True)
        End Select
    End Sub

    Private Sub Keyboard_KeyUp(key As Keys)
    End Sub

#End Region

#Region "Window"

    Private Sub THour_Tick(sender As Object, e As EventArgs) Handles THour.Tick
        lblTime.Text = Now.ToString("HH:mm:ss")
    End Sub

    Private Sub TMouse_Tick(sender As Object, e As EventArgs) Handles TMouse.Tick
        If _mousePosition <> Control.MousePosition Then
            _mousePosition = Control.MousePosition
            imgRulesHorizontal.Invalidate()
            imgRulesVertical.Invalidate()
        End If
    End Sub

    Private Sub imgMinimize_Click(sender As Object, e As EventArgs) Handles imgMinimize.Click
        Me.WindowState = FormWindowState.Minimized
    End Sub

    Private Sub imgMaximize_Click(sender As Object, e As EventArgs) Handles imgMaximize.Click, lblTitle.DoubleClick, pnlTitle.DoubleClick, imgIcon.Click
        Me.WindowState = If(Me.WindowState = FormWindowState.Maximized, FormWindowState.Normal, FormWindowState.Maximized)
    End Sub

    Private Sub pnlTitle_MouseDown(sender As Object, e As MouseEventArgs) Handles pnlTitle.MouseDown
        _mouseDownTitleBar = (e.Button = MouseButtons.Left)
        _mouseTitleBarOffset = e.Location
    End Sub

    Private Sub pnlTitle_MouseMove(sender As Object, e As MouseEventArgs) Handles pnlTitle.MouseMove
        If Not _mouseDownTitleBar Then Return
        If Me.WindowState = FormWindowState.Maximized Then Me.WindowState = FormWindowState.Normal
        Dim p As Point = Control.MousePosition
        Me.Location = New Point(p.X - _mouseTitleBarOffset.X, p.Y - _mouseTitleBarOffset.Y)
    End Sub

    Private Sub pnlTitle_MouseUp(sender As Object, e As MouseEventArgs) Handles pnlTitle.MouseUp
        _mouseDownTitleBar = False
    End Sub

#End Region

End Class
