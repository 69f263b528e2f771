' Holds the editor form's drawing pens, brushes, fonts and interaction state, plus the routines
' that load a document, render it to a preview bitmap, select elements with the mouse and nudge
' elements by a fixed step. A document comes in through a constructor or LoadFileSVG and passes to
' LoadSVG, which resets the checksum, history, menus and selection; RefreshSVG then draws it into
' _preview and sizes imgPreview by ZoomFactor. Hit testing in getSelectedElement and
' Manage_Selection works in zoomed screen coordinates, so element rectangles are scaled by
' ZoomFactor before they are compared with mouse points. _selectedElements is the shared selection
' list that the select, clear, refresh and move routines read or rebuild, and each load replaces
' it with a new empty list.
Imports System.Drawing.Drawing2D
Imports SVGEditor.SVGDocument


Partial Public Class FormEditor
    Inherits Form

    ''' <summary>
    ''' Personalization colors are read when the form is created, so a later change to those
    ''' settings does not reach pens and brushes built from them.
    ''' </summary>
    Dim PEN_ALIGN_BORDER As Pen = New Pen(Personalization.EditorAlignColor, 2)
    Dim PEN_ALIGN_BORDER_SELECTION As Pen = New Pen(Color.BlueViolet, 2)
    ''' <summary>
    ''' An alpha of 60 out of 255 keeps grid lines faint over the drawing.
    ''' </summary>
    Dim PEN_GRID As Pen = New Pen(Color.FromArgb(60, Color.Black), 1)
    Dim PEN_MACRO As Pen = New Pen(Color.FromArgb(80, Color.Blue), 1)
    Dim PEN_PROGETTAZIONE As Pen = New Pen(Color.Red, 1)
    Dim PEN_BORDER_SELECTION As Pen = New Pen(Brushes.Black, 1)
    Dim PEN_RIGHELLO As Pen = New Pen(Color.Gray, 1)
    Dim PEN_RIGHELLO_MOUSE As Pen = New Pen(Color.Blue, 1)
    Dim PEN_BLACK As Pen = New Pen(Color.Black, 1)

    Dim FILL_PROGETTAZIONE As Brush = New SolidBrush(Color.Red)
    Dim FILL_BARCODE_ENCODE As Brush = New SolidBrush(Color.DeepSkyBlue)
    ''' <summary>
    ''' An alpha of 200 leaves the white backing slightly see-through behind barcode text.
    ''' </summary>
    Dim FILL_BARCODE_ENCODE_BACKGROUND As Brush = New SolidBrush(Color.FromArgb(200, Color.White))
    Dim FILL_WHITE As Brush = New SolidBrush(Color.White)
    Dim FILL_MACRO_COLOR As Brush = New SolidBrush(Personalization.EditorMacroColor)

    Dim FONT_RIGHELLO As Font = New Font("Arial", 5.75)
    Dim FONT_TAB As Font = New Font("Arial", 8.85)
    Dim FONT_TAB_SELECTION As Font = New Font("Arial", 9.85)
    Dim FONT_BARCODE_ENCODE As Font = New Font("Arial", 10.25, FontStyle.Bold)
    Dim FONT_MACRO_COUNTER As Font = New Font("Arial", 8.25)
    Dim COLOR_SELECTION As SolidBrush = New SolidBrush(Personalization.EditorSelectionColor)

    ''' <summary>
    ''' Set from the document checksum on each load, and set to an empty string when no document is
    ''' loaded.
    ''' </summary>
    Dim _lastChecksum As String = String.Empty
    Dim _selectedElements As New List(Of SvgElement)
    Dim _actionType As eActionType = eActionType.None
    Dim _resizeMode As eResizeMode = eResizeMode.None

    Dim _newObjectType As eObjectType = eObjectType.Cursor
    Dim _filename As String = String.Empty
    ''' <summary>
    ''' Every mouse point starts at (-1, -1), so no recorded position exists before the first mouse
    ''' event.
    ''' </summary>
    Dim _mousePosition As Point = New Point(-1, -1)
    Dim _mouseDownPosition As Point = New Point(-1, -1)
    Dim _mouseMovePosition As Point = New Point(-1, -1)
    Dim _mouseResizePosition As Point = New Point(-1, -1)
    Dim _mouseOffset() As Point = {}
    ''' <summary>
    ''' When this is set, CTRL is not active during the move procedure; it is used when moving
    ''' elements.
    ''' </summary>
    Dim _mouseDown As Boolean = False ' indica se è premuto il tasto del mouse, nel caso della procedure move non è abilitato il tasto CTRL, mi serve per lo spostamento di elementi
    Dim _suppressClickPreview As Boolean = False
    Dim _showGrid As Boolean = False
    Dim _mouseDownTitleBar As Boolean = False
    Dim _mouseTitleBarOffset As Point = New Point()
    ''' <summary>
    ''' Raised while LoadSVG is resetting state.
    ''' </summary>
    Dim _loading As Boolean = False
    Dim _suspendLayout As Boolean = False

    ''' <summary>
    ''' Opens an empty editor with the zoom box at 100.
    ''' </summary>
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        RefreshLanguage()
        ddlZoom.Text = "100"
    End Sub

    ''' <summary>
    ''' Loads the file only if it exists and its trimmed name ends in ".svg", compared
    ''' case-insensitively; otherwise the editor opens empty and shows no message.
    ''' </summary>
    Public Sub New(ByVal Filepath As String)

        ' This call is required by the designer.
        InitializeComponent()
        RefreshLanguage()
        ddlZoom.Text = "100"

        ' Add any initialization after the InitializeComponent() call.
        If IO.File.Exists(Filepath) = True AndAlso Filepath.ToLower.Trim.EndsWith(".svg") = True Then
            LoadFileSVG(Filepath)
        End If
    End Sub

    ''' <summary>
    ''' Passing Nothing opens the editor with the editing panels and menus disabled, through the
    ''' Nothing branch of LoadSVG.
    ''' </summary>
    Public Sub New(ByVal svg As SVGDocument)

        ' This call is required by the designer.
        InitializeComponent()
        RefreshLanguage()
        ddlZoom.Text = "100"

        ' Add any initialization after the InitializeComponent() call.
        LoadSVG(svg)
    End Sub

    ''' <summary>
    ''' After the whole form is translated, each menu entry is translated again using its Tag as the
    ''' key and its current text as the fallback. The Edit menu is filtered by type, so entries that
    ''' are not dropdown items, such as separators, are skipped. The other three loops cast every
    ''' entry directly, so they expect only dropdown items.
    ''' </summary>
    Private Sub RefreshLanguage()
        DictionaryLanguage.TranslateAll(Me)

        For Each t As ToolStripDropDownItem In Me.FileToolStripMenuItem.DropDownItems
            t.Text = DictionaryLanguage.MultiLanguage(t.Tag, t.Text)
        Next

        For Each t2 In Me.EditToolStripMenuItem.DropDownItems
            If TypeOf t2 Is ToolStripDropDownItem Then
                t2.Text = DictionaryLanguage.MultiLanguage(t2.Tag, t2.Text)
            End If
        Next

        For Each t As ToolStripDropDownItem In Me.ImageToolStripMenuItem.DropDownItems
            t.Text = DictionaryLanguage.MultiLanguage(t.Tag, t.Text)
        Next

        For Each t As ToolStripDropDownItem In Me.ColorsToolStripMenuItem.DropDownItems
            t.Text = DictionaryLanguage.MultiLanguage(t.Tag, t.Text)
        Next
    End Sub

