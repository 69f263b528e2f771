' Partial class for the label editor form, covering ruler drawing, the toolbar that adds elements,
' printing and the preview panel. The ruler picture boxes repaint from the shared _unitMeasure,
' Zoom and _showRulers fields, which are set by the unit combo box and the rulers check box. New
' elements go into LabelDocument.Elements, then RefreshTreeView rebuilds the tree and the newest
' node is selected. The preview renders through GeneraEtichettaWindows at the current Zoom. Hit
' testing in isMouseOverElement uses the same zoomed coordinates. The _GetStartFileValue XML
' snapshot lets Save skip work when nothing changed.
Imports System.Drawing.Printing
Imports System.Xml.Serialization
Imports BenchmarkLibrary.Entities
Imports DataManager


Partial Public Class frmEditEtichetteNew
    Inherits System.Windows.Forms.Form

#Region "Ruler"

    ''' <summary>
    ''' Returns the spacing between serial-label ruler ticks in dots. Pixels use a fixed 100.
    ''' Centimeters use DotsMMy * 10, and inches use DotsMMy * 25.4. For example, DotsMMy = 8 gives
    ''' 80 per cm or 203.2 per inch. The PaintEventArgs argument is not read.
    ''' </summary>
    Private Function GetSerialVerticalInterval(ByVal e As System.Windows.Forms.PaintEventArgs) As Single
        Dim res As Single
        Try

            ' An enum value not listed below leaves res at its default of 0.
            Select Case _unitMeasure
                Case UnitMeasure.Pixels
                    res = 100
                Case UnitMeasure.Inches
                    res = _MyPrinterInterface.DotsMMy * 10 * 2.54
                Case UnitMeasure.Centimeters
                    res = _MyPrinterInterface.DotsMMy * 10
            End Select
        Catch ex As Exception
            ' Any failure reading the printer interface falls back to the pixel spacing.
            res = 100
        End Try
        Return res
    End Function
    ''' <summary>
    ''' Stores the flag, toggles both rulers' visibility and forces a repaint; the ruler Paint
    ''' handlers check _showRulers before drawing.
    ''' </summary>
    Private Sub SetRulers(ByVal Value As Boolean)
        Me._showRulers = Value
        Me.PictureBoxLeftRuler.Visible = Me._showRulers
        Me.PictureBoxTopRuler.Visible = Me._showRulers
        Me.PictureBoxTopRuler.Refresh()
        Me.PictureBoxLeftRuler.Refresh()
    End Sub
    ''' <summary>
    ''' Draws the horizontal ruler. Ticks run from the bottom edge up to half the ruler height, and
    ''' each is labelled with its position converted back to unzoomed units. Each tick has its own
    ''' Try, so one failed draw skips only that tick.
    ''' </summary>
    Private Sub DrawTopRuler(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim limit As Integer
        Dim interval As Integer
        Dim i As Integer
        Dim j As Integer

        Select Case _Label.LabelType

            Case ClassEtichetta.enLabelType.Windows


                ' Windows labels use GetHorizonthalInterval as the step, without multiplying by
                ' Zoom, yet the labels below still divide by Zoom.
                limit = PictureBoxTopRuler.Width
                interval = GetHorizonthalInterval(e)

                For i = 0 To limit Step interval
                    Try
                        Using p As New Pen(Color.Black, 0.1F)
                            Using f As New System.Drawing.Font("GenericSerif", 8, FontStyle.Regular, GraphicsUnit.Pixel)
                                ' Tick x positions are shifted right by the left ruler's width, so
                                ' tick 0 starts past that column.
                                e.Graphics.DrawLine(p, Me.PictureBoxLeftRuler.Width + CSng(i), CSng(PictureBoxTopRuler.Height), Me.PictureBoxLeftRuler.Width + CSng(i), CSng((PictureBoxTopRuler.Height / 2)))


                                j = 0
                                If _unitMeasure = UnitMeasure.Pixels Then
                                    ' j is an Integer, so the quotient is rounded. With Zoom = 2,
                                    ' the tick at i = 200 is labelled 100.
                                    j = Convert.ToInt32(i / Zoom)
                                Else
                                    ' For inches or centimeters the label is the tick index in
                                    ' units. With an interval of 80 and Zoom 1, i = 160 reads 2.
                                    j = i / GetHorizonthalInterval(e) / Convert.ToSingle(Zoom)
                                End If
                                e.Graphics.DrawString(j.ToString(), f, Brushes.Black, CSng(Me.PictureBoxLeftRuler.Width + i + 2), Me.PictureBoxTopRuler.Height / 2)
                            End Using
                        End Using
                    Catch ex As Exception
                    End Try
                Next

            Case ClassEtichetta.enLabelType.Serial
                limit = PictureBoxTopRuler.Width
                ' Serial labels scale the dot spacing by Zoom. The product is rounded into the
                ' Integer step, so on-screen ticks stay one unit apart at any zoom.
                interval = GetSerialHorizonthalInterval(e) * Zoom

                For i = 0 To limit Step interval
                    Try
                        Using p As New Pen(Color.Black, 0.1F)
                            Using f As New System.Drawing.Font("GenericSerif", 8, FontStyle.Regular, GraphicsUnit.Pixel)
                                e.Graphics.DrawLine(p, Me.PictureBoxLeftRuler.Width + CSng(i), CSng(PictureBoxTopRuler.Height), Me.PictureBoxLeftRuler.Width + CSng(i), CSng((PictureBoxTopRuler.Height / 2)))


                                j = 0
                                If _unitMeasure = UnitMeasure.Pixels Then
                                    ' Pixel labels are rounded to the nearest hundred. With Zoom
                                    ' 1.5 and i = 300, 300 / 1.5 = 200, and the label reads 200.
                                    j = CInt(i / Zoom / 100) * 100
                                Else
                                    ' With the step equal to interval * Zoom, this yields 0, 1, 2
                                    ' … units. For example, i = 240 with an interval of 80 and
                                    ' Zoom 1.5 gives 2.
                                    j = i / GetSerialHorizonthalInterval(e) / Convert.ToSingle(Zoom)
                                End If
                                e.Graphics.DrawString(j.ToString(), f, Brushes.Black, CSng(Me.PictureBoxLeftRuler.Width + i + 2), Me.PictureBoxTopRuler.Height / 2)
                            End Using
                        End Using
                    Catch ex As Exception

                    End Try
                Next

        End Select
    End Sub

    ''' <summary>
    ''' Vertical counterpart of DrawTopRuler. It has no horizontal offset, and ticks run from the
    ''' ruler's middle to its right edge. Labels are drawn 2 pixels right of the edge and 2 pixels
    ''' below each tick.
    ''' </summary>
    Private Sub DrawLeftRuler(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim limit As Integer
        Dim interval As Integer
        Dim i As Integer
        Dim j As Integer

        Select Case _Label.LabelType
            Case ClassEtichetta.enLabelType.Windows
                limit = PictureBoxLeftRuler.Height
                interval = GetVerticalInterval(e)

                For i = 0 To limit Step interval
                    Try
                        Using p As New Pen(Color.Black, 0.1F)
                            Using f As New System.Drawing.Font("GenericSerif", 8, FontStyle.Regular, GraphicsUnit.Pixel)
                                e.Graphics.DrawLine(p, CSng((Me.PictureBoxLeftRuler.Width / 2)), CSng(i), Me.PictureBoxLeftRuler.Width, CSng(i))

                                j = 0
                                If _unitMeasure = UnitMeasure.Pixels Then
                                    ' Same rounding as the top ruler: at Zoom 2, i = 200 is
                                    ' labelled 100.
                                    j = Convert.ToInt32(i / Zoom)
                                Else
                                    j = i / GetVerticalInterval(e) / Convert.ToSingle(Zoom)
                                End If
                                e.Graphics.DrawString(j.ToString(), f, Brushes.Black, 2, CSng(i + 2))
                            End Using
                        End Using
                    Catch ex As Exception
                    End Try
                Next
        Case ClassEtichetta.enLabelType.Serial
                limit = PictureBoxLeftRuler.Height
                ' The serial case again multiplies the dot spacing by Zoom, so each tick marks one
                ' whole unit on screen.
                interval = GetSerialVerticalInterval(e) * Zoom
                For i = 0 To limit Step interval
                    Try
                        Using p As New Pen(Color.Black, 0.1F)
                            Using f As New System.Drawing.Font("GenericSerif", 8, FontStyle.Regular, GraphicsUnit.Pixel)
                                e.Graphics.DrawLine(p, CSng((Me.PictureBoxLeftRuler.Width / 2)), CSng(i), Me.PictureBoxLeftRuler.Width, CSng(i))

                                j = 0
                                If _unitMeasure = UnitMeasure.Pixels Then
                                    ' Rounds the unzoomed pixel value to the nearest hundred,
                                    ' matching the top ruler.
                                    j = CInt(i / Zoom / 100) * 100
                                Else
                                    j = i / GetSerialVerticalInterval(e) / Convert.ToSingle(Zoom)
                                End If
                                e.Graphics.DrawString(j.ToString(), f, Brushes.Black, 2, CSng(i + 2))
                            End Using
                        End Using
                    Catch ex As Exception

                    End Try
                Next

        End Select

    End Sub

#End Region

    ''' <summary>
    ''' Draws the grid first so that label elements paint over it, then renders at zoom 1. This
    ''' handler has no Handles clause in this file.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        If _showGrid Then DrawGrids(e)
        ' Passes the tree's selected node so that the renderer receives the current selection.
        GeneraEtichettaWindows(Me, e, Me.DocElements, Me.TreeViewElements.SelectedNode, False, 1)
    End Sub
    Private Sub PictureBoxLeftRuler_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBoxLeftRuler.Paint
        If _showRulers Then DrawLeftRuler(e)
    End Sub

    Private Sub PictureBoxTopRuler_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBoxTopRuler.Paint
        If _showRulers Then DrawTopRuler(e)
    End Sub

    Private Sub CheckBoxGrid_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Stores the grid flag before RefreshPictures so the repaint already sees the new state.
        Me._showGrid = CType(CheckBoxGrid, System.Windows.Forms.CheckBox).Checked
        RefreshPictures()
    End Sub

    ''' <summary>
    ''' Passes an empty name, so Load skips reading a file and only runs DoJob.
    ''' </summary>
    Private Sub ToolStripButtonOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Load("")
    End Sub

    Private Sub ToolStripButtonSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Compares the current XML with the snapshot taken in LoadWindows or by the last save. If
        ' they are equal, nothing is done.
        If _GetStartFileValue = LabelDocument.GetXMLValue() Then Return
        Try
            If (LabelDocument Is Nothing) Then LabelDocument = New Document()


            ' Replaces the snapshot so a repeated save with no edits returns at the first check.
            _GetStartFileValue = LabelDocument.GetXMLValue()

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & ex.StackTrace, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
    ''' <summary>
    ''' Loads a label only when the name is not empty. On success, the numeric boxes are synced to
    ''' the document size. DoJob runs in Finally whether the name is empty, the load succeeds or it
    ''' fails.
    ''' </summary>
    Protected Overridable Sub Load(Optional ByVal FullFileName As String = "")
        Dim fileName As String = String.Empty
        Dim openDialog As OpenFileDialog = Nothing
        Try
            ' fileName stays empty, so only FullFileName decides whether a load happens.
            If FullFileName & fileName <> "" Then
                LabelDocument = New Document()
                ' LoadXMLLabel reports failure through its return value and fills _exception.
                ' Throwing it here sends the error to the message box below.
                If Not LabelDocument.LoadXMLLabel(FullFileName & fileName, _exception) Then
                    Throw _exception
                Else
                    Me.nudHeight.Value = Me.LabelDocument.Height
                    Me.nudWidth.Value = Me.LabelDocument.Width
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & ex.StackTrace, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If (Not openDialog Is Nothing) Then openDialog = Nothing
            DoJob()
        End Try


    End Sub
    ''' <summary>
    ''' Creates the document and element list on demand, appends a default text element and selects
    ''' it.
    ''' </summary>
    Private Sub ToolStripButtonText_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If LabelDocument Is Nothing Then LabelDocument = New Document()
        If (LabelDocument.Elements Is Nothing) Then LabelDocument.Elements = New Elements()
        LabelDocument.Elements.AddElement(New TextElement())
        RefreshTreeView()
        ' Relies on RefreshTreeView placing the elements, in order, under the first root node. The
        ' element just added is therefore the last child.
        SelectedElement = Me.TreeViewElements.Nodes(0).LastNode.Tag
        Me.TreeViewElements.SelectedNode = TreeViewElements.Nodes(0).LastNode
        Me.TreeViewElements.Focus()
    End Sub

    ''' <summary>
    ''' Adds a horizontal 40-pixel line from (10,10) to (50,10) and selects it the same way as text.
    ''' </summary>
    Private Sub ToolStripButtonLine_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If LabelDocument Is Nothing Then LabelDocument = New Document()
        If (LabelDocument.Elements Is Nothing) Then LabelDocument.Elements = New Elements()
        Dim line As LineElement
        line = New LineElement()
        line.X1 = 10
        line.X2 = 50
        line.Y1 = 10
        line.Y2 = 10
        LabelDocument.Elements.AddElement(line)
        RefreshTreeView()
        SelectedElement = Me.TreeViewElements.Nodes(0).LastNode.Tag
        Me.TreeViewElements.SelectedNode = TreeViewElements.Nodes(0).LastNode
        Me.TreeViewElements.Focus()
    End Sub

    ''' <summary>
    ''' Adds a 50 x 50 box at (10,10) and selects it through the rebuilt tree.
    ''' </summary>
    Private Sub ToolStripButtonRectangle_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If LabelDocument Is Nothing Then LabelDocument = New Document()
        If (LabelDocument.Elements Is Nothing) Then LabelDocument.Elements = New Elements()
        Dim box As BoxElement
        box = New BoxElement()
        box.X = 10
        box.Y = 10
        box.Width = 50
        box.Height = 50
        LabelDocument.Elements.AddElement(box)
        RefreshTreeView()
        SelectedElement = Me.TreeViewElements.Nodes(0).LastNode.Tag
        Me.TreeViewElements.SelectedNode = TreeViewElements.Nodes(0).LastNode
        Me.TreeViewElements.Focus()
    End Sub


    ''' <summary>
    ''' Adds a 50 x 50 image element at (10,10). It has the same on-demand document creation and
    ''' selection as the other add buttons.
    ''' </summary>
    Private Sub ToolStripButtonImage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If LabelDocument Is Nothing Then LabelDocument = New Document()
        If (LabelDocument.Elements Is Nothing) Then LabelDocument.Elements = New Elements()
        Dim image As ImageElement
        image = New ImageElement()
        image.X = 10
        image.Y = 10
        image.Width = 50
        image.Height = 50
        LabelDocument.Elements.AddElement(image)
        RefreshTreeView()
        SelectedElement = Me.TreeViewElements.Nodes(0).LastNode.Tag
        Me.TreeViewElements.SelectedNode = TreeViewElements.Nodes(0).LastNode
        Me.TreeViewElements.Focus()
    End Sub

    ''' <summary>
    ''' A QR element has a single Size instead of width and height. Here it is a 50-pixel square at
    ''' (10,10).
    ''' </summary>
    Private Sub ToolStripQrCode_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        If LabelDocument Is Nothing Then LabelDocument = New Document()
        If (LabelDocument.Elements Is Nothing) Then LabelDocument.Elements = New Elements()
        Dim qrEl As QRCodeElement
        qrEl = New QRCodeElement()
        qrEl.X = 10
        qrEl.Y = 10
        qrEl.Size = 50
        LabelDocument.Elements.AddElement(qrEl)
        RefreshTreeView()
        SelectedElement = Me.TreeViewElements.Nodes(0).LastNode.Tag
        Me.TreeViewElements.SelectedNode = TreeViewElements.Nodes(0).LastNode
        Me.TreeViewElements.Focus()

    End Sub

    ''' <summary>
    ''' Setup resets the editor state and DoJob then brings the display up to date.
    ''' </summary>
    Private Sub ToolStripButtonClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Setup()
        DoJob()
    End Sub
    Private Sub ToolStripButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DropSelectedItem()
    End Sub
    ''' <summary>
    ''' Reads the new unit from the combo box before repainting, so the rulers use it.
    ''' </summary>
    Private Sub sycbUnitMeasure_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetUnitMeasure()
        RefreshPictures()
    End Sub

    ''' <summary>
    ''' Maps the enum to the combo index 0, 1 or 2. This requires the items to have been added in
    ''' that order, as LoadWindows does. It does nothing while the list is empty.
    ''' </summary>
    Private Sub SetUnitMeasure()
        If Me.cbUnitMeasure.Items.Count > 0 Then
            Select Case Me._unitMeasure
                Case UnitMeasure.Pixels
                    Me.cbUnitMeasure.SelectedIndex = 0
                Case UnitMeasure.Inches
                    Me.cbUnitMeasure.SelectedIndex = 1
                Case UnitMeasure.Centimeters
                    Me.cbUnitMeasure.SelectedIndex = 2
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Inverse of SetUnitMeasure. Any index other than 0 to 2, including -1 for no selection,
    ''' leaves _unitMeasure unchanged.
    ''' </summary>
    Private Sub GetUnitMeasure()

        Select Case Me.cbUnitMeasure.SelectedIndex
            Case 0
                Me._unitMeasure = UnitMeasure.Pixels
            Case 1
                Me._unitMeasure = UnitMeasure.Inches
            Case 2
                Me._unitMeasure = UnitMeasure.Centimeters
        End Select
    End Sub

    Private Sub CheckBoxRulers_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SetRulers(Me.CheckBoxRulers.Checked)
    End Sub

    ''' <summary>
    ''' Prints the document elements on the printer named in the combo box. The Print call reports
    ''' errors through _exception, which is rethrown so it is shown. _exception is cleared
    ''' afterwards so the next print starts clean.
    ''' </summary>
    Private Sub Print()
        Dim myPrinter As IPrinter
        Try
            myPrinter = New Printer(Me.cmbPrinter.Text, False)
            myPrinter.Print(Me.LabelDocument.Elements, _exception)
            If Not _exception Is Nothing Then Throw _exception
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            If myPrinter IsNot Nothing Then myPrinter.Dispose()
            If _exception IsNot Nothing Then _exception = Nothing
        End Try

    End Sub
    ''' <summary>
    ''' Same flow as Print, but builds the printer with an empty name and True in place of the combo
    ''' text and False.
    ''' </summary>
    Private Sub PrintOnDefault()
        Dim myPrinter As IPrinter
        Try
            myPrinter = New PrinterInterface.Printer("", True)
            myPrinter.Print(Me.LabelDocument.Elements, _exception)
            If Not _exception Is Nothing Then Throw _exception
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        Finally
            If myPrinter IsNot Nothing Then myPrinter.Dispose()
            If _exception IsNot Nothing Then _exception = Nothing
        End Try

    End Sub

    Private Sub ToolStripButtonDirectPrint_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Print()
    End Sub

    ''' <summary>
    ''' Reads the chosen printer's resolution and paper size and resizes the document to match. The
    ''' paper size is converted to screen pixels.
    ''' </summary>
    Private Sub cmbPrinter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim pr As Printing.PrinterSettings = Nothing
        Dim f As Graphics

        Try
            ' A new PrinterSettings starts on the default printer; setting PrinterName switches it
            ' to the selection.
            pr = New Printing.PrinterSettings()

            pr.PrinterName = Me.cmbPrinter.Text
            _printerResolutionX = pr.DefaultPageSettings.PrinterResolution.X
            _printerResolutionY = pr.DefaultPageSettings.PrinterResolution.Y

            ' Uses the screen DPI of the form, not the printer's, because the document is sized in
            ' on-screen pixels.
            f = Me.CreateGraphics()
            _dpiX = f.DpiX
            _dpiY = f.DpiY
            f.Dispose()

            ' PaperSize is in hundredths of an inch. A 400-wide paper at 96 DPI becomes 4 * 96 =
            ' 384 pixels.
            _paperSizeX = (pr.DefaultPageSettings.PaperSize.Width / 100) * _dpiX
            _paperSizeY = (pr.DefaultPageSettings.PaperSize.Height / 100) * _dpiY

            Me.LabelDocument.Width = _paperSizeX
            Me.LabelDocument.Height = _paperSizeY

            If Not LanguageInterface.ModuleLanguage.Languages Is Nothing Then
                Me.ToolStripLabelSettings.Text = LanguageInterface.ModuleLanguage.Languages.SelectedLanguage.GetValue("PRI084", "Resolution")

            Else
                Me.ToolStripLabelSettings.Text = "Resolution"
            End If

            ' Appends the text as, for example, "Resolution : 203x203 Dpi" after the localized
            ' word.
            Me.ToolStripLabelSettings.Text += " : " & _printerResolutionX.ToString & "x" & _printerResolutionY.ToString & " Dpi"

            Me.ToolStripLabelSettings.Visible = True
        Catch ex As Exception
            ' On any failure the selection falls back to the first printer. When the index
            ' actually changes, this raises the handler again.
            Me.cmbPrinter.SelectedIndex = 0

        Finally
            If pr IsNot Nothing Then pr = Nothing
        End Try
    End Sub

    Private Sub ToolStripButtonPrintdefault_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        PrintOnDefault()
    End Sub
    ''' <summary>
    ''' The only work on closing is making sure LabelDocument exists.
    ''' </summary>
    Private Sub LayoutGenerator_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs)
        Try
            If LabelDocument Is Nothing Then LabelDocument = New Document()

        Catch ex As Exception
            MessageBox.Show(ex.Message & vbCrLf & ex.StackTrace, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Initializes the editor. Controls are localized and the property editors hidden until an
    ''' element is selected. The unit and macro lists are filled, the size boxes synced, and the XML
    ''' snapshot used by Save is taken.
    ''' </summary>
    Private Sub LoadWindows()
        Setup()
        pnlLabelContainer.BackgroundImage = Common.BackgroundEditor
        Dim ls As List(Of Common.stMacro)
        If (Not LanguageInterface.ModuleLanguage.Languages Is Nothing) Then
            If (Not LanguageInterface.ModuleLanguage.Languages.SelectedLanguage Is Nothing) Then
                LanguageInterface.ModuleLanguage.Languages.SelectedLanguage.CercaControlli(Me)

            End If
        End If


        ULine1.Visible = False
        UBox1.Visible = False
        UText1.Visible = False
        UImage1.Visible = False
        UQrCode1.Visible = False
        ' The three units must be added in Pixels, Inches, Centimeters order because
        ' SetUnitMeasure and GetUnitMeasure map by index.
        Me.cbUnitMeasure.Items.Add(If(LanguageInterface.ModuleLanguage.Languages Is Nothing, "Pixels", LanguageInterface.ModuleLanguage.Languages.GetValue("PRI096", "Pixels")))
        Me.cbUnitMeasure.Items.Add(If(LanguageInterface.ModuleLanguage.Languages Is Nothing, "Inches", LanguageInterface.ModuleLanguage.Languages.GetValue("PRI097", "Inches")))
        Me.cbUnitMeasure.Items.Add(If(LanguageInterface.ModuleLanguage.Languages Is Nothing, "Centimeters", LanguageInterface.ModuleLanguage.Languages.GetValue("PRI098", "Centimeters")))
        SetUnitMeasure()
        LoadStandardSizes()

        ls = Common.Macros

        cbMacros.Items.Clear()

        ' The leading empty string lets the user pick no macro. btnSetMacro ignores it because it
        ' is not a stMacro.
        cbMacros.Items.Add("")

        For Each item As Common.stMacro In ls
            cbMacros.Items.Add(item)
        Next
        Me.nudHeight.Value = Me.LabelDocument.Height
        Me.nudWidth.Value = Me.LabelDocument.Width
        ' Taken after the size boxes are set, so Save compares against the document as first
        ' shown.
        Me._GetStartFileValue = LabelDocument.GetXMLValue()
        RefreshTreeView()
    End Sub
    ''' <summary>
    ''' Inserts the chosen macro's name into the editor control that matches the selected element's
    ''' type. It exits when no macro or element is selected. Other element types are left unchanged.
    ''' </summary>
    Private Sub btnSetMacro_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.cbMacros.SelectedItem Is Nothing OrElse Not TypeOf Me.cbMacros.SelectedItem Is Common.stMacro OrElse Me.SelectedElement Is Nothing Then Exit Sub

        If TypeOf (Me.SelectedElement) Is TextElement Then
            Me.UText1.Testo.Text = CType(Me.cbMacros.SelectedItem, Common.stMacro).Name : Me.UText1.Refresh()
        ElseIf TypeOf (Me.SelectedElement) Is ImageElement Then
            Me.UImage1.Image.Macro = CType(Me.cbMacros.SelectedItem, Common.stMacro).Name : Me.UImage1.Refresh()
        ElseIf TypeOf (Me.SelectedElement) Is QRCodeElement Then
            Me.UQrCode1.Qr.Testo = CType(Me.cbMacros.SelectedItem, Common.stMacro).Name : Me.UQrCode1.Refresh()
        End If
        RefreshPictures()
        RefreshTreeView()
    End Sub

    ''' <summary>
    ''' Repaints the preview. The grid is drawn first, and the panel is resized to the label size
    ''' times Zoom before the elements are rendered at that zoom.
    ''' </summary>
    Private Sub pnlPreview_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)


        If Me._showGrid Then DrawGrids(e)
        Me.pnlPreview.Height = nudHeight.Value * Zoom
        Me.pnlPreview.Width = nudWidth.Value * Zoom
        GeneraEtichettaWindows(Me, e, Me.DocElements, Me.TreeViewElements.SelectedNode, False, Me.Zoom)
    End Sub

    Private Function isMouseOverElement(ByVal element As Object, ByVal mousePosition As Point, Optional ByVal Zoom As Decimal = 1) As Boolean
        'Create some variables to store the rectangle of the element.
        Dim X, Y, Width, Height As Integer
        ' The locals stay 0 for element types not handled below. An unknown type reaches the end
        ' without Return, so the function yields False.
        X = 0
        Y = 0
        Width = 0
        Height = 0
        'Check what type of element was clicked.
        If TypeOf (element) Is LineElement Then
            'It was a line. Let's cast our element to a line.
            Dim line As LineElement = DirectCast(element, LineElement)
            ' A line is hit inside its bounding box grown by 5 pixels on each side. This margin
            ' does not scale with Zoom, and the endpoints may be in either order.
            Return mousePosition.X >= Math.Min(line.X1, line.X2) * Zoom - 5 And mousePosition.X <= Math.Max(line.X1, line.X2) * Zoom + 5 _
                 And mousePosition.Y >= Math.Min(line.Y1, line.Y2) * Zoom - 5 And mousePosition.Y <= Math.Max(line.Y1, line.Y2) * Zoom + 5


        ElseIf TypeOf (element) Is BoxElement Then
            'Box was clicked. Let's cast too.
            Dim box As BoxElement = DirectCast(element, BoxElement)
            ' Scaled values are rounded into Integers. A box at X = 10, Width = 50 with Zoom 2
            ' spans 20 to 120, and both edges count as hits.
            X = box.X * Zoom
            Y = box.Y * Zoom
            Width = box.Width * Zoom
            Height = box.Height * Zoom
            Return mousePosition.X >= X And mousePosition.X <= X + Width _
                 And mousePosition.Y >= Y And mousePosition.Y <= Y + Height

        ElseIf TypeOf (element) Is TextElement Then
            'Was it text?
            Dim text As TextElement = DirectCast(element, TextElement)
            ' Text has no stored size, so its extent is measured on the preview panel's graphics
            ' with no wrap limit. The measured width is added to X before scaling.
            Using G As Graphics = Graphics.FromHwnd(Me.pnlPreview.Handle)
                Return mousePosition.X >= text.X * Zoom And mousePosition.X <= (text.X + G.MeasureString(text.Text, text.GetFont, Integer.MaxValue).Width) * Zoom _
                     And mousePosition.Y >= text.Y * Zoom And mousePosition.Y <= (text.Y + G.MeasureString(text.Text, text.GetFont, Integer.MaxValue).Height) * Zoom
            End Using
        ElseIf TypeOf (element) Is ImageElement Then
            Dim img As ImageElement = DirectCast(element, ImageElement)
            X = img.X * Zoom
            Y = img.Y * Zoom
            Width = img.Width * Zoom
            Height = img.Height * Zoom
            Return mousePosition.X >= X And mousePosition.X <= X + Width And mousePosition.Y >= Y And mousePosition.Y <= Y + Height

        ElseIf TypeOf (element) Is QRCodeElement Then
            Dim qrcode As QRCodeElement = DirectCast(element, QRCodeElement)
            ' The QR code is a square, so one scaled Size serves as both width and height.
            X = qrcode.X * Zoom
            Y = qrcode.Y * Zoom
            Dim size As Integer = qrcode.Size * Zoom
            Return mousePosition.X >= X And mousePosition.X <= X + size And mousePosition.Y >= Y And mousePosition.Y <= Y + size

        End If

    End Function

    ''' <summary>
    ''' Selects the element stored in the clicked item's Tag. It then finds the tree node holding
    ''' that same instance under the root and selects it. A Nothing tag clears the tree selection.
    ''' </summary>
    Private Sub ToolStripItemElement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ts As ToolStripItem = DirectCast(sender, ToolStripItem)
        Dim el = ts.Tag

        SelectedElement = el
        If SelectedElement IsNot Nothing Then
            For Each nodo As TreeNode In Me.TreeViewElements.Nodes(0).Nodes
                If nodo.Tag Is SelectedElement Then

                    Me.TreeViewElements.SelectedNode = nodo

                    Me.TreeViewElements.Focus()
                    Exit For
                End If

            Next
        Else
            Me.TreeViewElements.SelectedNode = Nothing
        End If

        ' DoJob runs after the selection is updated, then _MouseDown is set to True.
        DoJob()
        _MouseDown = True

    End Sub

    ''' <summary>
    ''' Moves every element by the change from the last applied offset rather than by the absolute
    ''' value. Going from 0 to 5 adds 5 to each X, and a later change to 7 adds only 2.
    ''' </summary>
    Private Sub NumericUpDownX_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dif_X As Integer = NumericUpDownX.Value - _LastGeneralOffsetX
        Dim dif_Y As Integer = NumericUpDownY.Value - _LastGeneralOffsetY
        For Each el In LabelDocument.Elements
            ' Lines store two endpoints, so both are shifted. Other elements are moved through
            ' late-bound X and Y.
            If TypeOf el Is LineElement Then
                Dim li As LineElement = el
                li.X1 += dif_X
                li.X2 += dif_X
                li.Y1 += dif_Y
                li.Y2 += dif_Y
            Else
                el.X += dif_X
                el.y += dif_Y
            End If
        Next
        ' Recording the applied offsets keeps the next change relative, so elements are not
        ' shifted twice.
        _LastGeneralOffsetX = Me.NumericUpDownX.Value
        _LastGeneralOffsetY = Me.NumericUpDownY.Value
        pnlPreview.Invalidate()

    End Sub

    ''' <summary>
    ''' Each property editor only invalidates the preview, and the element changes appear in the
    ''' next pnlPreview_Paint.
    ''' </summary>
    Private Sub UText1_PropertyChanged(ByVal sender As TextElement, ByVal e As System.EventArgs) Handles UText1.PropertyChanged
        pnlPreview.Invalidate()
    End Sub

    Private Sub UBox1_PropertyChanged(ByVal sender As BoxElement, ByVal e As System.EventArgs) Handles UBox1.PropertyChanged
        pnlPreview.Invalidate()
    End Sub

    Private Sub ULine1_PropertyChanged(ByVal sender As LineElement, ByVal e As System.EventArgs) Handles ULine1.PropertyChanged
        pnlPreview.Invalidate()
    End Sub

    Private Sub UImage1_PropertyChanged(ByVal sender As ImageElement, ByVal e As System.EventArgs) Handles UImage1.PropertyChanged
        pnlPreview.Invalidate()
    End Sub


    Private Sub UQrCode1_PropertyChanged(ByVal sender As QRCodeElement, ByVal e As System.EventArgs) Handles UQrCode1.PropertyChanged
        pnlPreview.Invalidate()
    End Sub

End Class
