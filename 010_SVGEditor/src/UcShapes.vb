' Fills a flow panel with preview thumbnails, one for each drawing in
' Personalization.Editor_Sample_Shapes, once at construction. Each drawing is placed as a black
' 32x32 ShapeElement in a temporary SVGDocument of the same size. The document is rendered with
' ExportBMP_FastPreview, and the picture is shown in a bordered PictureBox.
Imports System.Drawing.Drawing2D
Public Class UcShapes

    Private Const SHAPE_ICON_WIDTH As UShort = 32
    Private Const SHAPE_ICON_HEIGHT As UShort = 32
    Private Const SHAPE_ICON_MARGIN As UShort = 2
    Private ReadOnly SHAPE_ICON_BACKGROUND As Color = Color.White

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        LoadShapes()

    End Sub


    Private Sub LoadShapes()

        flpShapes.Controls.Clear()

        For i As Integer = 0 To Personalization.Editor_Sample_Shapes.Count - 1

            ' Names follow the list index, so the first shape is "shape_0".
            Dim shape As New ShapeElement("shape_" & i)
            shape.Drawing = Personalization.Editor_Sample_Shapes(i)
            ' set positions...
            shape.X = 0
            shape.Y = 0
            shape.Width = SHAPE_ICON_WIDTH
            shape.Height = SHAPE_ICON_HEIGHT
            shape.Fill = Color.Black
            shape.Stroke = Color.Black

            ' The document is disposed at End Using. The PictureBox keeps only the image returned
            ' by ExportBMP_FastPreview, which is assigned before that point.
            Using _SVGDocument As New SVGDocument("tmp", SHAPE_ICON_WIDTH, SHAPE_ICON_HEIGHT)

                _SVGDocument.SubElements.Add(shape)

                Dim pic As New PictureBox()
                pic.Margin = New Padding(SHAPE_ICON_MARGIN)
                pic.Width = SHAPE_ICON_WIDTH
                pic.Height = SHAPE_ICON_HEIGHT
                pic.BorderStyle = BorderStyle.FixedSingle
                ' Zoom scales the bitmap to fit the box while keeping its aspect ratio.
                pic.SizeMode = PictureBoxSizeMode.Zoom

                pic.Image = _SVGDocument.ExportBMP_FastPreview()

                flpShapes.Controls.Add(pic)

            End Using

        Next

    End Sub

End Class
