' Handles keyboard and mouse input for the label editor's preview. The arrow keys nudge the
' selected element one unit at a time, or resize it with Shift. Delete removes the element, Ctrl+C
' and Ctrl+V duplicate it, and a mouse press on pnlPreview picks the element under the pointer.
' Both handlers share SelectedElement: the mouse handler sets it and the key handler reads and
' edits it. After a key press, the matching editor control (UText1, UImage1, UBox1, ULine1 or
' UQrCode1) is pointed at the element and pnlPreview is invalidated so it repaints. The mouse
' handler also stores the pointer-to-element offset in _OffsetX/_OffsetY and sets _MouseDown on
' the form, and both mouse handlers do nothing while MuliplyingContent is set.
Partial Public Class frmEditEtichetteNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Wired to both the tree and the preview panel, so the arrow keys work whichever of the two
    ''' has focus. Without Shift an arrow moves the element. With Shift, Up/Down change Height (Size
    ''' for a QR code) and Left/Right change Width (Size for a QR code), while a line's
    ''' Shift+Left/Right moves only its X2 end.
    ''' </summary>
    Private Sub TreeViewElements_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles TreeViewElements.KeyDown, pnlPreview.KeyDown
        If Not SelectedElement Is Nothing Then
            ' e.KeyValue is the integer key code, compared here against the Keys enumeration
            ' values.
            Select Case e.KeyValue
                Case Keys.Up
                    Select Case True
                        Case TypeOf (SelectedElement) Is LineElement
                            Dim linea As LineElement = SelectedElement
                            ' A line moves only while both endpoints are above zero, so it stops
                            ' as a whole as soon as either end reaches the top. With Y1 = 0 and Y2
                            ' = 10, nothing moves.
                            If linea.Y1 > 0 And linea.Y2 > 0 Then
                                linea.Y1 -= 1
                                linea.Y2 -= 1
                            End If
                        Case TypeOf (SelectedElement) Is TextElement
                            Dim testo As TextElement = SelectedElement
                            If testo.Y > 0 Then
                                testo.Y -= 1
                            End If
                        Case TypeOf (SelectedElement) Is ImageElement
                            Dim img As ImageElement = SelectedElement
                            ' Modifiers must equal Shift exactly, so Ctrl+Shift or Alt+Shift fails
                            ' this test and falls through to the move branch.
                            If e.Modifiers = Keys.Shift Then
                                ' The empty Catch swallows any exception raised while reading or
                                ' setting the size, and the handler carries on to the editor sync
                                ' and repaint below.
                                Try
                                    ' Height is only reduced while it is above zero, so repeated
                                    ' Shift+Up stops at 0.
                                    If img.Height > 0 Then
                                        img.Height -= 1
                                    End If
                                Catch ex As Exception

                                End Try
                            Else
                                If img.Y > 0 Then
                                    img.Y -= 1
                                End If
                            End If

                        Case TypeOf (SelectedElement) Is BoxElement
                            Dim box As BoxElement = SelectedElement
                            If e.Modifiers = Keys.Shift Then
                                Try
                                    If box.Height > 0 Then
                                        box.Height -= 1
                                    End If
                                Catch ex As Exception

                                End Try
                            Else
                                If box.Y > 0 Then
                                    box.Y -= 1
                                End If
                            End If

                        Case TypeOf (SelectedElement) Is QRCodeElement
                            Dim qr As QRCodeElement = SelectedElement
                            If e.Modifiers = Keys.Shift Then
                                Try
                                    ' Shift+Up and Shift+Left both shrink the QR code, because it
                                    ' has one Size value rather than a separate width and height.
                                    If qr.Size > 0 Then
                                        qr.Size -= 1
                                    End If
                                Catch ex As Exception

                                End Try
                            Else
                                If qr.Y > 0 Then
                                    qr.Y -= 1
                                End If
                            End If
                    End Select
                Case Keys.Down
                    Select Case True
                        Case TypeOf (SelectedElement) Is LineElement
                            Dim linea As LineElement = SelectedElement
                            ' The limit is the preview control's height divided by Zoom, so it is
                            ' compared in element coordinates.
                            If linea.Y1 < pnlPreview.Height / Zoom And linea.Y2 < pnlPreview.Height / Zoom Then
                                ' With pnlPreview.Height 400 and Zoom 2 the limit is 200: Y1 = 199
                                ' moves to 200, then the test fails and further presses do
                                ' nothing.
                                linea.Y1 += 1
                                linea.Y2 += 1
                            End If

                        Case TypeOf (SelectedElement) Is BoxElement
                            Dim box As BoxElement = SelectedElement
                            If e.Modifiers = Keys.Shift Then
                                Try
                                    If box.Height > 0 Then
                                        box.Height += 1
                                    End If
                                Catch ex As Exception

                                End Try
                            Else
                                ' Only the top edge Y is tested against the limit, so a box's
                                ' lower part can extend past the visible preview area.
                                If box.Y < pnlPreview.Height / Zoom Then
                                    box.Y += 1
                                End If
                            End If

                        Case TypeOf (SelectedElement) Is TextElement
                            Dim testo As TextElement = SelectedElement
                            If testo.Y < pnlPreview.Height / Zoom Then
                                testo.Y += 1
                            End If
                        Case TypeOf (SelectedElement) Is ImageElement
                            Dim img As ImageElement = SelectedElement
                            If e.Modifiers = Keys.Shift Then
                                Try
                                    If img.Height > 0 Then
                                        img.Height += 1
                                    End If
                                Catch ex As Exception

                                End Try
                            Else
                                If img.Y < pnlPreview.Height / Zoom Then
                                    img.Y += 1
                                End If
                            End If
                        Case TypeOf (SelectedElement) Is QRCodeElement
                            Dim qr As QRCodeElement = SelectedElement
                            If e.Modifiers = Keys.Shift Then
                                Try
                                    If qr.Size > 0 Then
                                        qr.Size += 1
                                    End If
                                Catch ex As Exception

                                End Try
                            Else
                                If qr.Y < pnlPreview.Height / Zoom Then
                                    qr.Y += 1
                                End If
                            End If
                    End Select
                Case Keys.Left
                    Select Case True
                        Case TypeOf (SelectedElement) Is LineElement
                            Dim linea As LineElement = SelectedElement
                            If e.Modifiers = Keys.Shift Then
                                ' Shift+Left moves only the X2 end, with no lower bound, so the
                                ' line's horizontal extent changes while X1 stays put.
                                linea.X2 -= 1
                            Else
                                ' A plain move keeps both endpoints together. It is blocked if
                                ' either X is at 0, so the segment keeps its length and direction.
                                If linea.X1 > 0 And linea.X2 > 0 Then
                                    linea.X1 -= 1
                                    linea.X2 -= 1
                                End If
                            End If
                        Case TypeOf (SelectedElement) Is BoxElement
                            Dim box As BoxElement = SelectedElement
                            If e.Modifiers = Keys.Shift Then
                                Try
                                    If box.Width > 0 Then
                                        box.Width -= 1
                                    End If
                                Catch ex As Exception

                                End Try
                            Else
                                If box.X > 0 Then
                                    box.X -= 1
                                End If
                            End If


                        Case TypeOf (SelectedElement) Is ImageElement
                            Dim img As ImageElement = SelectedElement
                            If e.Modifiers = Keys.Shift Then
                                Try
                                    If img.Width > 0 Then
                                        img.Width -= 1
                                    End If
                                Catch ex As Exception

                                End Try
                            Else
                                If img.X > 0 Then
                                    img.X -= 1
                                End If
                            End If
                        Case TypeOf (SelectedElement) Is TextElement
                            Dim testo As TextElement = SelectedElement
                            If testo.X > 0 Then
                                testo.X -= 1
                            End If
                        Case TypeOf (SelectedElement) Is QRCodeElement
                            Dim qr As QRCodeElement = SelectedElement
                            If e.Modifiers = Keys.Shift Then
                                Try
                                    If qr.Size > 0 Then
                                        qr.Size -= 1
                                    End If
                                Catch ex As Exception

                                End Try
                            Else
                                If qr.X > 0 Then
                                    qr.X -= 1
                                End If
                            End If


                        ' Any other element type is reached through late binding on its width and
                        ' X members. Only the width change sits inside a Try.
                        Case Else
                            If e.Modifiers = Keys.Shift Then
                                Try
                                    If SelectedElement.width > 0 Then
                                        SelectedElement.width -= 1
                                    End If
                                Catch ex As Exception

                                End Try
                            Else
                                If SelectedElement.x > 0 Then
                                    SelectedElement.X -= 1
                                End If
                            End If
                    End Select
                Case Keys.Right
                    Select Case True
                        Case TypeOf (SelectedElement) Is LineElement
                            Dim linea As LineElement = SelectedElement
                            If e.Modifiers = Keys.Shift Then
                                ' Shift+Right lengthens the line rightwards by moving X2 alone,
                                ' without any limit check.
                                linea.X2 += 1
                            Else
                                ' Both ends must be left of the panel width divided by Zoom. With
                                ' Width 600 and Zoom 1.5 the limit is 400, so an end at 400 stops
                                ' the move.
                                If linea.X1 < pnlPreview.Width / Zoom And linea.X2 < pnlPreview.Width / Zoom Then
                                    linea.X1 += 1
                                    linea.X2 += 1
                                End If
                            End If

                        Case TypeOf (SelectedElement) Is TextElement
                            Dim testo As TextElement = SelectedElement
                            If testo.X < pnlPreview.Width / Zoom Then
                                testo.X += 1
                            End If
                        Case TypeOf (SelectedElement) Is ImageElement
                            Dim img As ImageElement = SelectedElement
                            If e.Modifiers = Keys.Shift Then
                                Try
                                    If img.Width < pnlPreview.Width Then
                                        img.Width += 1
                                    End If
                                Catch ex As Exception

                                End Try
                            Else
                                If img.X < pnlPreview.Width / Zoom Then
                                    img.X += 1
                                End If
                            End If

                        Case TypeOf (SelectedElement) Is BoxElement
                            Dim box As BoxElement = SelectedElement
                            If e.Modifiers = Keys.Shift Then
                                Try
                                    If box.Width < pnlPreview.Width Then
                                        box.Width += 1
                                    End If
                                Catch ex As Exception

                                End Try
                            Else
                                If box.X < pnlPreview.Width / Zoom Then
                                    box.X += 1
                                End If
                            End If


                        Case TypeOf (SelectedElement) Is QRCodeElement
                            Dim qr As QRCodeElement = SelectedElement
                            If e.Modifiers = Keys.Shift Then
                                Try
                                    If qr.Size < pnlPreview.Width Then
                                        qr.Size += 1
                                    End If
                                Catch ex As Exception

                                End Try
                            Else
                                If qr.X < pnlPreview.Width / Zoom Then
                                    qr.X += 1
                                End If
                            End If

                        Case Else
                            If e.Modifiers = Keys.Shift Then
                                Try
                                    If SelectedElement.width < pnlPreview.Width Then
                                        SelectedElement.width += 1
                                    End If
                                Catch ex As Exception

                                End Try
                            Else
                                If SelectedElement.x < pnlPreview.Width / Zoom Then
                                    SelectedElement.X += 1
                                End If
                            End If
                    End Select
                Case Keys.Delete
                    ' Delete reuses the toolbar delete handler, passing Me and Nothing as its
                    ' arguments, so deletion follows the same path as the button.
                    ToolStripButtonDelete_Click(Me, Nothing)
            End Select
        End If
        ' This copy/paste block runs even with no element selected. Ctrl+C then simply stores
        ' Nothing.
        Select Case e.KeyValue
            Case Keys.C
                ' Only a reference to the selected element is kept. The clone is made at paste
                ' time, so edits made after Ctrl+C show up in the pasted copy.
                If e.Control Then CopyElement = SelectedElement
            Case Keys.V
                If e.Control = True And Not CopyElement Is Nothing Then
                    ' The clone is appended, and the following lines rely on it being the last
                    ' item of Elements.
                    LabelDocument.Elements.AddElement(CopyElement.clone)
                    If TypeOf LabelDocument.Elements(LabelDocument.Elements.Count - 1) Is LineElement Then
                        Dim linea As LineElement = LabelDocument.Elements(LabelDocument.Elements.Count - 1)
                        ' The line keeps its length and direction while its start moves to (5,5).
                        ' A copied line from (20,30) to (120,30) gives dx = 100 and dy = 0, so it
                        ' is pasted from (5,5) to (105,5).
                        Dim dx As Integer = linea.X2 - linea.X1
                        Dim dy As Integer = linea.Y2 - linea.Y1
                        linea.X1 = 5
                        linea.Y1 = 5
                        linea.X2 = linea.X1 + dx
                        linea.Y2 = linea.Y1 + dy
                    Else
                        ' Every non-line element is pasted with its X,Y origin at (5,5), whatever
                        ' the original position.
                        LabelDocument.Elements(LabelDocument.Elements.Count - 1).X = 5
                        LabelDocument.Elements(LabelDocument.Elements.Count - 1).Y = 5
                    End If

                    pnlPreview.Invalidate()

                    ' The code takes Nodes(0).LastNode as the pasted element, so it depends on the
                    ' rebuilt tree listing the elements under the first root node in collection
                    ' order.
                    RefreshTreeView()
                    SelectedElement = TreeViewElements.Nodes(0).LastNode.Tag
                    TreeViewElements.SelectedNode = TreeViewElements.Nodes(0).LastNode
                    TreeViewElements.Focus()
                    ' Clearing CopyElement means each Ctrl+C allows exactly one Ctrl+V.
                    CopyElement = Nothing
                End If
        End Select

        ' Runs after every key, including keys that changed nothing, so the editor control always
        ' points at the current SelectedElement.
        Select Case True
            Case TypeOf (SelectedElement) Is TextElement
                Dim testo As TextElement = SelectedElement
                UText1.Testo = testo
            Case TypeOf (SelectedElement) Is ImageElement
                Dim img As ImageElement = SelectedElement
                UImage1.Image = img
            Case TypeOf (SelectedElement) Is BoxElement
                Dim box As BoxElement = SelectedElement
                UBox1.Box = box
            Case TypeOf (SelectedElement) Is LineElement
                Dim linea As LineElement = SelectedElement
                ULine1.Line = linea
            Case TypeOf (SelectedElement) Is QRCodeElement
                Dim qr As QRCodeElement = SelectedElement
                UQrCode1.Qr = qr
        End Select
        pnlPreview.Invalidate()

        ' Marking every key handled, including keys not listed above, stops the tree or panel from
        ' also doing its default key handling.
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Appends the name of the macro chosen in cbMacros to the selected element's content. For a
    ''' text element that is the editor's Testo.Text, for an image both the Macro property and the
    ''' txtMacro box, and for a QR code its Testo. Other element types change nothing, but pictures
    ''' and the tree are still refreshed.
    ''' </summary>
    Private Sub btnSetMacro_Click_1(sender As Object, e As EventArgs) Handles btnSetMacro.Click
        If Not cbMacros.SelectedItem Is Nothing AndAlso Not SelectedElement Is Nothing Then
            ' Dispatch uses the full type name string, so it matches only these exact classes in
            ' the PrinterInterface namespace.
            Select Case SelectedElement.GetType.ToString
                Case "PrinterInterface.TextElement"
                    If cbMacros.SelectedItem Is Nothing Then Exit Sub
                    UText1.Testo.Text &= CType(cbMacros.SelectedItem, Common.stMacro).Name
                    ' Resetting SelectedIndex to -1 clears the combo, so the same macro must be
                    ' picked again before it can be appended a second time.
                    cbMacros.SelectedIndex = -1
                    UText1.Refresh()
                Case "PrinterInterface.ImageElement"
                    If cbMacros.SelectedItem Is Nothing Then Exit Sub
                    UImage1.Image.Macro &= CType(cbMacros.SelectedItem, Common.stMacro).Name
                    ' The image's Macro property and the txtMacro box are appended separately,
                    ' which keeps the two in step.
                    UImage1.txtMacro.Text &= CType(cbMacros.SelectedItem, Common.stMacro).Name
                    cbMacros.SelectedIndex = -1
                    UImage1.Refresh()
                Case "PrinterInterface.QRCodeElement"
                    If cbMacros.SelectedItem Is Nothing Then Exit Sub
                    UQrCode1.Qr.Testo &= CType(cbMacros.SelectedItem, Common.stMacro).Name
                    cbMacros.SelectedIndex = -1
                    UQrCode1.Refresh()
            End Select

            RefreshPictures()
            RefreshTreeView()
        End If
    End Sub

    ''' <summary>
    ''' Hit-tests every element at the pressed point. Each hit overwrites SelectedElement and the
    ''' offsets, so with overlapping elements the last hit in collection order is selected unless
    ''' one is picked from the menu.
    ''' </summary>
    Private Sub pnlPreview_MouseDown(sender As Object, e As MouseEventArgs) Handles pnlPreview.MouseDown
        If MuliplyingContent Then Exit Sub
        Dim elements As New List(Of Object)
        ' Clearing first means a press on empty space leaves nothing selected.
        SelectedElement = Nothing
        ' Creates an empty Elements collection for a document that has none, so the loop below can
        ' run.
        If LabelDocument.Elements Is Nothing Then LabelDocument.Elements = New Elements
        For Each elem In LabelDocument.Elements
            Select Case True
                Case TypeOf (elem) Is LineElement
                    Dim line As LineElement = elem
                    If isMouseOverElement(line, New Point(e.X, e.Y), Zoom) Then
                        SelectedElement = line
                        ' Offsets are kept in element units. At Zoom 2, a press at (100,60) on a
                        ' line starting at (40,20) gives offsets of 10 and 10; for a line they are
                        ' measured from the X1,Y1 end.
                        _OffsetX = (e.X / Zoom) - line.X1
                        _OffsetY = (e.Y / Zoom) - line.Y1

                        elements.Add(line)
                    End If
                Case TypeOf (elem) Is BoxElement
                    Dim box As BoxElement = elem
                    If isMouseOverElement(box, New Point(e.X, e.Y), Zoom) Then
                        SelectedElement = box
                        _OffsetX = (e.X / Zoom) - box.X
                        _OffsetY = (e.Y / Zoom) - box.Y
                        elements.Add(box)
                    End If
                Case TypeOf (elem) Is TextElement
                    Dim testo As TextElement = elem
                    If isMouseOverElement(testo, New Point(e.X, e.Y), Zoom) Then
                        SelectedElement = testo
                        ' Only a text element is pushed into its editor here. The other editors
                        ' are synced by the key handler.
                        UText1.Testo = testo
                        _OffsetX = (e.X / Zoom) - testo.X
                        _OffsetY = (e.Y / Zoom) - testo.Y
                        elements.Add(testo)
                    End If
                Case TypeOf (elem) Is ImageElement
                    Dim img As ImageElement = CType(elem, ImageElement)
                    If isMouseOverElement(img, New Point(e.X, e.Y), Zoom) Then
                        SelectedElement = img
                        _OffsetX = (e.X / Zoom) - img.X
                        _OffsetY = (e.Y / Zoom) - img.Y
                        elements.Add(img)
                    End If
                Case TypeOf (elem) Is QRCodeElement
                    Dim qr As QRCodeElement = elem
                    If isMouseOverElement(qr, New Point(e.X, e.Y), Zoom) Then
                        SelectedElement = qr
                        _OffsetX = (e.X / Zoom) - qr.X
                        _OffsetY = (e.Y / Zoom) - qr.Y
                        elements.Add(qr)
                    End If
                Case Else
                    ' Elements of any other type are skipped and can never be selected by the
                    ' mouse.
                    Continue For
            End Select
        Next
        ' The number of hits decides the outcome: none deselects, one selects the matching tree
        ' node, several open a pick-list menu.
        Select Case elements.Count
            Case 0
                SelectedElement = Nothing
                TreeViewElements.SelectedNode = Nothing
            Case 1
                If Not SelectedElement Is Nothing Then
                    ' Only the children of the first root node are searched, matched by reference
                    ' on the node's Tag.
                    For Each tn As TreeNode In TreeViewElements.Nodes(0).Nodes
                        If tn.Tag Is SelectedElement Then
                            TreeViewElements.SelectedNode = tn
                            TreeViewElements.Focus()
                            Exit For
                        End If
                    Next
                Else
                    TreeViewElements.SelectedNode = Nothing
                End If

            Case Is > 1
                ' The menu is rebuilt on every ambiguous press, with one item per hit labelled by
                ' its type name and carrying the element in Tag for ToolStripItemElement_Click.
                ContextMenuStrip1.Items.Clear()
                For Each obj In elements
                    Dim elem As ToolStripItem = ContextMenuStrip1.Items.Add(obj.GetType.Name)
                    elem.Tag = obj
                    AddHandler elem.Click, AddressOf ToolStripItemElement_Click
                Next
                ' Cursor.Position is in screen coordinates, which is what Show expects for placing
                ' the menu at the pointer.
                ContextMenuStrip1.Show(Cursor.Position)
        End Select
        ' DoJob runs for every press that got past the MuliplyingContent check, after the
        ' selection is settled. _MouseDown is set last.
        DoJob()
        _MouseDown = True

    End Sub

    Private Sub pnlPreview_MouseLeave(sender As Object, e As EventArgs) Handles pnlPreview.MouseLeave
        If MuliplyingContent Then Exit Sub
    End Sub

End Class
