' Gives the editor canvas its interaction feedback and decoration painting. It picks the mouse
' cursor from the edge or corner of a selected element under the pointer, draws the rubber-band
' selection and the alignment guides, and paints the rulers, grid toggle, panels and owner-drawn
' vertical tabs. Element rectangles are kept unscaled and are multiplied by ZoomFactor here before
' they are compared with mouse or control pixels. Several shared pens are built in InitGraphic
' from OnCreateControl, and all shared drawing objects are released in DisposeGraphic from
' OnHandleDestroyed. The file also picks the next numeric element name, decides which
' property-grid attributes and text-align buttons the selected element shows, round-trips an image
' through Paint, and offers to save on close when the document checksum has changed.
Imports BarcodeLib.Barcode
Imports System.Drawing.Drawing2D
Imports System.IO
Imports System.Text.RegularExpressions

Partial Public Class FormEditor
    Inherits Form

#Region "Declarations"

    ''' <summary>
    ''' Tests the zoomed rectangle of each selected element against a 2-pixel band around its border
    ''' and sets the form cursor to match the handle under the pointer. For example, an element at X
    ''' 50, Y 20, W 30, H 10 at zoom 2 becomes (100, 40, 60, 20) with Right 160. A pointer at (159,
    ''' 41) is in the top band and the right band, so it gets SizeNESW.
    ''' </summary>
    Private Sub ManageCursor(ByVal mouse As System.Drawing.Point)
        Dim newCursor As Cursor = Cursors.Default

        If _selectedElements.Count > 0 Then
            ' The first element that yields a non-default cursor wins, because the loop exits as
            ' soon as that happens. Elements earlier in the selection take priority when their
            ' bands overlap.
            For Each _el In _selectedElements
                If _el IsNot Nothing Then
                    Dim rect As Rectangle = New Rectangle(_el.getRectangle.X * ZoomFactor, _el.getRectangle.Y * ZoomFactor, _el.getRectangle.Width * ZoomFactor, _el.getRectangle.Height * ZoomFactor)

                    ' The outer test is grown by 2 pixels on every side, so a pointer just outside
                    ' the drawn border still counts as being on a handle.
                    If mouse.Y >= rect.Y - 2 AndAlso mouse.Y <= rect.Bottom + 2 AndAlso _
                        mouse.X >= rect.X - 2 AndAlso mouse.X <= rect.Right + 2 Then

                        ' The top band is checked before the bottom band and the side bands, so
                        ' the corners take precedence over plain edges.
                        If mouse.Y >= rect.Y - 2 AndAlso mouse.Y <= rect.Y + 2 Then
                            If mouse.X >= rect.X - 2 AndAlso mouse.X <= rect.X + 2 Then
                                newCursor = Cursors.SizeNWSE
                            ElseIf mouse.X >= rect.Right - 2 AndAlso mouse.X <= rect.Right + 2 Then
                                newCursor = Cursors.SizeNESW
                            Else
                                newCursor = Cursors.SizeNS
                            End If
                        ElseIf mouse.Y >= rect.Bottom - 2 AndAlso mouse.Y <= rect.Bottom + 2 Then
                            ' The bottom corners mirror the top ones: bottom-right shares the NWSE
                            ' diagonal with top-left, and bottom-left shares NESW with top-right.
                            If mouse.X >= rect.Right - 2 AndAlso mouse.X <= rect.Right + 2 Then
                                newCursor = Cursors.SizeNWSE
                            ElseIf mouse.X >= rect.X - 2 AndAlso mouse.X <= rect.X + 2 Then
                                newCursor = Cursors.SizeNESW
                            Else
                                newCursor = Cursors.SizeNS
                            End If
                        ElseIf mouse.X >= rect.X - 2 AndAlso mouse.X <= rect.X + 2 Then
                            newCursor = Cursors.SizeWE
                        ElseIf mouse.X >= rect.Right - 2 AndAlso mouse.X <= rect.Right + 2 Then
                            newCursor = Cursors.SizeWE
                        ElseIf rect.Contains(mouse) Then
                            newCursor = Cursors.SizeAll
                        End If

                        ' Text elements then narrow the cursor from the geometry above. Linear
                        ' barcodes may only be moved or stretched across their bars: SizeNS at
                        ' rotation 0 or 180, SizeWE at 90 or 270. QR codes may only be moved.
                        If TypeOf _el Is TextElement Then
                            Dim el As TextElement = CType(_el, TextElement)
                            Dim macro As Macros.Macro = Macros.MacroManager.SearchMacro(el.Macro)

                            Select Case el.Barcode
                                Case eBarcodeType.CODE39, eBarcodeType.CODE128, eBarcodeType.EAN13, eBarcodeType.EAN8
                                    Select Case el.Rotation
                                        Case eRotation.Rotate_0, eRotation.Rotate_180
                                            If newCursor <> Cursors.SizeAll AndAlso newCursor <> Cursors.SizeNS Then
                                                newCursor = Cursors.Default
                                            End If
                                        Case eRotation.Rotate_90, eRotation.Rotate_270
                                            If newCursor <> Cursors.SizeAll AndAlso newCursor <> Cursors.SizeWE Then
                                                newCursor = Cursors.Default
                                            End If
                                    End Select
                                Case eBarcodeType.QRCODE
                                    If newCursor <> Cursors.SizeAll Then
                                        newCursor = Cursors.Default
                                    End If
                                ' For plain text whose macro is fixed, the cursor is reset to
                                ' Default unless the cursor already shown on the form is SizeAll.
                                ' The test reads Me.Cursor, not the value computed above.
                                Case eBarcodeType.None
                                    If Not macro Is Nothing Then
                                        If macro.isFixed Then
                                            If Me.Cursor <> Cursors.SizeAll Then
                                                newCursor = Cursors.Default
                                            End If
                                        End If
                                    End If
                            End Select
                        ElseIf TypeOf _el Is LineElement Then
                            ' Line elements get a 4x4 pixel hot spot centred on each zoomed
                            ' endpoint, where the Hand cursor marks endpoint dragging. Any other
                            ' edge cursor becomes SizeAll, since a line has no edges to resize.
                            Dim el As LineElement = CType(_el, LineElement)

                            Dim rect1 As Rectangle = New Rectangle(el.X * ZoomFactor - 2, el.Y * ZoomFactor - 2, 4, 4)
                            Dim rect2 As Rectangle = New Rectangle(el.X2 * ZoomFactor - 2, el.Y2 * ZoomFactor - 2, 4, 4)

                            If rect1.Contains(mouse) OrElse rect2.Contains(mouse) Then
                                newCursor = Cursors.Hand
                            ElseIf newCursor <> Cursors.Default Then
                                newCursor = Cursors.SizeAll
                            End If
                        End If
                    Else
                        ' The pointer is outside this element's grown band. Setting Default lets
                        ' the loop go on to the next selected element.
                        newCursor = Cursors.Default
                    End If

                    If newCursor <> Cursors.Default Then
                        Exit For
                    End If
                End If
            Next
        End If

        ' The cursor is assigned only when it actually changes, so repeated mouse moves over the
        ' same handle don't reset it each time.
        If Me.Cursor <> newCursor Then
            Me.Cursor = newCursor
        End If
    End Sub

#End Region

#Region "Methods 'GetCounterNext'"

    ''' <summary>
    ''' Returns one more than the largest number found in any sub-element ID, to name a new element.
    ''' IDs "Text3", "Line12" and "Logo" give 13. It returns 1 when there is no document or no ID
    ''' contains digits.
    ''' </summary>
    Private Function getNameCounter() As Int32
        Dim value As Int32 = 1

        If Not _svg Is Nothing Then
            Dim values As New List(Of Int32)

            For Each el As SvgElement In _svg.SubElements
                ' Only the first run of digits in an ID is used, so "A2B7" contributes 2.
                Dim number As String = Regex.Match(el.ID, "\d{1,}").Value

                If number.Trim.Length > 0 AndAlso IsNumeric(number) Then
                    ' The digit string is converted implicitly to Int32 when it is added to the
                    ' list.
                    values.Add(number)
                End If
            Next

            If values.Count > 0 Then
                ' After the ascending sort, the last entry is the maximum.
                values.Sort()
                value = values(values.Count - 1) + 1
            End If
        End If

        Return value
    End Function

#End Region

#Region "Methods 'Attributes'"

    ''' <summary>
    ''' Syncs the side controls with the object in the property grid, in two parts. First it shows
    ''' or hides the text-alignment buttons. Then it rebuilds the grid's list of hidden properties.
    ''' </summary>
    Private Sub RefreshAttributes()
        If Not pgAttributes.SelectedObject Is Nothing AndAlso TypeOf pgAttributes.SelectedObject Is TextElement Then
            Dim element As TextElement = pgAttributes.SelectedObject

            If element.Barcode = eBarcodeType.None Then
                Dim _macro As Macros.Macro = Macros.MacroManager.SearchMacro(element.Macro)

                ' The alignment panel appears only for plain text (no barcode) whose macro is
                ' absent or has horizontal alignment enabled. The active alignment button is
                ' tinted with COLOR_SELECTION and the other two are reset to white.
                If _macro Is Nothing OrElse _macro IsNot Nothing AndAlso _macro.H_Align_Enabled Then
                    pnlTextAlign.Visible = True

                    Select Case element.TextAlign
                        Case TextElement.eTextAlign.Left
                            imgTextAlignLeft.BackColor = COLOR_SELECTION.Color
                            imgTextAlignCenter.BackColor = Color.White
                            imgTextAlignRight.BackColor = Color.White
                        Case TextElement.eTextAlign.Center
                            imgTextAlignLeft.BackColor = Color.White
                            imgTextAlignCenter.BackColor = COLOR_SELECTION.Color
                            imgTextAlignRight.BackColor = Color.White
                        Case TextElement.eTextAlign.Right
                            imgTextAlignLeft.BackColor = Color.White
                            imgTextAlignCenter.BackColor = Color.White
                            imgTextAlignRight.BackColor = COLOR_SELECTION.Color
                    End Select
                Else
                    pnlTextAlign.Visible = False
                End If
            Else
                pnlTextAlign.Visible = False
            End If
        Else
            pnlTextAlign.Visible = False
        End If

        ' Builds the hidden-property list from scratch on each call. FontFamily and FontSize are
        ' hidden for every selected object, including objects that are not text.
        If Not pgAttributes.SelectedObject Is Nothing Then
            Dim attributes As New List(Of String)

            attributes.AddRange({"FontFamily", "FontSize"})

            If TypeOf pgAttributes.SelectedObject Is TextElement Then
                Dim element As TextElement = pgAttributes.SelectedObject

                ' Rotation is hidden only when the lock is on and the text carries a macro or a
                ' barcode. Plain text keeps its rotation either way.
                If Personalization.Lock_RotationMacros Then
                    If element.Macro.Trim.Length > 0 OrElse element.Barcode <> eBarcodeType.None Then
                        attributes.Add("Rotation")
                    End If
                End If

                ' BarcodeBarWidth is hidden whenever the lock is on. Otherwise it is hidden for
                ' everything except the five linear barcode types, so it is visible only for
                ' unlocked linear barcodes.
                If Personalization.Lock_BarcodeBarWidth Then
                    attributes.Add("BarcodeBarWidth")

                ElseIf Not (element.Barcode = eBarcodeType.CODE39 Or _
                                      element.Barcode = eBarcodeType.CODE128 Or _
                                      element.Barcode = eBarcodeType.EAN13 Or _
                                      element.Barcode = eBarcodeType.EAN8 Or _
                                      element.Barcode = eBarcodeType.EAN13_Advanced) Then

                    attributes.Add("BarcodeBarWidth")
                End If

                ' QR code elements hide Width from the grid.
                If element.Barcode = eBarcodeType.QRCODE Then
                    attributes.Add("Width")
                End If
            End If

            ' Refresh is needed so the grid rebuilds its rows with the new hidden list.
            Me.pgAttributes.HiddenProperties = attributes.ToArray
            Me.pgAttributes.Refresh()
        End If
    End Sub

#End Region

#Region "Methods 'PaintControl'"

    ''' <summary>
    ''' Creates the dashed pens used for the grid, offsets, the selection border, the selection and
    ''' the alignment guides. The grid pen is black at alpha 40 out of 255, so it shows faintly over
    ''' the drawing.
    ''' </summary>
    Private Sub InitGraphic()
        PED_GRID_2 = New Pen(System.Drawing.Color.FromArgb(40, System.Drawing.Color.Black), 1.0F)
        PED_GRID_2.DashStyle = Drawing2D.DashStyle.Dash
        ' Assigning DashPattern switches the pen to a custom dash of 8-pixel dashes and 8-pixel
        ' gaps at this 1-pixel width.
        PED_GRID_2.DashPattern = {8, 8, 8, 8}

        PEN_OFFSET = New Pen(Brushes.DarkGray, 1.0F)
        PEN_OFFSET.DashPattern = {4, 4, 4, 4}

        PEN_BORDER_SELECTION = New Pen(Brushes.Black, 1.0F)
        PEN_BORDER_SELECTION.DashStyle = Drawing2D.DashStyle.Dash

        PEN_SELECTION = New Pen(Color.Black, 1.0F)
        PEN_SELECTION.DashPattern = {4, 4, 4, 4}

        ' The alignment colour comes from Personalization at creation time, so a later change to
        ' it shows only after InitGraphic runs again.
        PEN_ALIGN = New Pen(Personalization.EditorAlignColor, 1.0F)
        PEN_ALIGN.DashStyle = Drawing2D.DashStyle.Dash
        PEN_ALIGN.DashPattern = {4, 4, 4, 4}
    End Sub

    ''' <summary>
    ''' Releases every shared pen, brush and font. Only the pens that InitGraphic recreates are also
    ''' set to Nothing.
    ''' </summary>
    Private Sub DisposeGraphic()
        PEN_GRID.Dispose()
        PED_GRID_2.Dispose() : PED_GRID_2 = Nothing
        PEN_ALIGN.Dispose() : PEN_ALIGN = Nothing
        PEN_OFFSET.Dispose() : PEN_OFFSET = Nothing
        PEN_MACRO.Dispose()
        PEN_PROGETTAZIONE.Dispose()
        PEN_BORDER_SELECTION.Dispose() : PEN_BORDER_SELECTION = Nothing
        PEN_RIGHELLO.Dispose()
        PEN_RIGHELLO_MOUSE.Dispose()
        PEN_SELECTION.Dispose() : PEN_SELECTION = Nothing
        PEN_ALIGN_BORDER_SELECTION.Dispose()
        PEN_BLACK.Dispose()
        FILL_PROGETTAZIONE.Dispose()
        FILL_BARCODE_ENCODE.Dispose()
        FILL_BARCODE_ENCODE_BACKGROUND.Dispose()
        FILL_WHITE.Dispose()
        FILL_MACRO_COLOR.Dispose()
        FONT_RIGHELLO.Dispose()
        FONT_TAB.Dispose()
        FONT_TAB_SELECTION.Dispose()
        FONT_BARCODE_ENCODE.Dispose()
        FONT_MACRO_COUNTER.Dispose()
        COLOR_SELECTION.Dispose()
    End Sub

    ''' <summary>
    ''' Draws the rubber-band rectangle while the mouse button is held. The rectangle is normalised
    ''' so it has positive size in any drag direction: down at (50, 40) with the pointer at (20, 70)
    ''' gives X 20, Y 40, width 30, height 30.
    ''' </summary>
    Private Sub DrawSelection(ByRef g As System.Drawing.Graphics)
        If _mouseDown Then
            ' The current screen position is converted to imgPreview client pixels. The band
            ' therefore lives in zoomed canvas pixels, not element units.
            Dim mouse As Point = imgPreview.PointToClient(Control.MousePosition)
            Dim X As Int32 = If(mouse.X >= _mouseDownPosition.X, _mouseDownPosition.X, mouse.X)
            Dim Y As Int32 = If(mouse.Y >= _mouseDownPosition.Y, _mouseDownPosition.Y, mouse.Y)
            Dim w As Int32 = If(mouse.X >= _mouseDownPosition.X, mouse.X - _mouseDownPosition.X, _mouseDownPosition.X - mouse.X)
            Dim h As Int32 = If(mouse.Y >= _mouseDownPosition.Y, mouse.Y - _mouseDownPosition.Y, _mouseDownPosition.Y - mouse.Y)
            Dim rect As New Rectangle(X, Y, w, h)

            g.FillRectangle(COLOR_SELECTION, rect)

            g.DrawRectangle(PEN_BORDER_SELECTION, rect)
        End If
    End Sub

    ''' <summary>
    ''' Compares the zoomed edges of the given element with every other sub-element and draws a
    ''' guide wherever an edge coincides. During a resize, only guides for the edges being dragged
    ''' are drawn; the Right handle, for example, shows only Right=Right and Right=Left matches.
    ''' </summary>
    Private Sub DrawElementHelpAlign(ByRef g As Graphics, ByRef element As SvgElement)
        ' Background elements never get guides, and a missing element is ignored.
        If element Is Nothing OrElse isBackgroundElement(element) Then Return

        Dim rect1 As Rectangle = getRectangleZoom(element)
        Dim rect2 As Rectangle

        For Each el As SvgElement In _svg.SubElements
            ' Elements are matched by ID to skip the element itself, so any other element sharing
            ' its ID is skipped as well.
            If el.ID <> element.ID Then
                rect2 = getRectangleZoom(el)

                Dim drawed As Boolean = False

                If rect1.Left = rect2.Left Then
                    If _actionType <> eActionType.Resize OrElse _
                        (_resizeMode = eResizeMode.Left Or _
                         _resizeMode = eResizeMode.Up_Left Or _
                         _resizeMode = eResizeMode.Down_Left) Then

                        ' Vertical guide at the shared x, running from the upper top to the lower
                        ' bottom of the two boxes. The next three blocks use the same form for the
                        ' other left/right edge pairings.
                        g.DrawLine(PEN_ALIGN, rect1.Left, If(rect1.Top <= rect2.Bottom, rect1.Top, rect2.Top), rect2.Left, If(rect1.Bottom >= rect2.Bottom, rect1.Bottom, rect2.Bottom))
                        drawed = True
                    End If
                End If

                If rect1.Left = rect2.Right Then
                    If _actionType <> eActionType.Resize OrElse _
                        (_resizeMode = eResizeMode.Left Or _
                         _resizeMode = eResizeMode.Up_Left Or _
                         _resizeMode = eResizeMode.Down_Left) Then

                        g.DrawLine(PEN_ALIGN, rect1.Left, If(rect1.Top <= rect2.Bottom, rect1.Top, rect2.Top), rect2.Right, If(rect1.Bottom >= rect2.Bottom, rect1.Bottom, rect2.Bottom))
                        drawed = True
                    End If
                End If

                If rect1.Right = rect2.Right Then
                    If _actionType <> eActionType.Resize OrElse _
                        (_resizeMode = eResizeMode.Right Or _
                         _resizeMode = eResizeMode.Up_Right Or _
                         _resizeMode = eResizeMode.Down_Right) Then

                        g.DrawLine(PEN_ALIGN, rect1.Right, If(rect1.Top <= rect2.Bottom, rect1.Top, rect2.Top), rect2.Right, If(rect1.Bottom >= rect2.Bottom, rect1.Bottom, rect2.Bottom))
                        drawed = True
                    End If
                End If

                If rect1.Right = rect2.Left Then
                    If _actionType <> eActionType.Resize OrElse _
                        (_resizeMode = eResizeMode.Right Or _
                         _resizeMode = eResizeMode.Up_Right Or _
                         _resizeMode = eResizeMode.Down_Right) Then

                        g.DrawLine(PEN_ALIGN, rect1.Right, If(rect1.Top <= rect2.Bottom, rect1.Top, rect2.Top), rect2.Left, If(rect1.Bottom >= rect2.Bottom, rect1.Bottom, rect2.Bottom))
                        drawed = True
                    End If
                End If

                ' One test covers both top-to-top and top-to-bottom alignment. The horizontal
                ' guide spans from the leftmost left to the rightmost right of the pair.
                If rect1.Top = rect2.Top Or rect1.Top = rect2.Bottom Then
                    If _actionType <> eActionType.Resize OrElse _
                        (_resizeMode = eResizeMode.Up Or _
                         _resizeMode = eResizeMode.Up_Left Or _
                         _resizeMode = eResizeMode.Up_Right) Then

                        g.DrawLine(PEN_ALIGN, If(rect1.Left <= rect2.Left, rect1.Left, rect2.Left), rect1.Top, If(rect1.Right >= rect2.Right, rect1.Right, rect2.Right), rect1.Top)
                        drawed = True
                    End If
                End If

                If rect1.Bottom = rect2.Bottom Or rect1.Bottom = rect2.Top Then
                    If _actionType <> eActionType.Resize OrElse _
                        (_resizeMode = eResizeMode.Down Or _
                         _resizeMode = eResizeMode.Down_Left Or _
                         _resizeMode = eResizeMode.Down_Right) Then

                        g.DrawLine(PEN_ALIGN, If(rect1.Left <= rect2.Left, rect1.Left, rect2.Left), rect1.Bottom, If(rect1.Right >= rect2.Right, rect1.Right, rect2.Right), rect1.Bottom)
                        drawed = True
                    End If
                End If

                ' When any guide was drawn for this pair, both boxes are outlined: the element
                ' being handled with the selection border pen and the matched one with the plain
                ' border pen.
                If drawed Then
                    g.DrawRectangle(PEN_ALIGN_BORDER_SELECTION, rect1)
                    g.DrawRectangle(PEN_ALIGN_BORDER, rect2)
                End If
            End If
        Next

    End Sub

    ''' <summary>
    ''' Width and Height are reduced by one before scaling, so Right and Bottom land on the
    ''' element's last pixel rather than one past it. The alignment guides compare these edges. With
    ''' ZoomFactor 2, X 5 and Width 10 give X 10, Width 18 and Right 28. The Rectangle overload
    ''' below does not subtract one, so the two overloads are not interchangeable.
    ''' </summary>
    Private Function getRectangleZoom(ByRef element As SvgElement) As Rectangle
        Dim value As Rectangle = element.getRectangle

        ' If the scaling throws, the unscaled rectangle read above is returned.
        Try
            value = New Rectangle(value.X * ZoomFactor, value.Y * ZoomFactor, (value.Width - 1) * ZoomFactor, (value.Height - 1) * ZoomFactor)
        Catch ex As Exception
        End Try

        Return value
    End Function

    ''' <summary>
    ''' Scales all four values with no minus-one adjustment, so (5, 5, 10, 10) at zoom 2 becomes
    ''' (10, 10, 20, 20). On an exception it returns the input unchanged.
    ''' </summary>
    Private Function getRectangleZoom(ByRef rect As Rectangle) As Rectangle
        Dim value As Rectangle = rect

        Try
            value = New Rectangle(rect.X * ZoomFactor, rect.Y * ZoomFactor, rect.Width * ZoomFactor, rect.Height * ZoomFactor)
        Catch ex As Exception
        End Try

        Return value
    End Function

#End Region

#Region "Methods 'EditWith'"

    ''' <summary>
    ''' Lets the user edit an image in Paint. The url is either a file path or Base64 image data.
    ''' Base64 data is written to a fixed temp PNG, edited, re-encoded back into the ByRef url, and
    ''' the temp file is deleted. A real path is edited in place and url is left unchanged.
    ''' </summary>
    Private Sub EditWith_MSPaint(ByRef url As String)
        Dim filename As String = url
        Dim tempFile As Boolean = Base64Encoder.isBase64(url)

        If tempFile Then
            filename = Path.GetTempPath & "SVG_EDITOR_MSPAINT.png"

            File.WriteAllBytes(filename, Base64Encoder.ConvertBASE64toBytes(url))
        End If

        If File.Exists(filename) Then
            ' The file name is wrapped in quotes so paths with spaces reach Paint as a single
            ' argument.
            Dim proc As Process = Process.Start("mspaint.exe", """" & filename & """")

            ' Blocks the form's thread until Paint closes, so the re-encoding below reads the file
            ' as the user saved it.
            proc.WaitForExit()
        End If

        If tempFile Then
            url = Base64Encoder.ConvertImageToBASE64(filename)

            File.Delete(filename)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Turns on double buffering and all-painting-in-WM_PAINT to cut flicker on the heavily
    ''' custom-painted form, then builds the shared pens.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        Me.DoubleBuffered = True

        Me.SetStyle(ControlStyles.ResizeRedraw _
                    Or ControlStyles.AllPaintingInWmPaint _
                    Or ControlStyles.OptimizedDoubleBuffer, True)

        Me.UpdateStyles()

        InitGraphic()
    End Sub

    ''' <summary>
    ''' The shared drawing objects are released only after the base class has handled the destroyed
    ''' handle.
    ''' </summary>
    Protected Overrides Sub OnHandleDestroyed(e As System.EventArgs)
        MyBase.OnHandleDestroyed(e)

        DisposeGraphic()

        Me.Finalize()

        clsMemory.ReleaseMemory()
    End Sub

#Region "Events"

    ''' <summary>
    ''' Copies the form's text and icon into the custom title bar. It loads macros only if the
    ''' manager has none yet, and removes the macros tab when macros are disabled. It then applies
    ''' personalisation and subscribes to the global Keyboard events.
    ''' </summary>
    Private Sub FormEditor_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        lblTitle.Text = Me.Text
        imgIcon.Image = Me.Icon.ToBitmap

        If Macros.MacroManager.Macros.Count = 0 Then
            Macros.MacroManager.LoadMacros()
        End If

        If Not Personalization.UseMacros Then
            TabControl1.TabPages.Remove(TabMacros)
        End If

        ManagePersonalizations()

        AddHandler Keyboard.KeyDown, AddressOf Keyboard_KeyDown
        AddHandler Keyboard.KeyUp, AddressOf Keyboard_KeyUp
    End Sub

    ''' <summary>
    ''' Detects unsaved changes by comparing the document checksum with the one recorded at the last
    ''' save or load. Yes saves through the menu handler with no event arguments, Cancel keeps the
    ''' form open, and No lets it close without saving.
    ''' </summary>
    Private Sub FormEditor_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Not _svg Is Nothing AndAlso _svg.getChecksum <> _lastChecksum Then
            Select Case MsgBox(MultiLanguage("SVG037", "Vuoi salvare le modifiche?"), MsgBoxStyle.Question + MsgBoxStyle.Critical + MsgBoxStyle.YesNoCancel)
                Case MsgBoxResult.Yes
                    SaveToolStripMenuItem_Click(Me, Nothing)
                Case MsgBoxResult.Cancel
                    e.Cancel = True
                Case MsgBoxResult.No
            End Select
        End If
    End Sub

    ''' <summary>
    ''' After the form has closed, the undo history and the SVG document are disposed, and the field
    ''' is cleared so nothing else uses the disposed document.
    ''' </summary>
    Private Sub FormEditor_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        History_Dispose()

        If Not _svg Is Nothing Then
            _svg.Dispose()
            _svg = Nothing
        End If
    End Sub

#End Region

#Region "Events 'PaintControls'"

    ''' <summary>
    ''' Fills the panel with a vertical gradient from its back colour to Gainsboro.
    ''' </summary>
    Private Sub pnlTop_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles pnlTop.Paint
        Dim g As Graphics = e.Graphics

        Using br As New LinearGradientBrush(pnlTop.ClientRectangle, pnlTop.BackColor, Color.Gainsboro, LinearGradientMode.Vertical)
            g.FillRectangle(br, pnlTop.ClientRectangle)
        End Using

        g = Nothing
    End Sub

    Private Sub pnlPreview_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles pnlPreview.Paint
        Dim g As Graphics = e.Graphics

        ' The gradient ends at black with alpha 50, darkening the lower part of the preview area.
        Using br As New LinearGradientBrush(pnlPreview.ClientRectangle, pnlPreview.BackColor, Color.FromArgb(50, Color.Black), LinearGradientMode.Vertical)
            g.FillRectangle(br, pnlPreview.ClientRectangle)
        End Using

        g = Nothing
    End Sub

    ''' <summary>
    ''' Draws a millimetre ruler with one tick every 5 mm at the current zoom. Ticks alternate
    ''' between long ones from half the ruler width and short ones from three quarters. Long ticks
    ''' are labelled in mm from 10 up, so labels read 10, 20, 30 at every other tick; the zero tick
    ''' has none.
    ''' </summary>
    Private Sub imgRulesVertical_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles imgRulesVertical.Paint
        Dim g As Graphics = e.Graphics

        Dim stepHeight As Decimal = Convert_MillimeterPixel(5) * ZoomFactor
        Dim y As Int32
        Dim u As Int32
        Dim o As Boolean

        Using br As New LinearGradientBrush(imgRulesVertical.ClientRectangle, imgRulesVertical.BackColor, Color.Gainsboro, LinearGradientMode.Vertical)
            g.FillRectangle(br, imgRulesVertical.ClientRectangle)
        End Using

        y = 0
        u = 0
        o = True

        Do While y < imgRulesVertical.Height
            If o Then
                g.DrawLine(PEN_RIGHELLO, CSng(imgRulesVertical.Width / 2), y, imgRulesVertical.Width, y)

                If u > 0 Then
                    g.DrawString(u, FONT_RIGHELLO, PEN_RIGHELLO.Brush, 1, y - CInt(FONT_RIGHELLO.Height / 2))
                End If
            Else
                g.DrawLine(PEN_RIGHELLO, CSng(imgRulesVertical.Width * 0.75), y, imgRulesVertical.Width, y)
            End If

            u += 5
            ' y is an Int32, so each addition of the Decimal step is rounded to a whole pixel.
            y += stepHeight
            o = Not o
        Loop

        ' The stored screen pointer position is mapped into pnlPreview client space. Its Y,
        ' shifted by the ruler's Top, places a marker line while the pointer is over the preview.
        Dim mouse As Point = pnlPreview.PointToClient(_mousePosition)
        If pnlPreview.ClientRectangle.Contains(mouse) Then
            g.DrawLine(PEN_RIGHELLO_MOUSE, 0, mouse.Y - imgRulesVertical.Top, imgRulesVertical.Width, mouse.Y - imgRulesVertical.Top)
        End If

        g = Nothing
    End Sub

    ''' <summary>
    ''' Mirrors the vertical ruler along x. Each label is centred on its tick by half its measured
    ''' string width.
    ''' </summary>
    Private Sub imgRulesHorizontal_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles imgRulesHorizontal.Paint
        Dim g As Graphics = e.Graphics

        Dim stepWidth As Decimal = Convert_MillimeterPixel(5) * ZoomFactor
        Dim x As Int32
        Dim u As Int32
        Dim o As Boolean

        Using br As New LinearGradientBrush(imgRulesHorizontal.ClientRectangle, imgRulesHorizontal.BackColor, Color.Gainsboro, LinearGradientMode.Horizontal)
            g.FillRectangle(br, imgRulesHorizontal.ClientRectangle)
        End Using

        x = 0
        u = 0
        o = True

        Do While x < imgRulesHorizontal.Width
            If o Then
                ' The start and end heights of the ticks are read from imgRulesVertical's Width
                ' and Height.
                g.DrawLine(PEN_RIGHELLO, x, CSng(imgRulesVertical.Width / 2), x, imgRulesVertical.Height)

                If u > 0 Then
                    g.DrawString(u, FONT_RIGHELLO, PEN_RIGHELLO.Brush, x - CInt(g.MeasureString(u, FONT_RIGHELLO).Width / 2), 1)
                End If
            Else
                g.DrawLine(PEN_RIGHELLO, x, CSng(imgRulesVertical.Width * 0.75), x, imgRulesVertical.Height)
            End If

            u += 5
            x += stepWidth
            o = Not o
        Loop

        ' Places the pointer marker using X in pnlPreview client space, shifted by the ruler's
        ' Left.
        Dim mouse As Point = pnlPreview.PointToClient(_mousePosition)
        If pnlPreview.ClientRectangle.Contains(mouse) Then
            g.DrawLine(PEN_RIGHELLO_MOUSE, mouse.X - imgRulesHorizontal.Left, 0, mouse.X - imgRulesHorizontal.Left, imgRulesHorizontal.Height)
        End If

        g = Nothing
    End Sub

    Private Sub imgShowGrid_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles imgShowGrid.Paint
        Dim g As Graphics = e.Graphics

        ' The grid button is tinted with a gradient toward the selection colour only while the
        ' grid is shown, so its look doubles as the toggle state.
        If _showGrid Then
            Using br As New LinearGradientBrush(imgShowGrid.ClientRectangle, imgShowGrid.BackColor, COLOR_SELECTION.Color, LinearGradientMode.Vertical)
                g.FillRectangle(br, imgShowGrid.ClientRectangle)
            End Using
        End If

        g = Nothing
    End Sub

    ''' <summary>
    ''' Owner-draws each tab as a shape with an 8-pixel chamfer at the top-left corner, filled with
    ''' a horizontal gradient, with the caption drawn vertically.
    ''' </summary>
    Private Sub TabControl1_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles TabControl1.DrawItem
        Dim g As Graphics = e.Graphics

        Using path As New GraphicsPath
            Dim diff As Int32 = 8

            path.AddLine(e.Bounds.Left, e.Bounds.Bottom, e.Bounds.Left, e.Bounds.Top + diff)
            path.AddLine(e.Bounds.Left, e.Bounds.Top + diff, e.Bounds.Left + diff, e.Bounds.Top)
            path.AddLine(e.Bounds.Left + diff, e.Bounds.Top, e.Bounds.Right, e.Bounds.Top)
            path.AddLine(e.Bounds.Right, e.Bounds.Top, e.Bounds.Right, e.Bounds.Bottom)
            path.AddLine(e.Bounds.Right, e.Bounds.Bottom, e.Bounds.Left, e.Bounds.Bottom)

            path.CloseAllFigures()

            Using br As New LinearGradientBrush(e.Bounds, Color.Gainsboro, Color.WhiteSmoke, LinearGradientMode.Horizontal)
                g.FillPath(br, path)
            End Using

            Dim sf As New StringFormat(StringFormatFlags.DirectionVertical)
            Dim text As String = TabControl1.TabPages(e.Index).Text.Trim

            ' When the state is Selected, the selection colour is layered over the gradient and
            ' the caption uses the selection font in black. Every other state uses the normal tab
            ' font in gray.
            Select Case e.State

                Case DrawItemState.Selected
                    g.FillPath(COLOR_SELECTION, path)

                    ' The caption's x is half the tab width minus half the font height, and it
                    ' starts 4 pixels below the tab's top.
                    g.DrawString(text, FONT_TAB_SELECTION, Brushes.Black, CInt(e.Bounds.Width / 2) - CInt(FONT_TAB_SELECTION.Height / 2), e.Bounds.Top + 4, sf)
                Case Else
                    g.DrawString(text, FONT_TAB, Brushes.Gray, CInt(e.Bounds.Width / 2) - CInt(FONT_TAB.Height / 2), e.Bounds.Top + 4, sf)
            End Select
        End Using

        g = Nothing
    End Sub

#End Region

End Class
