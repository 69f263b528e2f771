' Lets the user tile a label's elements into a grid of copies inside one document, and also
' handles deleting, size presets, selection and painting. The multiply toolbar button saves the
' current elements in _OriginalMultiplierElements and opens the multiply panel. Each change to a
' copy count or offset rebuilds LabelDocument.Elements from that saved list and adds fresh clones.
' OK keeps the result and Abort puts the saved list back. Both close the panel and turn the
' toolstrip back on. Selecting a tree node sends its element to the matching editor control, and
' the preview panel draws the document at the current Zoom.
Imports System.Drawing.Drawing2D
Partial Public Class frmEditEtichetteNew
    Inherits System.Windows.Forms.Form


#Region " Multiply Material "

    ''' <summary>
    ''' Clones each text, line, image, box and QR element once per grid cell except cell (0,0),
    ''' which the original already fills, and moves each clone by X*XOffset and Y*YOffset. For
    ''' example, with XGridSize=2, YGridSize=3, XOffset=50 and YOffset=30, a text at (10,5) gets
    ''' five clones at (60,5), (10,35), (60,35), (10,65) and (60,65). Elements of any other type are
    ''' not copied, and a grid size of 0 or 1 on both axes adds nothing.
    ''' </summary>
    Private Sub GenerateMultipileLabel(ByRef _Label As IDocument, XGridSize As Integer, YGridSize As Integer, XOffset As Integer, YOffset As Integer)

        Dim text As TextElement = Nothing
        Dim line As LineElement = Nothing
        Dim image As ImageElement = Nothing
        Dim box As BoxElement = Nothing
        Dim qrcode As QRCodeElement = Nothing

        ' Clones are collected here and added after the loop, so _Label.Elements is never changed
        ' while it is being enumerated.
        Dim ListAdded As New List(Of Object)

        For Each obj In _Label.Elements

            If TypeOf obj Is TextElement Then
                text = obj
                For Y As Integer = 0 To YGridSize - 1
                    For X As Integer = 0 To XGridSize - 1
                        ' Skips the origin cell so the original element is not duplicated on top
                        ' of itself.
                        If Y > 0 Or X > 0 Then


                            Dim textClone = text.Clone
                            With textClone
                                .X += X * XOffset
                                .Y += Y * YOffset
                            End With
                            ListAdded.Add(textClone)
                        End If
                    Next
                Next
            End If

            If TypeOf obj Is LineElement Then
                line = obj
                For Y As Integer = 0 To YGridSize - 1
                    For X As Integer = 0 To XGridSize - 1
                        If Y > 0 Or X > 0 Then

                            ' Both endpoints move by the same amount, so each cloned line keeps
                            ' its length and angle.
                            Dim lineClone = line.Clone
                            With lineClone
                                .X1 += X * XOffset
                                .Y1 += Y * YOffset
                                .X2 += X * XOffset
                                .Y2 += Y * YOffset
                            End With
                            ListAdded.Add(lineClone)
                        End If
                    Next
                Next
            End If

            If TypeOf obj Is ImageElement Then
                image = obj
                For Y As Integer = 0 To YGridSize - 1
                    For X As Integer = 0 To XGridSize - 1
                        If Y > 0 Or X > 0 Then


                            Dim imageClone = image.Clone
                            With imageClone
                                .X += X * XOffset
                                .Y += Y * YOffset
                            End With
                            ListAdded.Add(imageClone)
                        End If
                    Next
                Next
            End If


            If TypeOf obj Is BoxElement Then
                box = obj
                For Y As Integer = 0 To YGridSize - 1
                    For X As Integer = 0 To XGridSize - 1
                        If Y > 0 Or X > 0 Then

                            Dim boxClone = box.Clone
                            With boxClone
                                .X += X * XOffset
                                .Y += Y * YOffset
                            End With
                            ListAdded.Add(boxClone)
                        End If
                    Next
                Next
            End If

            If TypeOf obj Is QRCodeElement Then
                qrcode = obj
                For Y As Integer = 0 To YGridSize - 1
                    For X As Integer = 0 To XGridSize - 1
                        If Y > 0 Or X > 0 Then

                            Dim qrCodeClone = qrcode.Clone
                            With qrCodeClone
                                .X += X * XOffset
                                .Y += Y * YOffset
                            End With
                            ListAdded.Add(qrCodeClone)
                        End If
                    Next
                Next
            End If
        Next


        ' Added only after every original has been visited, so the new clones are never cloned
        ' again in the same call.
        For Each obj In ListAdded
            _Label.Elements.Add(obj)
        Next


    End Sub
    ''' <summary>
    ''' Rebuilds from the snapshot on every call, so repeated value changes replace the earlier
    ''' copies rather than stacking them. The snapshot must already be filled by
    ''' ToolStripButtonGridMultiply_Click. The numeric control values are narrowed to Integer when
    ''' they are passed in.
    ''' </summary>
    Private Sub RefreshMultipliedLabel()

        ' The document gets back the same element objects as the snapshot, not copies.
        LabelDocument.Elements.Clear()
        LabelDocument.Elements.AddRange(_OriginalMultiplierElements)


        GenerateMultipileLabel(LabelDocument, nudXCopies.Value, nudYCopies.Value, nudXOffset.Value, nudYOffset.Value)

        pnlPreview.Refresh()

    End Sub

    ''' <summary>
    ''' Asks for confirmation and then removes the selected node's element from the document. The
    ''' root node (Nodes(0)) can never be deleted.
    ''' </summary>
    Private Sub DropSelectedItem()
        If TreeViewElements.SelectedNode IsNot Nothing Then
            If Not TreeViewElements.SelectedNode Is TreeViewElements.Nodes(0) Then
                Dim MessageText As String = String.Empty
                Try
                    MessageText = "Really delete"
                    ' The message depends on the tag's type. An unknown tag leaves through Exit
                    ' Sub without a dialog, but the Finally block still runs.
                    Select Case True
                        Case TypeOf TreeViewElements.SelectedNode.Tag Is TextElement
                            MessageText &= " text '" & CType(TreeViewElements.SelectedNode.Tag, TextElement).Text & "' "

                        Case TypeOf TreeViewElements.SelectedNode.Tag Is LineElement
                            MessageText &= " line "

                        Case TypeOf TreeViewElements.SelectedNode.Tag Is BoxElement
                            MessageText &= " box "

                        Case TypeOf TreeViewElements.SelectedNode.Tag Is ImageElement
                            MessageText &= " image "
                        Case TypeOf TreeViewElements.SelectedNode.Tag Is String
                            MessageText &= " text " & CType(TreeViewElements.SelectedNode.Tag, String)

                        Case TypeOf TreeViewElements.SelectedNode.Tag Is QRCodeElement
                            MessageText &= " QrCode "

                        Case Else
                            Exit Sub

                    End Select
                    MessageText &= "from list ?"
                    If MessageBox.Show(MessageText, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Warning) = Windows.Forms.DialogResult.Yes Then

                        ' Remove returns False when the object is not in the collection. That
                        ' result becomes an exception, which the Catch block shows as an error
                        ' box.
                        Dim result = LabelDocument.Elements.Remove(TreeViewElements.SelectedNode.Tag)

                        If result = False Then Throw New Exception("Error removing item")

                    End If
                Catch ex As Exception
                    MessageBox.Show(ex.Message & vbNewLine & ex.StackTrace, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Finally
                    ' Runs whether the user answers Yes or No, and after an error too, so the tree
                    ' and previews always match the document.
                    RefreshTreeView()
                    RefreshPictures()
                End Try

            End If
        End If
    End Sub


    ''' <summary>
    ''' One handler serves all four numeric controls. The label is rebuilt only while the
    ''' MuliplyingContent flag is set.
    ''' </summary>
    Private Sub nudXCopies_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles nudXCopies.ValueChanged, nudYCopies.ValueChanged, nudXOffset.ValueChanged, nudYOffset.ValueChanged
        If MuliplyingContent Then RefreshMultipliedLabel()
    End Sub

    ''' <summary>
    ''' Keeps the generated clones in the document. The tree is rebuilt so the new elements appear
    ''' as nodes.
    ''' </summary>
    Private Sub bntMultiplyOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bntMultiplyOk.Click
        RefreshTreeView()
        tsWIndows.Enabled = True
        pnlMultiplyContent.Visible = False
    End Sub

    ''' <summary>
    ''' Throws away the generated clones by putting the snapshot taken when the panel opened back
    ''' into the document.
    ''' </summary>
    Private Sub btnMultiplyAbort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMultiplyAbort.Click
        LabelDocument.Elements.Clear()
        LabelDocument.Elements.AddRange(_OriginalMultiplierElements)
        pnlPreview.Refresh()

        tsWIndows.Enabled = True
        pnlMultiplyContent.Visible = False
    End Sub



    ''' <summary>
    ''' Mostra il form per la generazione di etichette multiple all'interno di un unico modulo.
    ''' </summary>
    Private Sub ToolStripButtonGridMultiply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonGridMultiply.Click
        ' The toolstrip is disabled while the multiply panel is open, and the selection is
        ' cleared, so no element is edited while the grid is being generated.
        tsWIndows.Enabled = False
        SelectedElement = Nothing
        TreeViewElements.SelectedNode = Nothing
        pnlPreview.Refresh()

        ' Holds references to the current elements. Later rebuilds start from this list.
        _OriginalMultiplierElements.Clear()
        For Each obj In LabelDocument.Elements
            _OriginalMultiplierElements.Add(obj)
        Next


        RefreshMultipliedLabel()


        pnlMultiplyContent.Visible = True
        pnlMultiplyContent.BringToFront()
    End Sub