#Region "Private Utils"

    ''' <summary>
    ''' Both branches rebuild history and clear the selection. Only a real document enables saving,
    ''' the Image and Edit menus and the side panels, and resets the tool to Cursor. With Nothing,
    ''' RefreshSVG is not called, so imgPreview keeps the size it had before.
    ''' </summary>
    Private Sub LoadSVG(ByVal svg As SVGDocument)

        _loading = True
        _svg = svg
        If _svg IsNot Nothing Then
            UcElements1.LoadSVG(_svg)
            _lastChecksum = _svg.getChecksum
            History_Init()
            Me.SaveToolStripMenuItem.Enabled = True
            Me.SaveAsToolStripMenuItem.Enabled = True
            Me.ImageToolStripMenuItem.Enabled = True
            Me.EditToolStripMenuItem.Enabled = True
            Me.pnlElements.Enabled = True
            Me.TabControl1.Enabled = True
            Me.NewObjectType = eObjectType.Cursor
            ' _loading is lowered before RefreshSVG runs, not after it.
            _loading = False

            RefreshSVG()
        Else

            UcElements1.ClearLayout()
            _lastChecksum = String.Empty
            History_Init()
            Me.pnlElements.Enabled = False
            Me.TabControl1.Enabled = False
            Me.SaveToolStripMenuItem.Enabled = False
            Me.SaveAsToolStripMenuItem.Enabled = False
            Me.ImageToolStripMenuItem.Enabled = False
            Me.EditToolStripMenuItem.Enabled = False
        End If
        _loading = False
        ' A new list is assigned, not a cleared one, so no reference to the old document's
        ' elements survives the load.
        _selectedElements = New List(Of SvgElement)

        Me.imgPreview.Invalidate()
        clsMemory.ReleaseMemory()
    End Sub
    ''' <summary>
    ''' The file name is stored and shown even when loading fails. In that case LoadSVG(Nothing)
    ''' disables editing first, and the error message comes after.
    ''' </summary>
    Private Sub LoadFileSVG(ByVal Filepath As String)
        Dim svg As SVGDocument = SVGDocument.LoadFromFile(Filepath)
        _filename = Filepath
        Me.lblFilename.Text = _filename
        Me.LoadSVG(svg)

        If svg Is Nothing Then
            MsgBox(DictionaryLanguage.MultiLanguage("SVG038", "File non supportato..."), MsgBoxStyle.Critical)
        End If
    End Sub

    ''' <summary>
    ''' Every tool button is reset to transparent, then the button for _newObjectType is shown in
    ''' gold. Cursor sets _actionType to None and each drawing tool sets it to Creation. A type not
    ''' listed leaves _actionType as it was and highlights no button. The elements list is usable
    ''' only in Cursor mode.
    ''' </summary>
    Private Sub RefreshStyle()
        Dim buttonBackColor As Color = Color.Transparent
        Dim buttonForeColor As Color = Color.Gold

        Me.btnCursor.BackColor = buttonBackColor
        Me.btnLine.BackColor = buttonBackColor
        Me.btnRectangle.BackColor = buttonBackColor
        Me.btnEllipse.BackColor = buttonBackColor
        Me.btnText.BackColor = buttonBackColor
        Me.btnImage.BackColor = buttonBackColor
        Me.btnBarcode128.BackColor = buttonBackColor
        Me.btnBarcode.BackColor = buttonBackColor
        Me.btnQRCode.BackColor = buttonBackColor
        Me.btnBarcodeEAN13.BackColor = buttonBackColor
        Me.btnTable.BackColor = buttonBackColor
        Select Case _newObjectType
            Case eObjectType.Cursor
                Me.btnCursor.BackColor = buttonForeColor
                _actionType = eActionType.None
            Case eObjectType.Line
                Me.btnLine.BackColor = buttonForeColor
                _actionType = eActionType.Creation
            Case eObjectType.Rectangle
                Me.btnRectangle.BackColor = buttonForeColor
                _actionType = eActionType.Creation
            Case eObjectType.Ellipse
                Me.btnEllipse.BackColor = buttonForeColor
                _actionType = eActionType.Creation
            Case eObjectType.Text
                Me.btnText.BackColor = buttonForeColor
                _actionType = eActionType.Creation
            Case eObjectType.Image
                Me.btnImage.BackColor = buttonForeColor
                _actionType = eActionType.Creation
            Case eObjectType.Barcode
                Me.btnBarcode.BackColor = buttonForeColor
                _actionType = eActionType.Creation
            Case eObjectType.Barcode_128
                Me.btnBarcode128.BackColor = buttonForeColor
                _actionType = eActionType.Creation
            Case eObjectType.QrCode
                Me.btnQRCode.BackColor = buttonForeColor
                _actionType = eActionType.Creation
            Case eObjectType.Barcode_Advanced_EAN13
                Me.btnBarcodeEAN13.BackColor = buttonForeColor
                _actionType = eActionType.Creation
            Case eObjectType.Table
                Me.btnTable.BackColor = buttonForeColor
                _actionType = eActionType.Creation
        End Select
        UcElements1.Enabled = (NewObjectType = eObjectType.Cursor)
    End Sub

    ''' <summary>
    ''' Document height alone picks the quality. For example, a 600 px tall document gets
    ''' high-quality smoothing and bicubic interpolation, while a 1200 px one gets high-speed
    ''' settings. With no document, the Graphics settings are left unchanged.
    ''' </summary>
    Private Sub OptimizeQuality(ByRef g As Graphics)
        If _svg IsNot Nothing Then
            Dim size As Integer = _svg.Height

            If size <= 800 Then
                g.SmoothingMode = SmoothingMode.HighQuality
                g.CompositingQuality = CompositingQuality.HighQuality
                g.InterpolationMode = InterpolationMode.HighQualityBicubic
            Else
                g.SmoothingMode = SmoothingMode.HighSpeed
                g.CompositingQuality = CompositingQuality.HighSpeed
                g.InterpolationMode = InterpolationMode.Bicubic
            End If
        End If
    End Sub
    ''' <summary>
    ''' Builds a new bitmap at the document's pixel size on each call. It paints white, then the
    ''' optional background image, then the elements and banner, in that order, so later layers
    ''' cover earlier ones. imgPreview is then scaled by ZoomFactor. For example, a 400x300 document
    ''' at zoom 1.5 gives a 600x450 box, while lblSize still shows the unscaled 400x300 px.
    ''' </summary>
    Private Sub RefreshSVG()
        If _svg IsNot Nothing Then
            _preview = New Bitmap(_svg.Width, _svg.Height)

            Using g As Graphics = Graphics.FromImage(_preview)
                OptimizeQuality(g)

                ' scrivo lo sfondo bianco.... per il momento bianco fisso...
                g.FillRectangle(FILL_WHITE, 0, 0, _svg.Width, _svg.Height)
                ' The background image is stretched to fill the whole document area, whatever its
                ' own size.
                If Personalization.EditorBackgroundImage IsNot Nothing Then
                    Dim colorMatrix As New Imaging.ColorMatrix()
                    Dim imageAtt As New Imaging.ImageAttributes()

                    ' Matrix33 scales the alpha channel, so the background image is drawn at a
                    ' quarter of its opacity.
                    colorMatrix.Matrix33 = 0.25 'opacity 0 = transparent, 1 = opaque

                    imageAtt.SetColorMatrix(colorMatrix, Imaging.ColorMatrixFlag.[Default], Imaging.ColorAdjustType.Bitmap)
                    g.DrawImage(Personalization.EditorBackgroundImage, New Rectangle(0, 0, _svg.Width, _svg.Height), 0, 0, Personalization.EditorBackgroundImage.Width, Personalization.EditorBackgroundImage.Height, GraphicsUnit.Pixel, imageAtt)
                End If

                _svg.DrawElements(_svg, g)
                _svg.DrawBanner(g)
            End Using

            Me.imgPreview.Width = _svg.Width * ZoomFactor
            Me.imgPreview.Height = _svg.Height * ZoomFactor
            Me.lblSize.Text = String.Format("{0}x{1} px", _svg.Width, _svg.Height)

            ' The three color menu checks mirror the document's color mode, with exactly one
            ' checked for the three listed modes. Any other value leaves the checks as they were.
            Select Case _svg.Colors
                Case Common.eColorType.RGB
                    Me.RGBColorsToolStripMenuItem.Checked = True
                    Me.GrayscaleToolStripMenuItem.Checked = False
                    Me.BlackWhiteToolStripMenuItem.Checked = False
                Case Common.eColorType.Grayscale
                    Me.RGBColorsToolStripMenuItem.Checked = False
                    Me.GrayscaleToolStripMenuItem.Checked = True
                    Me.BlackWhiteToolStripMenuItem.Checked = False
                Case Common.eColorType.Black_White
                    Me.RGBColorsToolStripMenuItem.Checked = False
                    Me.GrayscaleToolStripMenuItem.Checked = False
                    Me.BlackWhiteToolStripMenuItem.Checked = True
            End Select
        Else
            ' With no document, the preview collapses to zero size.
            Me.imgPreview.Width = 0
            Me.imgPreview.Height = 0
            Me.lblSize.Text = "0x0 px"
        End If

        Me.imgPreview.Invalidate()
        clsMemory.ReleaseMemory()
    End Sub

    ''' <summary>
    ''' Declared without a return type, so it returns Object. Each element's zoomed rectangle is
    ''' grown by 2 px on every side. For example, an element at (10,10) sized 20x5 at zoom 2 becomes
    ''' (18,18,44,14). Background elements are skipped, and the last match in SubElements wins, so a
    ''' later element beats an earlier one it overlaps. The result is Nothing when there is no
    ''' document or nothing is hit.
    ''' </summary>
    Private Function getSelectedElement(mousePosition As Point)
        Dim r As Object = Nothing
        If _svg IsNot Nothing Then
            For Each element As SvgElement In _svg.SubElements
                Dim rect As Rectangle = New Rectangle((element.getRectangle.X * ZoomFactor) - 2, (element.getRectangle.Y * ZoomFactor) - 2, (element.getRectangle.Width * ZoomFactor) + 4, (element.getRectangle.Height * ZoomFactor) + 4)
                If Not isBackgroundElement(element) AndAlso rect.Contains(mousePosition) Then
                    r = element
                End If
            Next
        End If
        getSelectedElement = r
    End Function

    ''' <summary>
    ''' Adds to the current selection without clearing it and never adds duplicates. It also
    ''' highlights the element in the list control and switches to the Attributes tab.
    ''' </summary>
    Private Sub SelectElement(element As SvgElement)
        If Not _selectedElements.Contains(element) Then
            _selectedElements.Add(element)
        End If
        UcElements1.SelectElement(element.ID)
        Me.TabControl1.SelectedTab = Me.TabAttributes
        Me.TabAttributes.Focus()
        Me.imgPreview.Invalidate()
    End Sub

    ''' <summary>
    ''' A group selection is not shown in the list control or the property grid. Both are cleared
    ''' and the Macros tab is shown instead.
    ''' </summary>
    Private Sub SelectElement(elements As SvgElement())
        For Each element As SvgElement In elements
            If Not _selectedElements.Contains(element) Then
                _selectedElements.Add(element)
            End If
        Next
        UcElements1.DeselectAll()
        pgAttributes.SelectedObject = Nothing
        Me.TabControl1.SelectedTab = Me.TabMacros
        Me.imgPreview.Invalidate()
    End Sub

    ''' <summary>
    ''' Pass refreshTab as False to keep the current tab, as Manage_Selection does.
    ''' </summary>
    Private Sub ClearSelectElements(Optional ByVal refreshTab As Boolean = True)
        _selectedElements.Clear()
        UcElements1.DeselectAll()
        pgAttributes.SelectedObject = Nothing
        If refreshTab Then Me.TabControl1.SelectedTab = Me.TabMacros
        Me.imgPreview.Invalidate()
    End Sub

    ''' <summary>
    ''' Returns True if any integer point of rect2, including its right and bottom edges, lies
    ''' inside rect1. The cost grows with the area of rect2. For example, rect1 (5,5,1,1) against
    ''' rect2 (0,0,10,10) finds the point (5,5) and returns True. When rect1 has no width or height,
    ''' the test only checks whether its top-left corner lies in rect2.
    ''' </summary>
    Private Function isIntoRectangle(rect1 As Rectangle, rect2 As Rectangle) As Boolean

        Dim r As Boolean = False

        If rect1.Width > 0 AndAlso rect1.Height > 0 Then
            For x As Integer = rect2.X To rect2.Right
                For y As Integer = rect2.Y To rect2.Bottom
                    If rect1.Contains(x, y) Then
                        r = True
                        Exit For
                    End If
                Next
                If r Then Exit For
            Next
        Else
            r = rect2.Contains(rect1.X, rect1.Y)
        End If

        Return r
    End Function

    ''' <summary>
    ''' Without CTRL, the old selection is dropped first and the current tab is kept.
    ''' </summary>
    Private Sub Manage_Selection(mouse As Point)
        Dim startX As Integer
        Dim startY As Integer
        Dim width As Integer
        Dim height As Integer

        ' verifico se selezionare quello sotto o me ne aggiunge un'altro..
        If Not Keyboard.isPressed_CTRL Then ClearSelectElements(False)

        ' se è un click .... fermo elaborazione
        Dim click As Boolean = (Not Keyboard.isPressed_CTRL And mouse = _mouseDownPosition)

        ' Builds the box for a drag in any direction. For example, a mouse-down at (50,40) and a
        ' mouse-up at (20,60) give a start of (20,40) and a size of 30x20.
        startX = If(mouse.X >= _mouseDownPosition.X, _mouseDownPosition.X, mouse.X)
        startY = If(mouse.Y >= _mouseDownPosition.Y, _mouseDownPosition.Y, mouse.Y)
        width = If(mouse.X >= _mouseDownPosition.X, mouse.X - _mouseDownPosition.X, _mouseDownPosition.X - mouse.X)
        height = If(mouse.Y >= _mouseDownPosition.Y, mouse.Y - _mouseDownPosition.Y, _mouseDownPosition.Y - mouse.Y)

        ' A zero width or height is raised to 1, so a plain click becomes a 1x1 box and
        ' isIntoRectangle never takes its corner-only branch from here.
        If width = 0 Then width = 1
        If height = 0 Then height = 1

        Dim rect As New Rectangle(startX, startY, width, height)

        If _svg IsNot Nothing Then

            ' Walks from the last element to the first, so on a click the element highest in the
            ' list is taken first. Unlike getSelectedElement, background elements are not excluded
            ' here.
            For i As Integer = _svg.SubElements.Count - 1 To 0 Step -1
                Dim element As SvgElement = _svg.SubElements(i)
                Dim selectable As Boolean = False

                If isIntoRectangle(rect, getRectangleZoom(element)) Then
                    ' An image is selectable only where the box is not over its transparent area,
                    ' as judged by isAlphaRegion.
                    If TypeOf element Is ImageElement Then
                        If Not TryCast(element, ImageElement).isAlphaRegion(rect) Then
                            selectable = True
                        End If
                    Else
                        selectable = True
                    End If
                End If

                If selectable Then
                    If Not _selectedElements.Contains(element) Then _selectedElements.Add(element)
                    ' On a click, the loop stops after the first selectable element, so only one
                    ' is picked. A drag keeps collecting every element it touches.
                    If _selectedElements.Count > 0 AndAlso click Then Exit For
                End If
            Next
        End If

        ' Each selected element is also highlighted in the list control, so the two stay in step.
        For Each element As SvgElement In _selectedElements
            UcElements1.SelectElement(element.ID)
        Next

        Me.imgPreview.Invalidate()
    End Sub
    ''' <summary>
    ''' Returns the IDs in selection order, or an empty array when nothing is selected.
    ''' </summary>
    Private Function getSelectedIDs() As String()
        Dim ids As List(Of String) = New List(Of String)
        If _selectedElements IsNot Nothing Then
            For Each item As SvgElement In _selectedElements
                ids.Add(item.ID)
            Next
        End If
        getSelectedIDs = ids.ToArray
    End Function

    ''' <summary>
    ''' The IDs are captured before the clear, because ClearSelectElements empties the list. Each ID
    ''' is then looked up again in _svg and re-added through the single-element SelectElement, so
    ''' the Attributes tab ends up selected whenever at least one ID was present.
    ''' </summary>
    Private Sub RefreshSelection()
        Dim IDs() As String = getSelectedIDs()
        ClearSelectElements(True)

        For Each s As String In IDs
            SelectElement(_svg.FindByID(s))
        Next
    End Sub

    ''' <summary>
    ''' Appended at the end of SubElements, so the new element becomes the first candidate in both
    ''' hit tests. Pass addHistory as False when the caller records history itself.
    ''' </summary>
    Private Sub AddNewElement(element As SvgElement, Optional ByVal addHistory As Boolean = True)
        _svg.SubElements.Add(element)
        UcElements1.AddElement(element)
        If addHistory Then AddToHistory()
    End Sub

    ''' <summary>
    ''' Lines shift both endpoints, ellipses shift their center and all other elements shift X and
    ''' Y. For example, a line from (10,10) to (30,10) moved Right by 5 becomes (15,10) to (35,10).
    ''' A list of Nothing does nothing.
    ''' </summary>
    Private Sub MoveElements(elements As List(Of SvgElement), direction As eMoveDirection, increment As Integer, Optional ByVal refresh As Boolean = False)
        If elements IsNot Nothing Then
            For Each element As SvgElement In elements
                If TypeOf element Is LineElement Then
                    With TryCast(element, LineElement)
                        Select Case direction
                            Case eMoveDirection.Up
                                .Y -= increment
                                .Y2 -= increment
                            Case eMoveDirection.Down
                                .Y += increment
                                .Y2 += increment
                            Case eMoveDirection.Left
                                .X -= increment
                                .X2 -= increment
                            Case eMoveDirection.Right
                                .X += increment
                                .X2 += increment
                        End Select
                    End With
                ElseIf TypeOf element Is EllipseElement Then
                    With TryCast(element, EllipseElement)
                        Select Case direction
                            Case eMoveDirection.Up
                                .CenterY -= increment
                            Case eMoveDirection.Down
                                .CenterY += increment
                            Case eMoveDirection.Left
                                .CenterX -= increment
                            Case eMoveDirection.Right
                                .CenterX += increment
                        End Select
                    End With
                Else
                    With element
                        Select Case direction
                            Case eMoveDirection.Up
                                .Y -= increment
                            Case eMoveDirection.Down
                                .Y += increment
                            Case eMoveDirection.Left
                                .X -= increment
                            Case eMoveDirection.Right
                                .X += increment
                        End Select
                    End With
                End If
            Next
            ' Without refresh, the caller must redraw and record history itself. With refresh, an
            ' empty list still redraws and adds a history entry.
            If refresh Then
                RefreshSVG()
                AddToHistory()
            End If
        End If
    End Sub

#End Region

End Class
