' Drives the label editor form for three kinds of label: Serial labels, whose element lists live
' on ClassEtichetta and are drawn by ULabelPreview1; Windows labels, whose Document elements are
' listed in a tree view and drawn in pnlPreview; and SerialText labels, which are edited as plain
' text. The constructor builds the designer controls against a label that carries only the label
' type, then assigns the passed label and loads it through Initialize, LoadFields and SetLabel.
' SetLabel attaches each Serial element's Changed event to ElementChanged and lays out the form
' for the label type. The toolbar handlers add or delete elements in the model that matches the
' label type. The size, zoom, grid and unit controls write their values back and redraw through
' RefreshPictures or SetZoom.
Imports Gma.QrCodeNet.Encoding

Partial Public Class frmEditEtichetteNew
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Rebuilds the editor either for the label already in _Label (when bContent is Nothing) or for
    ''' a label deserialized from bContent. Any exception raised during the rebuild is shown in a
    ''' message box, and the remaining layout steps are skipped.
    ''' </summary>
    Public Sub SetLabel(Optional bContent As Byte() = Nothing)

        Try
            ' Handlers come off the old elements before anything is reattached. VB events are
            ' multicast, so reloading the same label without this step would register
            ' ElementChanged twice, and every edit would then run it twice.
            If _Label IsNot Nothing Then
                'rimuovo gli handler delle modifiche per evitare che venga chiamato in fase di ricreazione dell'oggetto
                For Each item As LabelLine In _Label.LabelLineList
                    RemoveHandler item.Changed, AddressOf ElementChanged
                Next
                For Each item As LabelText In _Label.LabelTextList
                    RemoveHandler item.Changed, AddressOf ElementChanged
                Next
                For Each item As LabelBarcode In _Label.LabelBarcodeList
                    RemoveHandler item.Changed, AddressOf ElementChanged
                Next
                For Each item As LabelImage In _Label.LabelImageList
                    RemoveHandler item.Changed, AddressOf ElementChanged
                Next
                For Each item As LabelQrcode In _Label.LabelQrList
                    RemoveHandler item.Changed, AddressOf ElementChanged
                Next
            End If
            ' Without bytes, _Label keeps the same object, and the Serial branch below simply
            ' re-adds the handlers that were just removed.
            If bContent IsNot Nothing Then
                _Label = ClassEtichetta.DeSerialize(bContent)
            End If
            Select Case _Label.LabelType
                Case ClassEtichetta.enLabelType.Serial


                    ' Only Serial labels get Changed handlers; Windows and SerialText labels have
                    ' none attached here.
                    If _Label IsNot Nothing Then
                        For Each item As LabelLine In _Label.LabelLineList
                            AddHandler item.Changed, AddressOf ElementChanged
                        Next
                        For Each item As LabelText In _Label.LabelTextList
                            AddHandler item.Changed, AddressOf ElementChanged
                        Next
                        For Each item As LabelBarcode In _Label.LabelBarcodeList
                            AddHandler item.Changed, AddressOf ElementChanged
                        Next
                        For Each item As LabelImage In _Label.LabelImageList
                            AddHandler item.Changed, AddressOf ElementChanged
                        Next
                        For Each item As LabelQrcode In _Label.LabelQrList
                            AddHandler item.Changed, AddressOf ElementChanged
                        Next
                    End If

                    _MyPrinterInterface = New ClassPrinterInterface(_Label.Model)
                    ' Setting these values raises the ValueChanged handlers, which for a Serial
                    ' label write the numbers back into _Label and call LabelSizeChanged.
                    nudWidth.Value = _Label.Width
                    nudHeight.Value = _Label.Height
                    ' The selection is cleared before the redraw because the previously selected
                    ' element may belong to a label that has just been replaced.
                    ULabelPreview1.SelectedElement = Nothing
                    ULabelPreview1.Redraw(_Label)

                    ' Column 0 is collapsed and column 1 takes the whole width; the SerialText
                    ' branch does the reverse, so only the text box shows.
                    pnlFormDisplay.ColumnStyles(0).Width = 0
                    pnlFormDisplay.ColumnStyles(1).Width = 100
                    pnlPreview.Visible = False
                    ' The square button is removed from the toolbar's Items rather than hidden, so
                    ' it stays gone for the life of the form even if SetLabel runs again.
                    tsButtons.Items.Remove(tsbAddSquare)
                    tsbAddBarcode.Visible = True
                    gbSerial.BringToFront()

                    ' Serial labels open at zoom 20, while Windows labels and a double-click on
                    ' lblZoom use 10.
                    tbZoom.Value = 20

                    Label8.Visible = False
                    cbStandardSizes.Visible = False
                    CheckBoxGrid.Visible = False

                    cbCodePage.Visible = True
                    Label4.Visible = True
                    LoadSeriale()

                    ' Index 2 is the third entry that LoadSeriale adds, Centimeters (after Pixels
                    ' at 0 and Inches at 1). Changing the selection runs the unit handler, which
                    ' recomputes the unit and redraws.
                    cbUnitMeasure.SelectedIndex = 2

                    pnlWindowsLayout.Visible = False

                Case ClassEtichetta.enLabelType.Windows

                    ' Windows sizes come from WindowsLabel, and the size fields show pixels, as
                    ' the unit labels set just below indicate.
                    nudWidth.Value = _Label.WindowsLabel.Width
                    nudHeight.Value = _Label.WindowsLabel.Height

                    pnlFormDisplay.ColumnStyles(0).Width = 0
                    pnlFormDisplay.ColumnStyles(1).Width = 100
                    pnlPreview.Visible = True
                    ULabelPreview1.Visible = False
                    LabelDocument = _Label.WindowsLabel

                    LoadWindows()
                    tbZoom.Value = 10
                    Label1.Text = "px."
                    Label2.Text = "px."
                    cbCodePage.Visible = True
                    Label4.Visible = True

                    ' Drops the barcode button when no "3 of 9" font is installed, since Windows
                    ' barcodes are text elements set in that font.
                    SelectBarcode()
                    pnlWindowsLayout.Visible = True

                Case ClassEtichetta.enLabelType.SerialText
                    LoadFontColl()
                    LoadDefaultFont()

                    pnlFormDisplay.ColumnStyles(0).Width = 100
                    pnlFormDisplay.ColumnStyles(1).Width = 0
                    ' The stored SerialText bytes are decoded as UTF-8, and the resulting
                    ' character array becomes the text box content.
                    txtTestoSeriale.CasellaDiTesto.Text = System.Text.Encoding.UTF8.GetChars(_Label.SerialText)

            End Select


            ' The name and the zoom are applied for every label type, after the type-specific
            ' setup.
            txtNome.Text = _Label.Name

            SetZoom()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Scans the installed font families, comparing names case-insensitively. For example, "Free 3
    ''' of 9" becomes "FREE 3 OF 9", which contains "3 OF 9", so the loop exits and the button
    ''' stays. If no family matches, the button is removed for the rest of the form's life.
    ''' </summary>
    Private Sub SelectBarcode()
        Dim fontCollection As New Drawing.Text.InstalledFontCollection()
        Dim fontFamilies() As FontFamily = fontCollection.Families
        For Each family As FontFamily In fontFamilies
            If (family.Name.ToString.ToUpper = "3 OR 9 BARCODE") Or
    (family.Name.ToString.ToUpper.Contains("3 OF 9")) Then
                Exit Sub
            End If
        Next
        tsButtons.Items.Remove(tsbAddBarcode)
    End Sub


    ''' <summary>
    ''' Redraws whichever preview the label type uses. A SerialText label matches neither case, so
    ''' only the two rulers are repainted.
    ''' </summary>
    Private Sub RefreshPictures()
        Select Case _Label.LabelType
            Case ClassEtichetta.enLabelType.Windows
                pnlPreview.Refresh()
            Case ClassEtichetta.enLabelType.Serial
                ULabelPreview1.Redraw(_Label)
        End Select

        PictureBoxTopRuler.Refresh()
        PictureBoxLeftRuler.Refresh()
    End Sub
    Private Sub AggiungiRiga(ByVal str As String)
        If Me.InvokeRequired Then
            Dim d As New AggiungiRigaDelegate(AddressOf AggiungiRiga)
            Dim args() As Object = {str}
            Me.Invoke(d, args)
        Else
        End If
    End Sub

    Private Sub tbZoom_Scroll(sender As Object, e As EventArgs) Handles tbZoom.Scroll
        SetZoom()

    End Sub

    ''' <summary>
    ''' The save result is kept in _OnSaving, so the FormClosing prompt is skipped when setting
    ''' DialogResult closes the form. A failed save leaves DialogResult unchanged and the form stays
    ''' open.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        _OnSaving = SaveLabel(True)
        If _OnSaving Then Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    ''' <summary>
    ''' _OnSaving stays False here, so a new label still triggers the save prompt in FormClosing.
    ''' </summary>
    Private Sub btnUndo_Click(sender As Object, e As EventArgs) Handles btnUndo.Click
        DialogResult = System.Windows.Forms.DialogResult.Abort
    End Sub

    ''' <summary>
    ''' A Serial label takes the width into _Label, and a Windows label takes it into _document,
    ''' which is created if missing. SerialText labels ignore the change. The handler also fires
    ''' whenever SetLabel or LoadSeriale assigns the value.
    ''' </summary>
    Private Sub nudWidth_ValueChanged(sender As Object, e As EventArgs) Handles nudWidth.ValueChanged
        Select Case _Label.LabelType
            Case ClassEtichetta.enLabelType.Serial
                _Label.Width = Convert.ToInt32(nudWidth.Value)
                LabelSizeChanged()
            Case ClassEtichetta.enLabelType.Windows
                If _document Is Nothing Then _document = New Document
                _document.Width = Convert.ToInt32(nudWidth.Value)
                ResizePictureBox()
        End Select
    End Sub

    ''' <summary>
    ''' Mirrors the width handler, applied to the height.
    ''' </summary>
    Private Sub nudHeight_ValueChanged(sender As Object, e As EventArgs) Handles nudHeight.ValueChanged
        Select Case _Label.LabelType
            Case ClassEtichetta.enLabelType.Serial
                _Label.Height = Convert.ToInt32(nudHeight.Value)
                LabelSizeChanged()
            Case ClassEtichetta.enLabelType.Windows
                If _document Is Nothing Then _document = New Document
                _document.Height = Convert.ToInt32(nudHeight.Value)
                ResizePictureBox()
        End Select
    End Sub

    ''' <summary>
    ''' Stores the grid flag and redraws the previews and rulers.
    ''' </summary>
    Private Sub CheckBoxGrid_CheckedChanged_1(sender As Object, e As EventArgs) Handles CheckBoxGrid.CheckedChanged
        _showGrid = CheckBoxGrid.Checked
        RefreshPictures()
    End Sub

    Private Sub CheckBoxRulers_CheckedChanged_1(sender As Object, e As EventArgs) Handles CheckBoxRulers.CheckedChanged
        SetRulers(CheckBoxRulers.Checked)
    End Sub
    ''' <summary>
    ''' Only the sign of Delta is used, so one wheel notch moves one zoom step whatever its
    ''' magnitude. Scrolling down (negative Delta) zooms in, and scrolling up zooms out, clamped to
    ''' the trackbar range. For example, Delta -120 at value 10 with Maximum above 10 gives 11.
    ''' </summary>
    Private Sub pnlLabelContainer_MouseWheel(ByVal sender As Object, ByVal Mouse As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        Dim numberOfTextLinesToMove As Integer = Mouse.Delta
        If numberOfTextLinesToMove < 0 Then
            If tbZoom.Value < tbZoom.Maximum Then
                tbZoom.Value += 1
            End If

        ElseIf numberOfTextLinesToMove > 0 Then
            If tbZoom.Value > tbZoom.Minimum Then
                tbZoom.Value -= 1
            End If

        End If

        SetZoom()

    End Sub
    Private Sub lblZoom_DoubleClick(sender As Object, e As EventArgs) Handles lblZoom.DoubleClick
        tbZoom.Value = 10
        SetZoom()
    End Sub

    ''' <summary>
    ''' The prompt appears only for a new label that has not just been saved. Yes runs the save
    ''' button and cancels the close if that save failed, No closes without saving, and Cancel keeps
    ''' the form open.
    ''' </summary>
    Private Sub frmEditEtichetteNew_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If Not _OnSaving And IsNew Then
            Select Case MsgBox("Salvare Prima di Uscire ?", vbYesNoCancel)
                Case vbYes
                    btnSave.PerformClick()
                    If Not _OnSaving Then e.Cancel = True
                Case vbNo
                Case vbCancel
                    e.Cancel = True
            End Select
        End If

    End Sub

    ''' <summary>
    ''' Adds an image element in the model that matches the label type.
    ''' </summary>
    Private Sub AddImage_Click(sender As System.Object, e As System.EventArgs) Handles tsbAddImage.Click

        Select Case _Label.LabelType

            Case ClassEtichetta.enLabelType.Serial
                Dim img As New LabelImage
                ' The handler is attached before the element joins the list. The direct
                ' ElementChanged call runs the same code path an edit would, then
                ' CaricaDatiElemento opens the element's editor.
                AddHandler img.Changed, AddressOf ElementChanged
                _Label.LabelImageList.Add(img)
                ElementChanged(img, New EventArgs)
                CaricaDatiElemento(img)

            Case ClassEtichetta.enLabelType.Windows
                If LabelDocument Is Nothing Then LabelDocument = New Document
                If LabelDocument.Elements Is Nothing Then LabelDocument.Elements = New Elements
                Dim img As New ImageElement
                ' A new Windows image starts at (10,10) with a size of 50 by 50. After the tree is
                ' rebuilt, the last child of the first root node is taken to be the new element,
                ' then selected and focused.
                img.X = 10
                img.Y = 10
                img.Width = 50
                img.Height = 50
                LabelDocument.Elements.AddElement(img)
                RefreshTreeView()
                SelectedElement = TreeViewElements.Nodes(0).LastNode.Tag
                TreeViewElements.SelectedNode = TreeViewElements.Nodes(0).LastNode
                TreeViewElements.Focus()
        End Select
    End Sub

    Private Sub AddQrCode_Click(sender As System.Object, e As System.EventArgs) Handles tsbAddQR.Click

        Select Case _Label.LabelType
            Case ClassEtichetta.enLabelType.Serial
                Dim img As New LabelQrcode
                ' The caption that CaricaDatiElemento builds appends Testo after the type name.
                img.Testo = String.Empty
                AddHandler img.Changed, AddressOf ElementChanged
                _Label.LabelQrList.Add(img)
                ElementChanged(img, New EventArgs)
                CaricaDatiElemento(img)

            Case ClassEtichetta.enLabelType.Windows
                If LabelDocument Is Nothing Then LabelDocument = New Document
                If LabelDocument.Elements Is Nothing Then LabelDocument.Elements = New Elements
                Dim img As New QRCodeElement
                img.X = 10
                img.Y = 10
                ' A Windows QR element is placed at (10,10) with a size of 50.
                img.Size = 50
                LabelDocument.Elements.AddElement(img)
                RefreshTreeView()
                SelectedElement = TreeViewElements.Nodes(0).LastNode.Tag
                TreeViewElements.SelectedNode = TreeViewElements.Nodes(0).LastNode
                TreeViewElements.Focus()
        End Select
    End Sub

    Private Sub AddText_Click(sender As System.Object, e As System.EventArgs) Handles tsbAddText.Click
        Select Case _Label.LabelType
            Case ClassEtichetta.enLabelType.Serial
                Dim txt As New LabelText(_Label.Model)
                ' For this printer model, both stretch factors start at 9; other models keep
                ' whatever the LabelText constructor sets.
                If _Label.Model = ClassPrinterInterface.ePrinterModel.TSC_LP542Plus Then
                    txt.Stretch_X = 9
                    txt.Stretch_Y = 9
                End If
                AddHandler txt.Changed, AddressOf ElementChanged
                _Label.LabelTextList.Add(txt)
                ElementChanged(txt, New EventArgs)
                CaricaDatiElemento(txt)

            Case ClassEtichetta.enLabelType.Windows
                If LabelDocument Is Nothing Then LabelDocument = New Document
                If LabelDocument.Elements Is Nothing Then LabelDocument.Elements = New Elements
                LabelDocument.Elements.AddElement(New TextElement)
                RefreshTreeView()
                SelectedElement = TreeViewElements.Nodes(0).LastNode.Tag
                TreeViewElements.SelectedNode = TreeViewElements.Nodes(0).LastNode
                TreeViewElements.Focus()
        End Select
    End Sub

    Private Sub AddLine_Click(sender As System.Object, e As System.EventArgs) Handles tsbAddLine.Click

        Select Case _Label.LabelType
            Case ClassEtichetta.enLabelType.Serial
                Dim lin As New LabelLine
                AddHandler lin.Changed, AddressOf ElementChanged
                _Label.LabelLineList.Add(lin)
                ElementChanged(lin, New EventArgs)
                CaricaDatiElemento(lin)
            Case ClassEtichetta.enLabelType.Windows
                If LabelDocument Is Nothing Then LabelDocument = New Document
                If LabelDocument.Elements Is Nothing Then LabelDocument.Elements = New Elements
                Dim l As New LineElement
                ' A Windows line starts horizontal, from (10,10) to (50,10), which is 40 units
                ' long.
                l.X1 = 10
                l.X2 = 50
                l.Y1 = 10
                l.Y2 = 10
                LabelDocument.Elements.AddElement(l)
                RefreshTreeView()
                SelectedElement = TreeViewElements.Nodes(0).LastNode.Tag
                TreeViewElements.SelectedNode = TreeViewElements.Nodes(0).LastNode
                TreeViewElements.Focus()
        End Select
    End Sub

    Private Sub AddBarcode_Click(sender As System.Object, e As System.EventArgs) Handles tsbAddBarcode.Click

        Select Case _Label.LabelType
            Case ClassEtichetta.enLabelType.Serial
                Dim code As New LabelBarcode
                AddHandler code.Changed, AddressOf ElementChanged
                _Label.LabelBarcodeList.Add(code)
                ElementChanged(code, New EventArgs)
                CaricaDatiElemento(code)

            Case ClassEtichetta.enLabelType.Windows
                ' A Windows barcode is a text element, added by clicking the text button. The
                ' first entry in UText1's font list that passes the same name test as
                ' SelectBarcode is then selected; if none passes, the element keeps its default
                ' font.
                tsbAddText.PerformClick()

                For i As Integer = 0 To UText1.cmbFamily.Items.Count - 1
                    If (UText1.cmbFamily.Items(i).ToString.ToUpper = "3 OR 9 BARCODE") Or
                    (UText1.cmbFamily.Items(i).ToString.ToUpper.Contains("3 OF 9")) Then
                        UText1.cmbFamily.SelectedIndex = i
                        Exit Sub
                    End If
                Next
        End Select

    End Sub

    ''' <summary>
    ''' A Serial label does nothing here. A Windows label gets a 50 by 50 box at (10,10), added to
    ''' _document.
    ''' </summary>
    Private Sub AddSquare_Click(sender As System.Object, e As System.EventArgs) Handles tsbAddSquare.Click
        Select Case _Label.LabelType
            Case ClassEtichetta.enLabelType.Serial
            Case ClassEtichetta.enLabelType.Windows
                If _document Is Nothing Then _document = New Document
                If _document.Elements Is Nothing Then _document.Elements = New Elements
                Dim box As New BoxElement
                box.X = 10
                box.Y = 10
                box.Width = 50
                box.Height = 50
                _document.Elements.AddElement(box)
                RefreshTreeView()
                SelectedElement = TreeViewElements.Nodes(0).LastNode.Tag
                TreeViewElements.SelectedNode = TreeViewElements.Nodes(0).LastNode
                TreeViewElements.Focus()
        End Select
    End Sub

    ''' <summary>
    ''' Deletion goes to EliminaElemento for Serial labels and to DropSelectedItem for Windows
    ''' labels.
    ''' </summary>
    Private Sub RimuoviElemento_Click(sender As System.Object, e As System.EventArgs) Handles tsbDelete.Click

        Select Case _Label.LabelType
            Case ClassEtichetta.enLabelType.Serial
                EliminaElemento()
            Case ClassEtichetta.enLabelType.Windows
                DropSelectedItem()
        End Select
    End Sub
    ''' <summary>
    ''' Recomputes the unit from the combo box and then redraws.
    ''' </summary>
    Private Sub sycbUnitMeasure_SelectedIndexChanged_1(sender As System.Object, e As System.EventArgs) Handles cbUnitMeasure.SelectedValueChanged
        GetUnitMeasure()
        RefreshPictures()
    End Sub

    Public Sub New(Focus As Boolean, label As ClassEtichetta)
        ' The designer's handlers and Setup read a label and the screen resolution (the rulers). They
        ' get a stand-in label, whose size they set, so that the label itself keeps its own size.
        _Label = New ClassEtichetta With {.LabelType = If(label Is Nothing, ClassEtichetta.enLabelType.Serial, label.LabelType)}
        ' The desktop device context (window handle zero) supplies the screen DPI before
        ' InitializeComponent runs.
        Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
            ScreenDPI = CDec(g.DpiX)
        End Using
        InitializeComponent()
        Setup()
        LoadCodePages()
        If Focus Then txtNome.Focus()
        ' The label passed by the caller replaces the one used during setup only at this point,
        ' after the controls and code pages exist, and Initialize then loads it through SetLabel.
        _Label = label
        Initialize()
    End Sub

    Private Sub Initialize()
        LoadFields()
    End Sub

    Protected Overrides Sub OnHandleCreated(e As EventArgs)
        MyBase.OnHandleCreated(e)
        ' Turns on double buffering and full repaints on resize to reduce flicker while the label
        ' is being redrawn.
        Me.SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        Me.UpdateStyles()
    End Sub

    ''' <summary>
    ''' Prepares the form for Serial editing by setting up the label and sizes, translating the
    ''' controls, and hiding the Windows element editors.
    ''' </summary>
    Private Sub LoadSeriale()
        SetupSeriale()
        pnlLabelContainer.BackgroundImage = Common.BackgroundEditor
        If LanguageInterface.ModuleLanguage.Languages IsNot Nothing AndAlso LanguageInterface.ModuleLanguage.Languages.SelectedLanguage IsNot Nothing Then
            LanguageInterface.ModuleLanguage.Languages.SelectedLanguage.CercaControlli(Me)
        End If
        ULine1.Visible = False
        UBox1.Visible = False
        UText1.Visible = False
        UImage1.Visible = False
        UQrCode1.Visible = False
        ' The unit list is filled only once, so repeated loads do not add duplicate entries;
        ' SetLabel relies on this order when it selects index 2.
        If cbUnitMeasure.Items.Count = 0 Then
            cbUnitMeasure.Items.Add(LanguageInterface.ModuleLanguage.Languages.GetValue("PRI096", "Pixels"))
            cbUnitMeasure.Items.Add(LanguageInterface.ModuleLanguage.Languages.GetValue("PRI097", "Inches"))
            cbUnitMeasure.Items.Add(LanguageInterface.ModuleLanguage.Languages.GetValue("PRI098", "Centimeters"))
        End If
        SetUnitMeasure()
        nudHeight.Value = _Label.Height
        nudWidth.Value = _Label.Width
        LabelSizeChanged()
    End Sub

    ''' <summary>
    ''' When no label exists, an empty one is created with all five element lists empty.
    ''' </summary>
    Private Sub SetupSeriale()
        If _Label Is Nothing Then
            _Label = New ClassEtichetta
            _Label.LabelBarcodeList = New List(Of LabelBarcode)
            _Label.LabelImageList = New List(Of LabelImage)
            _Label.LabelLineList = New List(Of LabelLine)
            _Label.LabelQrList = New List(Of LabelQrcode)
            _Label.LabelTextList = New List(Of LabelText)
        End If
        ' The maximums are raised to Int32.MaxValue before the values are assigned, because a
        ' NumericUpDown throws when Value exceeds Maximum; the Convert.ToInt32 calls in the size
        ' handlers then stay within range.
        nudWidth.Maximum = 2147483647
        nudHeight.Maximum = 2147483647
        nudWidth.Value = _Label.Width
        nudHeight.Value = _Label.Height
        SetUnitMeasure()
    End Sub

    ''' <summary>
    ''' Shows the editor control for a Serial element inside gbSerial. A different element disposes
    ''' the current editor first. When an editor of the matching type is still present, it only
    ''' reloads its data; otherwise a new editor is docked, and both SelectedElement and _ElementUC
    ''' are updated. Any other type just clears the box, and the preview is always told which
    ''' element is selected.
    ''' </summary>
    Private Sub CaricaDatiElemento(ByVal elemento As Object)
        If SelectedElement IsNot elemento Then
            If _ElementUC IsNot Nothing Then
                _ElementUC.Dispose()
                _ElementUC = Nothing
            End If
            gbSerial.Controls.Clear()
        End If
        Select Case TypeName(elemento)
            Case "LabelText"
                ' Both operands are evaluated because And does not short-circuit, but TypeOf on
                ' Nothing yields False, so a missing editor falls through to the Else branch.
                If _ElementUC IsNot Nothing And TypeOf _ElementUC Is ULabelText Then
                    CType(_ElementUC, ULabelText).CaricaDati()
                Else
                    If _ElementUC IsNot Nothing Then
                        _ElementUC.Dispose()
                        _ElementUC = Nothing
                    End If
                    gbSerial.Controls.Clear()
                    Dim ucText As New ULabelText(CType(elemento, LabelText))
                    ucText.Left = 5
                    ucText.Top = 12
                    gbSerial.Controls.Add(ucText)
                    SelectedElement = elemento
                    _ElementUC = ucText
                    ucText.Dock = DockStyle.Fill
                    ' The caption drops every "PrinterInterface." from the type name and the
                    ' content. For example, PrinterInterface.LabelText with content ABC becomes
                    ' "LabelText-ABC".
                    ucText.lblName.Caption = (elemento.GetType().ToString() & "-" & CType(elemento, LabelText).Content).Replace("PrinterInterface.", "")
                End If
            Case "LabelLine"
                If _ElementUC IsNot Nothing And TypeOf _ElementUC Is ULabelLine Then
                    CType(_ElementUC, ULabelLine).CaricaDati()
                Else
                    If _ElementUC IsNot Nothing Then
                        _ElementUC.Dispose()
                        _ElementUC = Nothing
                    End If
                    gbSerial.Controls.Clear()
                    Dim ucLine As New ULabelLine(CType(elemento, LabelLine))
                    ucLine.Left = 5
                    ucLine.Top = 12
                    gbSerial.Controls.Add(ucLine)
                    SelectedElement = elemento
                    _ElementUC = ucLine
                    ucLine.Dock = DockStyle.Fill
                    ucLine.lblName.Caption = elemento.GetType().ToString().Replace("PrinterInterface.", "")
                End If
            Case "LabelBarcode"
                If _ElementUC IsNot Nothing And TypeOf _ElementUC Is ULabelBarcode Then
                    CType(_ElementUC, ULabelBarcode).CaricaDati()
                Else
                    If _ElementUC IsNot Nothing Then
                        _ElementUC.Dispose()
                        _ElementUC = Nothing
                    End If
                    gbSerial.Controls.Clear()
                    Dim ucBarcode As New ULabelBarcode(_Label.Model, CType(elemento, LabelBarcode))
                    ucBarcode.Left = 5
                    ucBarcode.Top = 12
                    gbSerial.Controls.Add(ucBarcode)
                    SelectedElement = elemento
                    _ElementUC = ucBarcode
                    ucBarcode.Dock = DockStyle.Fill
                    ucBarcode.lblName.Caption = (elemento.GetType().ToString() & "-" & CType(elemento, LabelBarcode).Content).Replace("PrinterInterface.", "")
                End If
            Case "LabelImage"
                If _ElementUC IsNot Nothing And TypeOf _ElementUC Is ULabelImage Then
                    CType(_ElementUC, ULabelImage).CaricaDati()
                Else
                    If _ElementUC IsNot Nothing Then
                        _ElementUC.Dispose()
                        _ElementUC = Nothing
                    End If
                    gbSerial.Controls.Clear()
                    Dim ucImage As New ULabelImage(CType(elemento, LabelImage))
                    ucImage.Left = 5
                    ucImage.Top = 12
                    gbSerial.Controls.Add(ucImage)
                    SelectedElement = elemento
                    _ElementUC = ucImage
                    ucImage.Dock = DockStyle.Fill
                    ' The file name is appended only when it is not blank after trimming, so an
                    ' image without a file shows just "LabelImage".
                    ucImage.lblName.Caption = (elemento.GetType().ToString() & IIf(CType(elemento, LabelImage).FileName.Trim().Length > 0, "-" & CType(elemento, LabelImage).FileName, "")).Replace("PrinterInterface.", "")
                End If
            Case "LabelQrcode"
                If _ElementUC IsNot Nothing And TypeOf _ElementUC Is ULabelQr Then
                    Dim currentQr As ULabelQr = CType(_ElementUC, ULabelQr)
                    currentQr.CaricaDati()
                Else
                    If _ElementUC IsNot Nothing Then
                        _ElementUC.Dispose()
                        _ElementUC = Nothing
                    End If
                    gbSerial.Controls.Clear()
                    Dim ucQr As New ULabelQr(CType(elemento, LabelQrcode))
                    ucQr.Left = 5
                    ucQr.Top = 12
                    gbSerial.Controls.Add(ucQr)
                    SelectedElement = elemento
                    _ElementUC = ucQr
                    ucQr.Dock = DockStyle.Fill
                    ucQr.lblName.Caption = (elemento.GetType().ToString() & "-" & CType(elemento, LabelQrcode).Testo).Replace("PrinterInterface.", "")
                End If
            Case Else
                gbSerial.Controls.Clear()
        End Select
        ULabelPreview1.SelectedElement = elemento
    End Sub

    ''' <summary>
    ''' Resets the form to a blank 100 by 100 label by serializing it and reloading it through
    ''' SetLabel, so the handlers and layout follow the normal load path. Code page index 2 is
    ''' selected afterwards.
    ''' </summary>
    Private Sub ClearFields()
        txtNome.Text = ""
        nudWidth.Value = 100
        nudHeight.Value = 100
        _Label = New ClassEtichetta
        _Label.Width = 100
        _Label.Height = 100
        SetLabel(_Label.Serialize())
        txtTestoSeriale.CasellaDiTesto.Text = ""
        cbCodePage.SelectedIndex = 2
    End Sub

    ''' <summary>
    ''' After SetLabel reloads _Label, the code page entry whose Code equals the label's is
    ''' selected; if none matches, the selection is left unchanged.
    ''' </summary>
    Private Sub LoadFields()
        SetLabel(Nothing)
        If _Label IsNot Nothing Then
            For i As Integer = 0 To cbCodePage.Items.Count - 1
                If CType(cbCodePage.Items(i), stCodePage).Code = _Label.CodePage Then
                    cbCodePage.SelectedIndex = i
                    Exit For
                End If
            Next
            ' QR codes cannot be added to Serial labels for the ITALORA_witty280 model, so the QR
            ' button is hidden.
            If _Label.LabelType = ClassEtichetta.enLabelType.Serial And _Label.Model = ClassPrinterInterface.ePrinterModel.ITALORA_witty280 Then tsbAddQR.Visible = False
        End If
    End Sub

End Class
