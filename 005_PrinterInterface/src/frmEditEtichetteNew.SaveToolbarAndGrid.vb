' Edits one label's content and saves it either as an XML file in a source folder or as a row in
' the ETICHETTE table, depending on Common.Source. Toolbar buttons, keys and preview events add,
' delete, copy and paste text, line, barcode, image and QR elements in the element lists of
' _Label. Each added element's Changed event is routed to ElementChanged, so edits redraw the
' preview. SelectedElement and CopyElement carry the current selection and the clipboard between
' the handlers. Also fills the printer, code page and standard size lists, rebuilds the element
' tree, and draws a dashed grid whose spacing follows the unit of measure and the zoom.
Imports System.Drawing.Printing
Imports LanguageInterface

Partial Public Class frmEditEtichetteNew
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Element the delete and copy handlers act on; both handlers do nothing while it is Nothing,
    ''' and a delete resets it to Nothing.
    ''' </summary>
    Protected SelectedElement As Object
    ''' <summary>
    ''' Set by Ctrl+C to the same object as the selection, not a copy. Ctrl+V clones it and leaves
    ''' it set, so each further paste adds another clone. Edits made to the original before pasting
    ''' also appear in the clone.
    ''' </summary>
    Protected CopyElement As Object

    ''' <summary>
    ''' Returns False after any refusal, with Cancel also set to False. Otherwise it returns the
    ''' Cancel value it was given. Name checks run first; then the form's controls are copied into
    ''' _Label, and the serialized label is written to a file or the database.
    ''' </summary>
    Private Function SaveLabel(ByRef Cancel As Boolean) As Boolean
        Dim oldlabelName As String = _Label.Name

        ' A blank or whitespace-only name stops the save before anything is changed or written.
        If txtNome.Text.Trim.Length = 0 Then
            MsgBox(ModuleLanguage.Languages.GetValue("PRI093", "Inserire un nome per l'etichetta."), MsgBoxStyle.Critical)
            Cancel = False
            Exit Function
        End If

        ' For a label that is not new, any existing name, its own included, asks for confirmation.
        ' For example, saving label "A" again under "A" finds A.XML and prompts; answering No
        ' aborts the save.
        If Not Me.IsNew Then
            If Me.CheckExistingName(txtNome.Text) Then
                If MsgBox(ModuleLanguage.Languages.GetValue("PRI094", "Nome etichetta già utilizzato.") & " Sovraschrivere ?", MsgBoxStyle.YesNo) = vbNo Then
                    Cancel = False
                    Exit Function
                End If
            End If
        Else
            ' For a new label, a name already in use is refused outright unless it equals the name
            ' the label had when saving began.
            If CheckExistingName(txtNome.Text) And txtNome.Text.ToString <> oldlabelName Then
                MsgBox(ModuleLanguage.Languages.GetValue("PRI094", "Nome etichetta già utilizzato."), MsgBoxStyle.Critical)
                Cancel = False
                Exit Function
            End If
        End If


        ' Size and elements are copied both to the label and to its WindowsLabel, so both carry
        ' the same width and height.
        _Label.Name = txtNome.Text
        _Label.Width = nudWidth.Value
        _Label.Height = nudHeight.Value

        _Label.WindowsLabel.Width = nudWidth.Value
        _Label.WindowsLabel.Height = nudHeight.Value
        _Label.WindowsLabel.Elements = Me.DocElements

        ' The combo box is bound to the stCodePage list from LoadCodePages, so SelectedItem can be
        ' cast to it directly.
        _Label.CodePage = DirectCast(cbCodePage.SelectedItem, stCodePage).Code
        ' The serial text is always stored as UTF-8 bytes, whichever code page is selected above.
        _Label.SerialText = System.Text.Encoding.UTF8.GetBytes(txtTestoSeriale.CasellaDiTesto.Text)


        Select Case Common.Source
            Case Common.enSource.File
                ' The content is written under the old name and then moved to the new one, so a
                ' save and a rename happen together. A different file already under the new name,
                ' whose overwrite was confirmed above, is deleted first, as File.Move would throw.
                System.IO.File.WriteAllBytes(Common.SourceDir & "\" & oldlabelName & ".XML", GetLabel)
                ' The names are compared in upper case, matching the case-insensitive Windows file
                ' system. A rename that only changes case ("label" to "LABEL") skips the delete,
                ' so it does not remove the file just written.
                If oldlabelName.ToUpper <> _Label.Name.ToUpper Then System.IO.File.Delete(Common.SourceDir & "\" & _Label.Name & ".XML")
                System.IO.File.Move(Common.SourceDir & "\" & oldlabelName & ".XML", Common.SourceDir & "\" & _Label.Name & ".XML")

                If oldlabelName.ToUpper <> _Label.Name.ToUpper Then
                    System.IO.File.Delete(Common.SourceDir & "\" & oldlabelName & ".XML")
                End If

            Case Common.enSource.DB
                Dim SQL As String = String.Empty
                ' A new label first gets a row holding only its name. The UPDATE below, keyed on
                ' the name the label had when saving began (for a new label, the name just
                ' inserted), then writes the name and the content.
                If IsNew Then
                    Dim SQLInsert As String = "INSERT INTO ETICHETTE(ETI_NOME) VALUES(" & txtNome.QueryValue & ")"
                    Common.Dm.ExecuteCommand(SQLInsert)
                    ' From here on the UPDATE finds the new row by the name just inserted.
                    oldlabelName = _Label.Name
                End If

                ' The two branches differ only in the placeholder for the content: "?" for one
                ' kind of connection, "@Contenuto" for the other. Both pass the bytes under the
                ' parameter name "@Contenuto". Single quotes in the old name are doubled to keep
                ' the literal intact.
                If Common.IsSQLdb(Common.Dm.ConnectionString) Then
                    SQL = "UPDATE ETICHETTE SET ETI_NOME=" & txtNome.QueryValue & ", ETI_CONTENUTO=? WHERE ETI_NOME='" & oldlabelName.Replace("'", "''") & "'"
                    Common.Dm.ExecuteCommand(SQL, "@Contenuto", GetLabel)
                Else
                    SQL = "UPDATE ETICHETTE SET ETI_NOME=" & txtNome.QueryValue & ", ETI_CONTENUTO=@Contenuto WHERE ETI_NOME='" & oldlabelName.Replace("'", "''") & "'"
                    Common.Dm.ExecuteCommand(SQL, "@Contenuto", GetLabel)
                End If

        End Select

        ' Passes back the caller's Cancel unchanged, because every path that alters it exits
        ' earlier.
        SaveLabel = Cancel
    End Function

    ''' <summary>
    ''' Reports whether a label with this name exists in the current source. In file mode the folder
    ''' is scanned; in database mode a lookup by ETI_NOME is run. Both ignore surrounding spaces,
    ''' and file mode also ignores case.
    ''' </summary>
    Private Function CheckExistingName(ByVal NameToCheck As String) As Boolean
        Dim Exist As Boolean = False

        Select Case Common.Source
            Case Common.enSource.File

                Dim DirInfo As New System.IO.DirectoryInfo(Common.SourceDir)
                For Each fInfo As System.IO.FileInfo In DirInfo.GetFiles
                    ' For example, "Box " becomes "BOX.XML" and matches a file named box.xml. The
                    ' loop keeps going after a match, but the result stays True.
                    If fInfo.Name.ToUpper.Trim = NameToCheck.ToUpper.Trim & ".XML" Then Exist = True
                Next


            Case Common.enSource.DB
                Dim Name As Object = Common.Dm.ExecuteScalar(String.Format("SELECT ETI_NOME FROM ETICHETTE WHERE ETI_NOME='{0}'", NameToCheck.Trim.Replace("'", "''")))
                ' Any non-Nothing scalar counts as a match; the value itself is not examined.
                If Name IsNot Nothing Then Exist = True
        End Select

        Return Exist
    End Function

    ''' <summary>
    ''' Shared handler for the Changed event of every element added in this form; it redraws the
    ''' whole label, not only the sender.
    ''' </summary>
    Private Sub ElementChanged(sender As Object, e As System.EventArgs)
        Me.ULabelPreview1.Redraw(_Label)
    End Sub

    ''' <summary>
    ''' Serialized label bytes used as content for both the XML file and the ETI_CONTENUTO column;
    ''' Nothing while no label is loaded.
    ''' </summary>
    Public Function GetLabel() As Byte()
        If _Label Is Nothing Then Return Nothing

        Return _Label.Serialize()
    End Function

    ''' <summary>
    ''' Converts the label size to points through the printer interface and resizes the preview.
    ''' Nothing happens until a printer interface is set.
    ''' </summary>
    Private Sub LabelSizeChanged()
        If _MyPrinterInterface IsNot Nothing Then
            ULabelPreview1.LabelWidth = _MyPrinterInterface.GetPointsSize(New Size(_Label.Width, _Label.Height)).Width
            ULabelPreview1.LabelHeight = _MyPrinterInterface.GetPointsSize(New Size(_Label.Width, _Label.Height)).Height
            ULabelPreview1.Redraw(_Label)
        End If
    End Sub

    ''' <summary>
    ''' The list order is the order shown in the combo box. SaveLabel stores the Code of the chosen
    ''' entry, so the codes here are the values written to the label.
    ''' </summary>
    Private Sub LoadCodePages()
        Dim g As New List(Of stCodePage)
        g.Add(New stCodePage("1250", "Central Europe"))
        g.Add(New stCodePage("1251", "Cyrillic"))
        g.Add(New stCodePage("1252", "Latin I"))
        g.Add(New stCodePage("1253", "Greek"))
        g.Add(New stCodePage("1254", "Turkish"))
        g.Add(New stCodePage("1255", "Hebrew"))
        g.Add(New stCodePage("1256", "Arabic"))
        g.Add(New stCodePage("1257", "Baltic"))
        g.Add(New stCodePage("1258", "Vietnam"))
        g.Add(New stCodePage("932", "Japanese Shift-JIS"))
        g.Add(New stCodePage("936", "Simplified Chinese GBK"))
        g.Add(New stCodePage("949", "Korean"))
        g.Add(New stCodePage("950", "Traditional Chinese Big5"))
        g.Add(New stCodePage("UTF-8", "UTF 8"))

        cbCodePage.DataSource = g
    End Sub

    ''' <summary>
    ''' Removes the selection from the one list matching its runtime type, then clears the editor
    ''' and redraws. An object of no listed type leaves every list unchanged but is still
    ''' deselected.
    ''' </summary>
    Private Sub EliminaElemento()
        If SelectedElement Is Nothing Then Exit Sub

        If TypeOf SelectedElement Is LabelText Then
            _Label.LabelTextList.Remove(SelectedElement)
        ElseIf TypeOf SelectedElement Is LabelLine Then
            _Label.LabelLineList.Remove(SelectedElement)
        ElseIf TypeOf SelectedElement Is LabelBarcode Then
            _Label.LabelBarcodeList.Remove(SelectedElement)
        ElseIf TypeOf SelectedElement Is LabelImage Then
            _Label.LabelImageList.Remove(SelectedElement)
        ElseIf TypeOf SelectedElement Is LabelQrcode Then
            _Label.LabelQrList.Remove(SelectedElement)
        End If
        SelectedElement = Nothing
        Me.CaricaDatiElemento(Nothing)
        Me.ULabelPreview1.Redraw(_Label)
    End Sub

    ''' <summary>
    ''' The add handlers share one pattern: create the element, subscribe to Changed, add it to its
    ''' list, redraw once by calling ElementChanged directly, then load it into the editor.
    ''' </summary>
    Private Sub tbAddLine_Click(sender As Object, e As System.EventArgs)
        Dim ll As New LabelLine()
        AddHandler ll.Changed, AddressOf ElementChanged

        _Label.LabelLineList.Add(ll)
        ElementChanged(ll, New EventArgs)

        Me.CaricaDatiElemento(ll)
    End Sub

    Private Sub tbAddText_Click(sender As Object, e As System.EventArgs)
        Dim lt As New LabelText(_Label.Model)

        ' Text on this printer model starts with both stretch factors at 9; other models keep the
        ' LabelText defaults.
        If _Label.Model = ClassPrinterInterface.ePrinterModel.TSC_LP542Plus Then
            lt.Stretch_X = 9
            lt.Stretch_Y = 9
        End If

        AddHandler lt.Changed, AddressOf ElementChanged

        _Label.LabelTextList.Add(lt)
        ElementChanged(lt, New EventArgs)

        Me.CaricaDatiElemento(lt)
    End Sub

    Private Sub tbAddImage_Click(sender As Object, e As System.EventArgs)
        Dim li As New LabelImage()
        AddHandler li.Changed, AddressOf ElementChanged
        _Label.LabelImageList.Add(li)
        ElementChanged(li, New EventArgs)

        Me.CaricaDatiElemento(li)
    End Sub

    Private Sub tbAddBarcode_Click(sender As Object, e As System.EventArgs)
        Dim lb As New LabelBarcode
        AddHandler lb.Changed, AddressOf ElementChanged
        _Label.LabelBarcodeList.Add(lb)
        ElementChanged(lb, New EventArgs)

        Me.CaricaDatiElemento(lb)
    End Sub

    Private Sub tbAddQR_Click(sender As Object, e As System.EventArgs)
        Dim lqr As New LabelQrcode
        lqr.Testo = String.Empty
        AddHandler lqr.Changed, AddressOf ElementChanged
        _Label.LabelQrList.Add(lqr)
        ElementChanged(lqr, New EventArgs)

        Me.CaricaDatiElemento(lqr)
    End Sub

    ''' <summary>
    ''' Does the same as EliminaElemento: removes the selection by type, clears the editor and
    ''' redraws.
    ''' </summary>
    Private Sub tbDelete_Click(sender As Object, e As System.EventArgs)
        If SelectedElement Is Nothing Then Exit Sub

        If TypeOf SelectedElement Is LabelText Then
            _Label.LabelTextList.Remove(SelectedElement)
        ElseIf TypeOf SelectedElement Is LabelLine Then
            _Label.LabelLineList.Remove(SelectedElement)
        ElseIf TypeOf SelectedElement Is LabelBarcode Then
            _Label.LabelBarcodeList.Remove(SelectedElement)
        ElseIf TypeOf SelectedElement Is LabelImage Then
            _Label.LabelImageList.Remove(SelectedElement)
        ElseIf TypeOf SelectedElement Is LabelQrcode Then
            _Label.LabelQrList.Remove(SelectedElement)
        End If
        SelectedElement = Nothing
        Me.CaricaDatiElemento(Nothing)
        Me.ULabelPreview1.Redraw(_Label)
    End Sub

    Private Sub tb_MouseEnter(sender As Object, e As System.EventArgs)
        ' Shared by the toolbar buttons; the sender must be a Button, or the cast throws.
        Dim tb As Button = DirectCast(sender, Button)
        tb.BackColor = Color.Yellow
    End Sub

    Private Sub tb_MouseLeave(sender As Object, e As System.EventArgs)
        Dim tb As Button = DirectCast(sender, Button)
        tb.BackColor = Color.White
    End Sub

    Private Sub ULabelPreview1_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles ULabelPreview1.Paint
    End Sub

    Private Sub ULabelPreview1_EndMoving(sender As Object, e As System.EventArgs) Handles ULabelPreview1.EndMoving
        Me.CaricaDatiElemento(Me.ULabelPreview1.SelectedElement)
    End Sub

    Private Sub ULabelPreview1_SelezionatoElemento(sender As PrinterInterface.ULabelPreview, e As Object) Handles ULabelPreview1.SelezionatoElemento
        Me.CaricaDatiElemento(e)
    End Sub

    ''' <summary>
    ''' Delete removes the selection, Ctrl+C stores it, and Ctrl+V pastes a clone of the stored
    ''' element. The preview is redrawn after every key, and the key is marked handled.
    ''' </summary>
    Private Sub ULabelPreview1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles ULabelPreview1.KeyDown
        If SelectedElement IsNot Nothing Then

            Select Case e.KeyValue
                Case Keys.Delete
                    EliminaElemento()
            End Select

        End If

        Select Case e.KeyValue
            Case Keys.C
                If e.Control = True Then
                    ' Ctrl+C with nothing selected sets CopyElement to Nothing, which turns later
                    ' pastes into no-ops.
                    Me.CopyElement = Me.SelectedElement
                End If

            Case Keys.V
                If e.Control = True Then
                    If Me.CopyElement IsNot Nothing Then
                        ' Pasting does not depend on a current selection, only on something having
                        ' been copied.
                        AddElement(Me.CopyElement)
                    End If
                End If

        End Select

        ' This redraw is what shows a pasted element, since AddElement redraws before adding the
        ' clone to its list.
        ULabelPreview1.Redraw(_Label)
        e.Handled = True
    End Sub

    ''' <summary>
    ''' Uses Select Case True so the first TypeOf test that matches picks the list. Each branch
    ''' clones the element, moves the copy to 5,5, redraws, appends it and loads it into the editor.
    ''' </summary>
    Private Sub AddElement(ByVal Element As Object)
        Select Case True

            Case TypeOf Element Is LabelLine
                Dim ll As New LabelLine
                ' Element is typed Object, so Clone is bound at run time. The instance created by
                ' New on the line above is replaced by the clone.
                ll = Element.Clone
                ll.ParentX1 = 5
                ll.ParentY1 = 5
                ll.ParentX2 = 5
                ll.ParentY2 = 5

                ElementChanged(ll, New EventArgs)
                _Label.LabelLineList.Add(ll)
                Me.CaricaDatiElemento(ll)

            Case TypeOf Element Is LabelText
                Dim ll As New LabelText
                ll = Element.Clone
                ll.X = 5
                ll.Y = 5

                ElementChanged(ll, New EventArgs)
                _Label.LabelTextList.Add(ll)
                Me.CaricaDatiElemento(ll)

            Case TypeOf Element Is LabelBarcode
                Dim ll As New LabelBarcode
                ll = Element.Clone
                ll.X = 5
                ll.Y = 5

                ElementChanged(ll, New EventArgs)
                _Label.LabelBarcodeList.Add(ll)
                Me.CaricaDatiElemento(ll)

            Case TypeOf Element Is LabelImage
                Dim ll As New LabelImage
                ll = Element.Clone
                ll.X = 5
                ll.Y = 5

                ElementChanged(ll, New EventArgs)
                _Label.LabelImageList.Add(ll)
                Me.CaricaDatiElemento(ll)

            Case TypeOf Element Is LabelQrcode
                Dim ll As New LabelQrcode
                ll = Element.Clone
                ll.X = 5
                ll.Y = 5

                ElementChanged(ll, New EventArgs)
                _Label.LabelQrList.Add(ll)
                Me.CaricaDatiElemento(ll)

        End Select
    End Sub

    Public Property LabelDocument As Document
        Set(value As Document)
            _document = value
        End Set
        Get
            If Me._document Is Nothing Then
                Return Nothing
            Else
                Return Me._document
            End If
        End Get
    End Property

    ''' <summary>
    ''' The getter gives Nothing while there is no document. The setter only makes sure a document
    ''' and an Elements collection exist.
    ''' </summary>
    Public Property DocElements As Elements
        Set(value As Elements)
            If Me.LabelDocument Is Nothing Then Me.LabelDocument = New Document()

            If Me.LabelDocument.Elements Is Nothing Then
                Me.LabelDocument.Elements = New Elements()
            End If
        End Set
        Get
            If Me.LabelDocument IsNot Nothing Then
                Return Me.LabelDocument.Elements
            Else
                Return Nothing
            End If
        End Get
    End Property

    Private ReadOnly Property MuliplyingContent As Boolean
        Get
            Return pnlMultiplyContent.Visible
        End Get
    End Property

    ''' <summary>
    ''' The trackbar value is divided by 10, so a value of 10 gives a scale of 1.
    ''' </summary>
    Private ReadOnly Property Zoom As Decimal
        Get

            Select Case _Label.LabelType
                Case ClassEtichetta.enLabelType.Windows
                    Return Me.tbZoom.Value / 10

                Case ClassEtichetta.enLabelType.Serial
                    If Me._MyPrinterInterface IsNot Nothing Then
                        ' Serial labels are also scaled by screen pixels per cm over printer dots
                        ' per cm. For example, zoom 10, 96 DPI and 8 dots/mm give 1 ×
                        ' (96/2.54)/(80) ≈ 0.47 screen pixels per printer dot.
                        Return ((Me.tbZoom.Value / 10)) * (Me.ScreenDPI / 2.54 / (_MyPrinterInterface.DotsMMx * 10))
                    Else
                        Return (Me.tbZoom.Value / 10)
                    End If

            End Select


        End Get
    End Property

    ''' <summary>
    ''' Makes sure a document with an element collection exists before its size is read into the
    ''' spin boxes, then sizes the preview panel and applies the unit of measure.
    ''' </summary>
    Private Sub Setup()
        If Me.LabelDocument Is Nothing Then
            Me.LabelDocument = New Document()
            Me.LabelDocument.Elements = New Elements()

        End If

        Me.LoadPrinters()

        ' NumericUpDown.Value throws when set outside Minimum..Maximum, so the maxima are raised
        ' before the document size is assigned.
        Me.nudWidth.Maximum = Int32.MaxValue
        Me.nudHeight.Maximum = Int32.MaxValue

        Me.nudWidth.Value = Me.LabelDocument.Width
        Me.nudHeight.Value = Me.LabelDocument.Height

        Me.ResizePictureBox()

        SetUnitMeasure()
    End Sub

    ''' <summary>
    ''' Lists every installed printer and selects the system default. With no printers installed the
    ''' list stays empty and nothing is selected.
    ''' </summary>
    Private Sub LoadPrinters()
        Dim MyPrinters As PrinterSettings = Nothing
        Dim g As Graphics = Nothing

        Me.cmbPrinter.Items.Clear()

        If PrinterSettings.InstalledPrinters.Count > 0 Then
            For i As Integer = 0 To PrinterSettings.InstalledPrinters.Count - 1
                Me.cmbPrinter.Items.Add(PrinterSettings.InstalledPrinters.Item(i))
                Try
                    MyPrinters = New PrinterSettings()
                    MyPrinters.PrinterName = PrinterSettings.InstalledPrinters.Item(i)
                    If MyPrinters.IsDefaultPrinter Then
                        Me.cmbPrinter.SelectedIndex = i
                    End If
                Catch ex As Exception
                    ' If reading one printer's settings fails, the first entry is selected
                    ' instead. A default found later in the loop still overrides it.
                    Me.cmbPrinter.SelectedIndex = 0
                Finally
                    If Not MyPrinters Is Nothing Then
                        MyPrinters = Nothing
                    End If
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the children of the first root node from the document's elements, one node per
    ''' element with the element as its Tag. The previously selected element is then selected again.
    ''' Errors are swallowed, so a failure leaves a partly filled tree rather than an exception.
    ''' </summary>
    Private Sub RefreshTreeView()
        Dim ParentNode As Object = Nothing

        Me.TreeViewElements.BeginUpdate()
        Try
            Dim SelectedTag As Object = Nothing
            If TreeViewElements.SelectedNode IsNot Nothing Then
                SelectedTag = TreeViewElements.SelectedNode.Tag
            End If

            ' Assumes the tree already has a root node; without one this throws, and the outer
            ' Catch skips the rebuild.
            Me.TreeViewElements.Nodes(0).Nodes.Clear()

            If Me.LabelDocument.Elements IsNot Nothing Then
                For Each ParentNode In Me.DocElements

                    Dim node As Windows.Forms.TreeNode = Nothing

                    Try

                        If TypeOf ParentNode Is TextElement Then

                            Dim element As TextElement = DirectCast(ParentNode, TextElement)

                            If element Is Nothing Then Throw New Exception("TextElement is nothing")

                            node = New Windows.Forms.TreeNode(String.Concat("TextElement [ ", element.Text, " ]"))
                            node.Tag = element

                        ElseIf TypeOf ParentNode Is LineElement Then
                            Dim element As LineElement = DirectCast(ParentNode, LineElement)

                            If element Is Nothing Then Throw New Exception("LineElement is nothing")

                            node = New Windows.Forms.TreeNode("LineElement")
                            node.Tag = element

                        ElseIf TypeOf ParentNode Is BoxElement Then
                            Dim element As BoxElement = DirectCast(ParentNode, BoxElement)

                            If element Is Nothing Then Throw New Exception("BoxElement is nothing")

                            node = New Windows.Forms.TreeNode("BoxElement")
                            node.Tag = element

                        ElseIf TypeOf ParentNode Is ImageElement Then
                            Dim element As ImageElement = DirectCast(ParentNode, ImageElement)

                            If element Is Nothing Then Throw New Exception("ImageElement is nothing")

                            node = New Windows.Forms.TreeNode("ImageElement")
                            node.Tag = element

                        ElseIf TypeOf ParentNode Is QRCodeElement Then
                            Dim element As QRCodeElement = DirectCast(ParentNode, QRCodeElement)

                            If element Is Nothing Then Throw New Exception("QrCodeElement is nothing")

                            node = New Windows.Forms.TreeNode("QrCodeElement")
                            node.Tag = element
                        End If
                    Catch ex As Exception
                        ' An element of an unlisted type, or one whose cast fails, gets no node;
                        ' the Finally adds only nodes that were built.
                        node = Nothing
                    Finally
                        If node IsNot Nothing Then
                            Me.TreeViewElements.Nodes(0).Nodes.Add(node)
                        End If
                        node = Nothing
                    End Try

                Next

                Try
                    If SelectedTag IsNot Nothing Then
                        ' Selection is restored by reference identity with the old Tag. If the
                        ' element was removed, nothing is selected.
                        For Each k As TreeNode In TreeViewElements.Nodes(0).Nodes

                            If k.Tag Is SelectedTag Then
                                TreeViewElements.SelectedNode = k
                            End If
                        Next

                    End If
                Catch ex2 As Exception

                End Try

            End If

        Catch ex As Exception

        Finally
            ' The Finally ensures EndUpdate always pairs with BeginUpdate, so the tree starts
            ' painting again even after an error.
            Me.TreeViewElements.EndUpdate()
            Me.TreeViewElements.ExpandAll()
        End Try
    End Sub


    ''' <summary>
    ''' Sizes the preview panel one-to-one with the document's width and height, then redraws its
    ''' contents.
    ''' </summary>
    Private Sub ResizePictureBox()
        Me.pnlPreview.Width = IIf(LabelDocument IsNot Nothing, LabelDocument.Width, 500)
        Me.pnlPreview.Height = IIf(LabelDocument IsNot Nothing, LabelDocument.Height, 400)
        Me.RefreshPictures()
    End Sub

    Private Sub DoJob()

        Me.RefreshTreeView()
        Me.RefreshPictures()
    End Sub

    ''' <summary>
    ''' Fills the size combo box from a DataTable. Row 0 holds the current document size as
    ''' "Custom", and rows 1 to 4 hold A-series sizes in the same units as the document's width and
    ''' height.
    ''' </summary>
    Private Sub LoadStandardSizes()
        ' The DataSource is detached first because Items.Clear throws while a data source is
        ' bound.
        Me.cbStandardSizes.DataSource = Nothing
        Me.cbStandardSizes.Items.Clear()

        Dim MyStandardSize As New DataTable

        MyStandardSize.Columns.Add("ID")
        MyStandardSize.Columns.Add("Width")
        MyStandardSize.Columns.Add("Height")
        MyStandardSize.Columns.Add("Text")

        Dim MyStandardRow As DataRow = Nothing

        ' Columns were added without a type, so these values are stored as strings and converted
        ' back when compared in isStandardFormat.
        MyStandardRow = MyStandardSize.NewRow
        MyStandardRow.Item("ID") = 0
        MyStandardRow.Item("Width") = Me.LabelDocument.Width
        MyStandardRow.Item("Height") = Me.LabelDocument.Height
        MyStandardRow.Item("Text") = ModuleLanguage.Languages.GetValue("PRI149", "Custom")
        MyStandardSize.Rows.Add(MyStandardRow)

        MyStandardRow = MyStandardSize.NewRow
        MyStandardRow.Item("ID") = 1
        MyStandardRow.Item("Width") = 3508
        MyStandardRow.Item("Height") = 4961
        MyStandardRow.Item("Text") = "A3"
        MyStandardSize.Rows.Add(MyStandardRow)

        MyStandardRow = MyStandardSize.NewRow
        MyStandardRow.Item("ID") = 2
        MyStandardRow.Item("Width") = 2480
        MyStandardRow.Item("Height") = 3508
        MyStandardRow.Item("Text") = "A4"
        MyStandardSize.Rows.Add(MyStandardRow)

        MyStandardRow = MyStandardSize.NewRow
        MyStandardRow.Item("ID") = 3
        MyStandardRow.Item("Width") = 1748
        MyStandardRow.Item("Height") = 2480
        MyStandardRow.Item("Text") = "A5"
        MyStandardSize.Rows.Add(MyStandardRow)

        MyStandardRow = MyStandardSize.NewRow
        MyStandardRow.Item("ID") = 4
        MyStandardRow.Item("Width") = 1240
        MyStandardRow.Item("Height") = 1748
        MyStandardRow.Item("Text") = "A6"
        MyStandardSize.Rows.Add(MyStandardRow)


        Me.cbStandardSizes.DisplayMember = "Text"
        Me.cbStandardSizes.ValueMember = "ID"
        Me.cbStandardSizes.DataSource = MyStandardSize


        If Me.cbStandardSizes.Items.Count > 0 Then
            Me.cbStandardSizes.SelectedIndex = 0
        End If
    End Sub

    ''' <summary>
    ''' Returns -1 when the list is empty or no row matches the current width and height. Any match
    ''' is turned into 0, so the index found is not passed back. For example, 2480 × 3508 matches A4
    ''' at index 2 but returns 0.
    ''' </summary>
    Private Function isStandardFormat() As Integer
        Dim n As Integer = -1

        If Me.cbStandardSizes.Items.Count > 0 Then
            For Each k As DataRowView In Me.cbStandardSizes.Items ''Trovo il tipo di suddivisione impostata
                If k.Item("Width") = Me.nudWidth.Value AndAlso k.Item("Height") = Me.nudHeight.Value Then
                    n = Me.cbStandardSizes.Items.IndexOf(k)
                    Exit For
                End If
            Next

            ' Because row 0 holds the document's own size, it is found first whenever the spin
            ' boxes still equal it.
            If Not n = -1 Then n = 0
        End If

        Return n
    End Function

    ''' <summary>
    ''' Double buffering and full user painting are switched on once the form's handle exists, so
    ''' grid and preview repaints are drawn off-screen first.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()

        Me.DoubleBuffered = True
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        Me.UpdateStyles()
    End Sub

    Private Sub ButtonAdd_Click(sender As Object, e As EventArgs)
        Me.DoJob()
    End Sub

    ''' <summary>
    ''' The height and width handlers each create a document if none exists, store the new spin box
    ''' value, and resize the preview.
    ''' </summary>
    Private Sub NumericUpDownHeight_ValueChanged(sender As Object, e As EventArgs)
        If LabelDocument Is Nothing Then LabelDocument = New Document()

        LabelDocument.Height = Me.nudHeight.Value
        ResizePictureBox()
    End Sub

    Private Sub NumericUpDownWidth_ValueChanged(sender As Object, e As EventArgs)
        If LabelDocument Is Nothing Then LabelDocument = New Document()

        LabelDocument.Width = Me.nudWidth.Value
        ResizePictureBox()
    End Sub

    ''' <summary>
    ''' Draws the grid as two passes over the same Graphics: vertical columns of dashes first, then
    ''' horizontal rows.
    ''' </summary>
    Private Sub DrawGrids(ByVal e As System.Windows.Forms.PaintEventArgs)
        Me.DrawVerticalLines(e)
        Me.DrawHorizonthalLines(e)
    End Sub

    ''' <summary>
    ''' Places a dashed column every PointInterval pixels from 0 up to the panel width. A zero
    ''' interval never advances the loop.
    ''' </summary>
    Private Sub DrawVerticalLines(e As System.Windows.Forms.PaintEventArgs)
        Dim VerticalLine As Single
        Dim horizonthalLine As Int32

        Dim maxVerticalPoint As Int32

        Dim PointInterval As Single

        ''caclulate lines
        maxVerticalPoint = Me.pnlPreview.Width
        PointInterval = Me.GetHorizonthalInterval(e)

        VerticalLine = 0

        Do While (If(PointInterval >= 0, VerticalLine <= maxVerticalPoint, VerticalLine >= maxVerticalPoint))

            Dim p As Pen = Nothing
            Try
                p = New Pen(Color.LightGray, 0.1)
                ' Of the steps 0, 5, 10…, only the even ones draw, so each column gets 2-pixel
                ' dashes every 10 pixels. For example, a height of 30 gives dashes at 0, 10, 20
                ' and 30.
                For horizonthalLine = 0 To Me.pnlPreview.Height Step 5
                    If horizonthalLine Mod 2 = 0 Then
                        e.Graphics.DrawLine(p, VerticalLine, horizonthalLine, VerticalLine, horizonthalLine + 2)
                    End If
                Next
            Catch ex As Exception

            Finally
                p = Nothing
            End Try

            VerticalLine += PointInterval
        Loop
    End Sub

    ''' <summary>
    ''' Mirrors DrawVerticalLines: a row every PointInterval pixels down to the panel height, each
    ''' made of 2-pixel dashes every 10 pixels across.
    ''' </summary>
    Private Sub DrawHorizonthalLines(e As System.Windows.Forms.PaintEventArgs)
        Dim horizonthalLine As Single

        Dim maxHorizonthalPoint As Int32

        Dim PointInterval As Single

        ''caclulate lines
        maxHorizonthalPoint = Me.pnlPreview.Height
        PointInterval = Me.GetVerticalInterval(e)

        horizonthalLine = 0

        Do While (If(PointInterval >= 0, horizonthalLine <= maxHorizonthalPoint, horizonthalLine >= maxHorizonthalPoint))
            Dim p As Pen = Nothing
            Try
                p = New Pen(Color.LightGray, 0.1)
                For verticalLine = 0 To Me.pnlPreview.Width Step 5
                    If verticalLine Mod 2 = 0 Then
                        e.Graphics.DrawLine(p, verticalLine, horizonthalLine, verticalLine + 2, horizonthalLine)
                    End If
                Next
            Catch ex As Exception

            Finally
                p = Nothing
            End Try

            horizonthalLine += PointInterval
        Loop
    End Sub

    ''' <summary>
    ''' Horizontal grid spacing in screen pixels for one unit: 100 for pixels, DpiX for inches,
    ''' DpiX/2.54 for centimetres. If the calculation fails, 100 is used.
    ''' </summary>
    Private Function GetHorizonthalInterval(e As System.Windows.Forms.PaintEventArgs) As Single
        Dim f As Single

        Try
            Select Case _unitMeasure
                Case UnitMeasure.Pixels
                    f = 100

                Case UnitMeasure.Inches
                    f = e.Graphics.DpiX

                Case UnitMeasure.Centimeters
                    f = e.Graphics.DpiX / 2.54

            End Select
        Catch ex As Exception
            f = 100
        End Try


        ' For example, centimetres at 96 DPI give 37.8 pixels, and a zoom of 1.5 makes that about
        ' 56.7.
        f *= Zoom

        Return f
    End Function

    ''' <summary>
    ''' Same calculation as the horizontal interval, using the vertical resolution DpiY.
    ''' </summary>
    Private Function GetVerticalInterval(e As System.Windows.Forms.PaintEventArgs) As Single
        Dim f As Single

        Try
            Select Case _unitMeasure
                Case UnitMeasure.Pixels
                    f = 100

                Case UnitMeasure.Inches
                    f = e.Graphics.DpiY

                Case UnitMeasure.Centimeters
                    f = e.Graphics.DpiY / 2.54

            End Select
        Catch ex As Exception
            f = 100
        End Try

        f *= Zoom
        Return f
    End Function


    ''' <summary>
    ''' Spacing in printer dots rather than screen pixels, with no zoom applied. It falls back to
    ''' 100 when the printer interface is Nothing or the access fails.
    ''' </summary>
    Private Function GetSerialHorizonthalInterval(e As System.Windows.Forms.PaintEventArgs) As Single
        Dim f As Single

        Try
            Select Case _unitMeasure
                Case UnitMeasure.Pixels
                    f = 100

                Case UnitMeasure.Inches
                    ' For example, 8 dots/mm gives 80 dots per centimetre and 80 × 2.54 = 203.2
                    ' dots per inch.
                    f = _MyPrinterInterface.DotsMMx * 10 * 2.54

                Case UnitMeasure.Centimeters
                    f = _MyPrinterInterface.DotsMMx * 10

            End Select
        Catch ex As Exception
            f = 100
        End Try


        Return f
    End Function


End Class
