Imports System.IO
Imports SVGEditor
Imports Xunit

Public Class DocumentTests

    ''' <summary> A label with one element of each kind. </summary>
    Private Shared Function Label() As SVGDocument
        Dim doc As New SVGDocument("label", 400, 300)
        doc.SubElements.Add(New TextElement("text1") With {.X = 10, .Y = 10, .Width = 120, .Height = 20, .Value = "Bench", .FontFamily = "Arial", .FontSize = 14})
        doc.SubElements.Add(New LineElement("line1") With {.X = 5, .Y = 50, .X2 = 200, .Y2 = 50})
        doc.SubElements.Add(New RectangleElement("rect1") With {.X = 10, .Y = 60, .Width = 50, .Height = 30, .Fill = Color.Red, .Stroke = Color.Black})
        doc.SubElements.Add(New EllipseElement("ellipse1") With {.CenterX = 100, .CenterY = 100, .RadiusX = 20, .RadiusY = 10, .Fill = Color.Blue})
        doc.SubElements.Add(New ImageElement("image1") With {.X = 150, .Y = 60, .Width = 20, .Height = 20, .URL = "data:image/png;base64," & Convert.ToBase64String(File.ReadAllBytes(Path.Combine(StandIn.Folder("..") , "010_SVGEditor", "src", "Resources", "blank32.png")))})
        doc.SubElements.Add(New TextElement("barcode1") With {.X = 10, .Y = 150, .Width = 190, .Height = 60, .Value = "590123412345", .Barcode = Common.eBarcodeType.EAN13})
        doc.SubElements.Add(New TextElement("qr1") With {.X = 250, .Y = 150, .Width = 80, .Height = 80, .Value = "WEIGHT 12.5", .Barcode = Common.eBarcodeType.QRCODE, .MaxLenght = 20})
        Dim table As New GroupElement("table1")
        table.SubElements.Add(New RectangleElement("cell1") With {.X = 200, .Y = 10, .Width = 40, .Height = 20})
        table.SubElements.Add(New RectangleElement("cell2") With {.X = 240, .Y = 10, .Width = 40, .Height = 20})
        doc.SubElements.Add(table)
        Return doc
    End Function

    <Fact>
    Public Sub Document_WritesTheSameMarkupItReads()
        Dim written As SVGDocument = Label()
        written.ViewBox = "0 0 400 300"
        written.Notes = "made -- by hand"
        Dim code As String = written.getCodeSVG()
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllText(file, code)
        Dim loaded As SVGDocument = SVGDocument.LoadFromFile(file)
        Assert.Equal(code, loaded.getCodeSVG())
        Assert.Equal({"text1", "line1", "rect1", "ellipse1", "image1", "barcode1", "qr1", "table1"}, loaded.SubElements.Select(Function(e) e.ID).ToArray())
        Dim moved As RectangleElement = DirectCast(loaded.FindByID("rect1"), RectangleElement)
        moved.X = 33
        Dim again As SVGDocument = SVGDocument.LoadFromString(loaded.getCodeSVG())
        Assert.Equal(33, again.FindByID("rect1").X)
        Assert.Equal(2, again.FindByID("table1").SubElements.Count)
        IO.File.Delete(file)
    End Sub

    <Fact>
    Public Sub Barcodes_EncodeThroughTheBarcodeLibraries()
        Dim doc As SVGDocument = Label()
        Dim reader As New ZXing.BarcodeReader()
        Dim ean As Bitmap = DirectCast(doc.FindByID("barcode1"), TextElement).getBarcodeImage()
        Assert.Equal("5901234123457", reader.Decode(WithQuietZone(ean)).Text)
        Dim qr As TextElement = DirectCast(doc.FindByID("qr1"), TextElement)
        Dim matrix = qr.getQRCode().Matrix
        Dim bmp As New Bitmap(matrix.Width * 4, matrix.Width * 4)
        Using g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.White)
            For x As Integer = 0 To matrix.Width - 1
                For y As Integer = 0 To matrix.Width - 1
                    If matrix(x, y) Then g.FillRectangle(Brushes.Black, x * 4, y * 4, 4, 4)
                Next
            Next
        End Using
        Assert.Equal("WEIGHT 12.5", reader.Decode(WithQuietZone(bmp)).Text)
    End Sub

    ''' <summary> The symbol on white with room around it, as a reader wants it. </summary>
    Private Shared Function WithQuietZone(symbol As Bitmap) As Bitmap
        Dim framed As New Bitmap(symbol.Width + 40, symbol.Height + 40)
        Using g As Graphics = Graphics.FromImage(framed)
            g.Clear(Color.White)
            g.DrawImage(symbol, 20, 20, symbol.Width, symbol.Height)
        End Using
        Return framed
    End Function

    <Fact>
    Public Sub Macros_AreReplacedByTheirValues()
        Dim doc As SVGDocument = Label()
        Dim weight As New Macros.Macro("@[DATA01]", 1) With {.DefaultValue = "0.000"}
        Macros.MacroManager.LoadMacros(New List(Of Macros.Macro) From {weight})
        Assert.Same(weight, Macros.MacroManager.SearchMacro("@[DATA01]"))
        Assert.Null(Macros.MacroManager.SearchMacro(""))
        Assert.Null(Macros.MacroManager.SearchMacro("@[NONE]"))
        Dim text As TextElement = DirectCast(doc.FindByID("text1"), TextElement)
        text.Macro = "@[DATA01]"
        Dim qr As TextElement = DirectCast(doc.FindByID("qr1"), TextElement)
        qr.Value = "W=@[DATA01];"
        Assert.Equal({"@[DATA01]"}, doc.getUsedMacros())
        Dim printed As SVGDocument = SVGDocument.LoadFromString(doc.getCodeSVG())
        printed.ReplaceMacro(weight, "12.500")
        Assert.Equal("12.500", DirectCast(printed.FindByID("text1"), TextElement).Value)
        Assert.Equal("W=12.500;", DirectCast(printed.FindByID("qr1"), TextElement).Value)
        Assert.Equal("W=@[DATA01];", qr.Value)
        Dim copy As Macros.Macro = weight.Clone()
        copy.Name = "@[BARCODE_DATA01]"
        Assert.Equal("@[DATA01]", weight.Name)
        Dim table As DataTable = Macros.MacroManager.getMacrosAdvanced(True, True)
        Assert.Equal({"Code", "Name", "Description"}, table.Columns.Cast(Of DataColumn)().Select(Function(c) c.ColumnName).ToArray())
    End Sub

    <Fact>
    Public Sub Colors_RoundTripThroughHsl()
        For Each c As Color In {Color.FromArgb(200, 30, 60), Color.FromArgb(10, 200, 120), Color.FromArgb(128, 128, 128)}
            Dim back As Color = New HSLColor(c).toColor()
            Assert.InRange(Math.Abs(CInt(back.R) - c.R), 0, 1)
            Assert.InRange(Math.Abs(CInt(back.G) - c.G), 0, 1)
            Assert.InRange(Math.Abs(CInt(back.B) - c.B), 0, 1)
            Assert.Equal(c.ToArgb(), ColorUtils.AdjustHSL(c, 1D, 1D, 1D).ToArgb(), New ArgbClose())
        Next
        Dim grey As Color = ColorUtils.ColorTo_Grayscale(Color.FromArgb(200, 30, 60))
        Assert.True(grey.R = grey.G AndAlso grey.G = grey.B)
        Assert.Equal(Color.White.ToArgb(), ColorUtils.ColorTo_BlackAndWhite(Color.FromArgb(250, 240, 230)).ToArgb())
    End Sub

    Private Class ArgbClose
        Implements IEqualityComparer(Of Integer)
        Public Overloads Function Equals(a As Integer, b As Integer) As Boolean Implements IEqualityComparer(Of Integer).Equals
            Dim x As Color = Color.FromArgb(a), y As Color = Color.FromArgb(b)
            Return Math.Abs(CInt(x.R) - y.R) <= 1 AndAlso Math.Abs(CInt(x.G) - y.G) <= 1 AndAlso Math.Abs(CInt(x.B) - y.B) <= 1
        End Function
        Public Overloads Function GetHashCode(a As Integer) As Integer Implements IEqualityComparer(Of Integer).GetHashCode
            Return 0
        End Function
    End Class

    <Fact>
    Public Sub ColorModes_ChangeHowTheLabelIsDrawn()
        Dim doc As SVGDocument = Label()
        Dim rgb As Color = doc.ExportBMP_FastPreview().GetPixel(30, 75)
        Assert.True(rgb.R > 200 AndAlso rgb.G < 50)
        doc = Label()
        doc.FindByID("line1").Stroke = Color.Orange
        DirectCast(doc.FindByID("text1"), TextElement).ForeColor = Color.Green
        doc.SubElements.Add(New ShapeElement("shape1") With {.Drawing = "M 300 10 l 30 0 v 30 z", .Fill = Color.Yellow, .Stroke = Color.Purple})
        doc.ExportBMP_FastPreview()
        Dim markup As String = doc.getCodeSVG()
        doc.Colors = Common.eColorType.Grayscale
        Dim grey As Color = doc.ExportBMP_FastPreview().GetPixel(30, 75)
        Assert.True(grey.R = grey.G AndAlso grey.G = grey.B AndAlso grey.R > 0 AndAlso grey.R < 255)
        ' The grey is only drawn: back in colour the label is saved and drawn with its own colours.
        doc.Colors = Common.eColorType.RGB
        Assert.Equal(markup, doc.getCodeSVG())
        Assert.Equal(rgb, doc.ExportBMP_FastPreview().GetPixel(30, 75))
        doc = Label()
        doc.Colors = Common.eColorType.Black_White
        Dim bw As Color = doc.ExportBMP_FastPreview().GetPixel(30, 75)
        Assert.True(bw.ToArgb() = Color.Black.ToArgb() OrElse bw.ToArgb() = Color.White.ToArgb())
        Dim bytes As Byte() = doc.getBMP_Bytes()
        Using bmp As New Bitmap(New MemoryStream(bytes))
            Assert.Equal(Imaging.PixelFormat.Format1bppIndexed, bmp.PixelFormat)
        End Using
    End Sub

    <Fact>
    Public Sub Shape_KeepsItsFormWhenSizedMovedAndResized()
        Dim shape As New ShapeElement("shape1") With {.X = 10, .Y = 10}
        shape.Drawing = "M 10 10 l 20 0 v 10 h -20 z"
        shape.Width = 20
        shape.Height = 10
        Assert.Equal("M 10 10 l 20 0 v 10 h -20 z", shape.Drawing)
        Using bmp As New Bitmap(100, 100), g As Graphics = Graphics.FromImage(bmp)
            shape.Draw(g, shape.getRectangle(), Common.eColorType.RGB)
        End Using
        shape.X = 15
        Assert.Equal("M 15 10 l 20 0 v 10 h -20 z", shape.Drawing)
        shape.Width = 40
        Assert.Equal("M 15 10 l 40 0 v 10 h -40 z", shape.Drawing)
    End Sub

End Class