#End Region

    ''' <summary>
    ''' When the chosen item is a DataRowView, its Height and Width columns are copied into the size
    ''' controls. Other items leave the size unchanged, but the pictures are still refreshed.
    ''' </summary>
    Private Sub sycbStandardSizes_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbStandardSizes.SelectedValueChanged
        Dim card As DataRowView
        If TypeOf cbStandardSizes.SelectedItem Is DataRowView Then
            card = cbStandardSizes.SelectedItem

            nudHeight.Value = CType(card("Height"), Integer)
            nudWidth.Value = CType(card("Width"), Integer)
        End If
        RefreshPictures()

    End Sub

#Region " ToolStrip "

    ''' <summary>
    ''' Paints a vertical gradient background from white at the top to gainsboro at the bottom.
    ''' HighSpeed settings keep the repaint cheap.
    ''' </summary>
    Private Sub ToolStrip1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles tsWIndows.Paint
        e.Graphics.CompositingQuality = CompositingQuality.HighSpeed
        e.Graphics.SmoothingMode = SmoothingMode.HighSpeed

        Using LinearBrush As New LinearGradientBrush(tsWIndows.ClientRectangle, Color.White, Color.Gainsboro, LinearGradientMode.Vertical)
            e.Graphics.FillRectangle(LinearBrush, tsWIndows.ClientRectangle)
        End Using
    End Sub

    ''' <summary>
    ''' The grid is drawn first so the label is painted over it. The panel size is the document size
    ''' times Zoom, for example a 100 by 50 label at Zoom 2 gives a panel 200 wide and 100 high. The
    ''' selected node is passed to the renderer.
    ''' </summary>
    Private Sub pnlPreview_Paint_1(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles pnlPreview.Paint
        If _showGrid Then DrawGrids(e)
        pnlPreview.Height = nudHeight.Value * Zoom
        pnlPreview.Width = nudWidth.Value * Zoom

        Common.GeneraEtichettaWindows(Me, e, DocElements, TreeViewElements.SelectedNode, False, Zoom)
        pnlPreview.BringToFront()
    End Sub

#End Region

    ''' <summary>
    ''' Shows only the editor control that matches the selected tag's type, hides the others, and
    ''' records the element in SelectedElement. The macro panel is enabled for text, image and QR
    ''' elements and disabled for lines and boxes. A tag of any other type leaves the editors as
    ''' they are.
    ''' </summary>
    Private Sub TreeViewElements_AfterSelect(sender As Object, e As System.Windows.Forms.TreeViewEventArgs) Handles TreeViewElements.AfterSelect
        Dim ItemText As TextElement = Nothing
        Dim ItemLine As LineElement = Nothing
        Dim ItemBox As BoxElement = Nothing
        Dim ItemImage As ImageElement = Nothing
        Dim ItemQRCode As QRCodeElement = Nothing

        Try
            Select Case True
                Case TypeOf TreeViewElements.SelectedNode.Tag Is TextElement
                    ItemText = TreeViewElements.SelectedNode.Tag
                    If ItemText Is Nothing Then Throw New Exception("TextElement is nothing")
                    SelectedElement = ItemText
                    UText1.Visible = True
                    UImage1.Visible = False
                    UBox1.Visible = False
                    ULine1.Visible = False
                    UQrCode1.Visible = False
                    UText1.Testo = ItemText
                    pnlMacro.Enabled = True

                Case TypeOf TreeViewElements.SelectedNode.Tag Is LineElement
                    ItemLine = TreeViewElements.SelectedNode.Tag
                    If ItemLine Is Nothing Then Throw New Exception("LineElement is nothing")
                    SelectedElement = ItemLine
                    UText1.Visible = False
                    UImage1.Visible = False
                    UBox1.Visible = False
                    ULine1.Visible = True
                    UQrCode1.Visible = False
                    ULine1.Line = ItemLine
                    pnlMacro.Enabled = False

                Case TypeOf TreeViewElements.SelectedNode.Tag Is BoxElement
                    ItemBox = TreeViewElements.SelectedNode.Tag
                    If ItemBox Is Nothing Then Throw New Exception("BoxElement is nothing")
                    SelectedElement = ItemBox
                    UText1.Visible = False
                    UImage1.Visible = False
                    UBox1.Visible = True
                    ULine1.Visible = False
                    UQrCode1.Visible = False
                    UBox1.Box = ItemBox
                    pnlMacro.Enabled = False

                Case TypeOf TreeViewElements.SelectedNode.Tag Is ImageElement
                    ItemImage = TreeViewElements.SelectedNode.Tag
                    If ItemImage Is Nothing Then Throw New Exception("ImageElement is nothing")
                    SelectedElement = ItemImage
                    UText1.Visible = False
                    UImage1.Visible = True
                    UBox1.Visible = False
                    ULine1.Visible = False
                    UQrCode1.Visible = False
                    UImage1.Image = ItemImage
                    ' The image's Macro value is also copied into the image editor's macro text
                    ' box.
                    UImage1.txtMacro.Text = ItemImage.Macro.ToString
                    pnlMacro.Enabled = True

                Case TypeOf TreeViewElements.SelectedNode.Tag Is QRCodeElement
                    ItemQRCode = TreeViewElements.SelectedNode.Tag
                    If ItemQRCode Is Nothing Then Throw New Exception("QrElement is nothing")
                    SelectedElement = ItemQRCode
                    UText1.Visible = False
                    UImage1.Visible = False
                    UBox1.Visible = False
                    ULine1.Visible = False
                    UQrCode1.Visible = True
                    UQrCode1.Qr = ItemQRCode
                    pnlMacro.Enabled = True
            End Select
        Catch ex As Exception
        End Try
        pnlPreview.Refresh()


    End Sub
End Class
