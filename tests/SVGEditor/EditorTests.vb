Imports System.IO
Imports SVGEditor
Imports Xunit

''' <summary> The label editor driven through its own controls, as a user drives it. </summary>
Public Class EditorTests

    Private Shared Function Doc(editor As FormEditor) As SVGDocument
        Return DirectCast(GetType(FormEditor).GetField("_svg", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(editor), SVGDocument)
    End Function

    Private Shared Function Item(editor As FormEditor, name As String) As ToolStripMenuItem
        Return DirectCast(GetType(FormEditor).GetProperty(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(editor), ToolStripMenuItem)
    End Function

    Private Shared Function Canvas(editor As FormEditor) As PictureBox
        Return Find(Of PictureBox)(editor, "imgPreview")
    End Function

    Private Shared Sub Drag(editor As FormEditor, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
        Dim canvas As PictureBox = EditorTests.Canvas(editor)
        Raise(canvas, "OnMouseDown", New MouseEventArgs(MouseButtons.Left, 1, x1, y1, 0))
        Raise(canvas, "OnMouseMove", New MouseEventArgs(MouseButtons.Left, 0, x2, y2, 0))
        Raise(canvas, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, x2, y2, 0))
    End Sub

    Private Shared Sub Draw(editor As FormEditor, tool As String, x1 As Integer, y1 As Integer, x2 As Integer, y2 As Integer)
        Find(Of Button)(editor, tool).PerformClick()
        Drag(editor, x1, y1, x2, y2)
    End Sub

    ''' <summary> The editor's features on, as the program sets them (003 Common.InitSVG). </summary>
    Shared Sub New()
        Personalization.UserColorRGB = True
        Personalization.UseColorGrayscale = True
        Personalization.UseColorBlackWhite = True
        Personalization.UseMacros = True
        Personalization.UseAdvancedBarcodes = True
        Personalization.Use_QRCode = True
    End Sub

    Private Shared Function OpenEditor(Optional label As SVGDocument = Nothing) As FormEditor
        Dim editor As New FormEditor(If(label, New SVGDocument("label", 400, 300)))
        editor.WindowState = FormWindowState.Normal
        editor.Show()
        Application.DoEvents()
        Return editor
    End Function

    <Fact>
    Public Sub Editor_DrawsEachKindOfElement()
        Using editor As New FormEditor()
            editor.Show()
            WhenOpen(Of DialogNewProject)(Sub(d)
                                              Find(Of NumericUpDown)(d, "nudWidth").Value = 300
                                              Find(Of NumericUpDown)(d, "nudHeight").Value = 200
                                              Find(Of Button)(d, "btnOK").PerformClick()
                                          End Sub)
            Item(editor, "NewToolStripMenuItem").PerformClick()
            Dim label As SVGDocument = Doc(editor)
            Assert.NotNull(label)
            Draw(editor, "btnLine", 5, 5, 100, 5)
            Draw(editor, "btnRectangle", 10, 20, 60, 50)
            Draw(editor, "btnEllipse", 70, 20, 110, 40)
            WhenOpen(Of DialogTextEditor)(Sub(d) Find(Of Button)(d, "btnOK").PerformClick())
            Draw(editor, "btnText", 10, 60, 100, 80)
            WhenOpen(Of DialogBarcode_Standard)(Sub(d)
                                                    Find(Of TextBox)(d, "txtValue").Text = "590123412345"
                                                    Find(Of Button)(d, "btnOK").PerformClick()
                                                End Sub)
            Draw(editor, "btnBarcode", 10, 90, 120, 130)
            WhenOpen(Of DialogTable)(Sub(d)
                                         Find(Of NumericUpDown)(d, "nudRows").Value = 2
                                         Find(Of NumericUpDown)(d, "nudColumns").Value = 3
                                         Find(Of Button)(d, "btnOK").PerformClick()
                                     End Sub)
            Draw(editor, "btnTable", 130, 20, 190, 60)
            Dim kinds As String() = label.SubElements.Select(Function(e) e.GetType().Name).ToArray()
            Assert.Equal({"LineElement", "RectangleElement", "EllipseElement", "TextElement", "TextElement"}, kinds.Take(5).ToArray())
            Assert.Equal(6, kinds.Skip(5).Count(Function(k) k = "RectangleElement"))
            Dim rect As SvgElement = label.SubElements(1)
            Assert.Equal(New Rectangle(10, 20, 50, 30), rect.getRectangle())
            Assert.Equal(Common.eBarcodeType.EAN13, DirectCast(label.SubElements(4), TextElement).Barcode)
        End Using
    End Sub

    <Fact>
    Public Sub Editor_SelectsMovesAndResizes()
        Using editor As FormEditor = OpenEditor()
            Draw(editor, "btnRectangle", 10, 10, 110, 60)
            Draw(editor, "btnEllipse", 200, 100, 260, 140)
            Dim label As SVGDocument = Doc(editor)
            Dim rect As SvgElement = label.SubElements(0)
            Dim ellipse As EllipseElement = DirectCast(label.SubElements(1), EllipseElement)
            Drag(editor, 50, 30, 50, 30)
            Drag(editor, 50, 30, 70, 50)
            Assert.Equal(New Point(30, 30), rect.getRectangle().Location)
            Drag(editor, 130, 55, 150, 55)
            Assert.Equal(New Rectangle(30, 30, 120, 50), rect.getRectangle())
            Drag(editor, 230, 120, 230, 120)
            Drag(editor, 200, 120, 190, 120)
            Assert.Equal(190, ellipse.X)
            Assert.Equal(260, ellipse.X + ellipse.Width)
            Drag(editor, 5, 5, 300, 200)
            Item(editor, "CopyToolStripMenuItem").PerformClick()
            Assert.Equal(2, label.SubElements.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Editor_CopiesRemovesReordersAndUndoes()
        Using editor As FormEditor = OpenEditor()
            Draw(editor, "btnRectangle", 10, 10, 60, 40)
            Draw(editor, "btnLine", 100, 100, 150, 100)
            Dim label As SVGDocument = Doc(editor)
            Drag(editor, 30, 20, 30, 20)
            Item(editor, "CopyToolStripMenuItem").PerformClick()
            Item(editor, "PasteToolStripMenuItem").PerformClick()
            label = Doc(editor)
            Assert.Equal(3, label.SubElements.Count)
            Assert.Equal(New Rectangle(20, 20, 50, 30), label.SubElements(2).getRectangle())
            Assert.Equal(3, label.SubElements.Select(Function(e) e.ID).Distinct().Count())
            Item(editor, "RemoveToolStripMenuItem").PerformClick()
            Assert.Equal(2, Doc(editor).SubElements.Count)
            Drag(editor, 30, 20, 30, 20)
            Item(editor, "BringToFrontToolStripMenuItem").PerformClick()
            Assert.Equal({"LineElement", "RectangleElement"}, Doc(editor).SubElements.Select(Function(e) e.GetType().Name).ToArray())
            Item(editor, "UndoToolStripMenuItem").PerformClick()
            Assert.Equal({"RectangleElement", "LineElement"}, Doc(editor).SubElements.Select(Function(e) e.GetType().Name).ToArray())
            Item(editor, "UndoToolStripMenuItem").PerformClick()
            Assert.Equal(3, Doc(editor).SubElements.Count)
            Item(editor, "RedoToolStripMenuItem").PerformClick()
            Assert.Equal(2, Doc(editor).SubElements.Count)
        End Using
        Using editor As FormEditor = OpenEditor()
            For Each x As Integer In {10, 60, 110, 160}
                Draw(editor, "btnRectangle", x, 10, x + 30, 40)
            Next
            Drag(editor, 55, 5, 145, 45)
            Find(Of PictureBox)(Find(Of UcElements)(editor, "UcElements1"), "imgUp").Raise("OnClick")
            Assert.Equal({10, 160, 60, 110}, Doc(editor).SubElements.Select(Function(e) e.X).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub Editor_DrawsATransparentFillOverWhatLiesUnder()
        Dim label As New SVGDocument("label", 200, 100)
        label.SubElements.Add(New RectangleElement("black") With {.X = 10, .Y = 10, .Width = 80, .Height = 80, .Fill = Color.Black, .Stroke = Color.Black})
        label.SubElements.Add(New RectangleElement("clear") With {.X = 0, .Y = 0, .Width = 200, .Height = 100, .Fill = Color.Transparent, .Stroke = Color.Black})
        Using editor As FormEditor = OpenEditor(label)
            Assert.Equal(Color.Black.ToArgb(), Simulate.Paint(Canvas(editor)).GetPixel(50, 50).ToArgb())
        End Using
    End Sub

    <Fact>
    Public Sub Editor_UndoesARemovalFromTheElementList()
        Using editor As FormEditor = OpenEditor()
            Draw(editor, "btnRectangle", 10, 10, 60, 40)
            Draw(editor, "btnLine", 100, 100, 150, 100)
            Find(Of PictureBox)(Find(Of UcElements)(editor, "UcElements1"), "imgDelete").Raise("OnClick")
            Assert.Single(Doc(editor).SubElements)
            Assert.True(Item(editor, "UndoToolStripMenuItem").Enabled)
            Item(editor, "UndoToolStripMenuItem").PerformClick()
            Assert.Equal(2, Doc(editor).SubElements.Count)
        End Using
    End Sub

    <Fact>
    Public Sub Editor_ZoomsShowsTheGridAndChangesColourMode()
        Using editor As FormEditor = OpenEditor()
            Draw(editor, "btnRectangle", 10, 10, 60, 40)
            Dim zoom As ComboBox = Find(Of ComboBox)(editor, "ddlZoom")
            zoom.SelectedItem = "200"
            Assert.Equal(800, Canvas(editor).Width)
            zoom.SelectedItem = "100"
            Dim plain As Bitmap = Simulate.Paint(Canvas(editor))
            Find(Of PictureBox)(editor, "imgShowGrid").Raise("OnClick")
            Dim grid As Bitmap = Simulate.Paint(Canvas(editor))
            Dim differs As Boolean = Enumerable.Range(0, 399).Any(Function(x) plain.GetPixel(x, 150).ToArgb() <> grid.GetPixel(x, 150).ToArgb())
            Assert.True(differs)
            Item(editor, "GrayscaleToolStripMenuItem").PerformClick()
            Assert.Equal(Common.eColorType.Grayscale, Doc(editor).Colors)
            Assert.True(Item(editor, "GrayscaleToolStripMenuItem").Checked)
            Assert.False(Item(editor, "RGBColorsToolStripMenuItem").Checked)
            Item(editor, "BlackWhiteToolStripMenuItem").PerformClick()
            Assert.Equal(Common.eColorType.Black_White, Doc(editor).Colors)
        End Using
    End Sub

    <Fact>
    Public Sub Editor_PlacesMacrosFromTheMacroTree()
        Macros.MacroManager.LoadMacros(New List(Of Macros.Macro) From {New Macros.Macro("@[DATA01]", 1) With {.Description = "Weight", .DefaultValue = "0.000"}})
        Using editor As FormEditor = OpenEditor()
            Dim tree As TreeView = Find(Of TreeView)(editor, "tvMacros")
            Dim node As TreeNode = tree.Nodes(0).Nodes(0)
            Raise(tree, "OnNodeMouseDoubleClick", New TreeNodeMouseClickEventArgs(node, MouseButtons.Left, 2, 0, 0))
            Dim placed As TextElement = DirectCast(Doc(editor).SubElements.Single(), TextElement)
            Assert.Equal("@[DATA01]", placed.Macro)
            Dim target As Point = Canvas(editor).PointToScreen(New Point(100, 50))
            Raise(Canvas(editor), "OnDragDrop", New DragEventArgs(New DataObject(GetType(String).FullName, "@[DATA01]"), 0, target.X, target.Y, DragDropEffects.Move, DragDropEffects.Move))
            Assert.Equal(2, Doc(editor).SubElements.Count)
            Assert.Equal(New Point(100, 50), Doc(editor).SubElements(1).getRectangle().Location)
        End Using
    End Sub

    <Fact>
    Public Sub Editor_SavesReopensAndAsksBeforeClosingChanges()
        Dim file As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N") & ".svg")
        IO.File.WriteAllText(file, New SVGDocument("label", 300, 200).getCodeSVG())
        Dim saved As String
        Using editor As New FormEditor(file)
            editor.Show()
            Draw(editor, "btnRectangle", 10, 10, 60, 40)
            Item(editor, "SaveToolStripMenuItem").PerformClick()
            saved = Doc(editor).getCodeSVG()
            Assert.Equal(saved, IO.File.ReadAllText(file))
            Draw(editor, "btnLine", 80, 80, 120, 80)
            Dim asked As Boolean = False
            WhenMessageBox("No", Sub() asked = True)
            editor.Close()
            Assert.True(asked)
        End Using
        Using reopened As New FormEditor(file)
            Assert.Equal(saved, Doc(reopened).getCodeSVG())
            Assert.Equal(file, reopened.Filename)
        End Using
        IO.File.Delete(file)
    End Sub

End Class
