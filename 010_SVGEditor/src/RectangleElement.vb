' Draws and exports a rectangle with rounded corners, reusing the box and colours of ShapeElement.
' CornerRadius is kept at 1 or more and is written as both rx and ry in the SVG rect tag. Draw
' insets the box by half the stroke and builds a rounded GraphicsPath through getRoundRectangle.
' It fills that path and then outlines it, converting both colours for grayscale or
' black-and-white previews.
Imports System.ComponentModel
<Serializable> _
Public Class RectangleElement

    Inherits ShapeElement
#Region "Override"
    <Browsable(False)> _
    Public Overrides ReadOnly Property Tag() As String
        Get
            Return "Rect"
        End Get
    End Property
#End Region
#Region "Properties"
    Private _cornerRadius As Int32 = 1
    <DisplayName("Corner")> _
    Public Property CornerRadius() As Int32
        Get
            Return Me._cornerRadius
        End Get
        Set(ByVal value As Int32)
            ' Clamps to 1, so 0 or -5 become 1 and getRoundRectangle always receives a positive
            ' arc size.
            If value < 1 Then value = 1
            Me._cornerRadius = value
        End Set
    End Property
    ''' <summary>
    ''' Browsable(True) shows Rotation in the property grid for rectangles.
    ''' </summary>
    <Browsable(True)> _
    Public Overrides Property Rotation() As Common.eRotation
        Get
            Return MyBase.Rotation
        End Get
        Set(ByVal value As Common.eRotation)
            MyBase.Rotation = value
        End Set
    End Property
#End Region

    Public Sub New(ByVal ID As String)
        MyBase.New(ID)
    End Sub
#Region "Function"
    Public Overrides Function getCodeSVG() As String
        Dim sCodeSVG As New System.Text.StringBuilder

        sCodeSVG.Append("<rect ")
        sCodeSVG.AppendFormat("id='{0}' ", Me.ID)
        sCodeSVG.AppendFormat("x='{0}' ", Me.X)
        sCodeSVG.AppendFormat("y='{0}' ", Me.Y)
        sCodeSVG.AppendFormat("width='{0}' ", Me.Width)
        sCodeSVG.AppendFormat("height='{0}' ", Me.Height)
        sCodeSVG.AppendFormat("rx='{0}' ", Me._cornerRadius)
        sCodeSVG.AppendFormat("ry='{0}' ", Me._cornerRadius)
        sCodeSVG.AppendFormat("stroke-width='{0}' ", Me.StrokeWidth)
        sCodeSVG.AppendFormat("stroke='{0}' ", System.Drawing.ColorTranslator.ToHtml(Me.Stroke))
        sCodeSVG.AppendFormat("fill='{0}' ", System.Drawing.ColorTranslator.ToHtml(Me.Fill))
        sCodeSVG.AppendFormat("opacity='{0}' ", SvgEncoder.EncodeDecimal(Me.Opacity))
        sCodeSVG.AppendFormat("style='{0}' ", Me.Style)
        sCodeSVG.Append("/>")
        Return sCodeSVG.ToString()
    End Function

    Public Overrides Sub Draw(ByRef g As Graphics, ByVal rect As System.Drawing.Rectangle, ByVal pattern As Common.eColorType)
        ' Insets the box by half the stroke so the outline stays inside the element. A rect at
        ' (10, 10) with Width 50, Height 30 and StrokeWidth 4 gives (12, 12, 46, 26). The size
        ' comes from Width and Height, not from rect.
        Dim zoneGraph As New Rectangle(rect.X + CInt(Me.StrokeWidth / 2), rect.Y + CInt(Me.StrokeWidth / 2), CInt(Me.Width - Me.StrokeWidth), CInt(Me.Height - Me.StrokeWidth))
        Dim transparency As Integer = CInt(Me.Opacity * 255)
        ' Fill and Stroke are converted for this draw only; the stored colours are kept.
        Dim fillColor As Color = Me.Fill
        Dim strokeColor As Color = Me.Stroke
        Select Case pattern
            Case Common.eColorType.RGB
            'nothing
            Case Common.eColorType.Grayscale
                fillColor = ColorUtils.ColorTo_Grayscale(Me.Fill)
                strokeColor = ColorUtils.ColorTo_Grayscale(Me.Stroke)
            Case Common.eColorType.Black_White
                fillColor = ColorUtils.ColorTo_BlackAndWhite(Me.Fill)
                strokeColor = ColorUtils.ColorTo_BlackAndWhite(Me.Stroke)
        End Select
        ' The path is disposed only after both the fill and the outline have used it.
        Using path As Drawing2D.GraphicsPath = getRoundRectangle(zoneGraph, Me._cornerRadius)
            ' The fill alpha is the colour's own alpha scaled by the opacity, while the outline
            ' below uses the opacity alone.
            g.FillPath(New SolidBrush(Color.FromArgb(transparency * fillColor.A \ 255, fillColor)), path)

            If Me.StrokeWidth > 0 Then
                Using pen As New Pen(New SolidBrush(Color.FromArgb(transparency, strokeColor)), CSng(Me.StrokeWidth))
                    g.DrawPath(pen, path)
                End Using
            End If
        End Using
    End Sub
    ''' <summary>
    ''' Traces the outline clockwise from the top edge, alternating straight sides with quarter arcs
    ''' that start at 270, 0, 90 and 180 degrees. RoundSize is the width and height of each arc's
    ''' bounding square, so the drawn curve has a radius of RoundSize/2. For rect (0, 0, 46, 26) and
    ''' RoundSize 4, the top side runs from x 4 to 42. CloseAllFigures joins the last arc back to
    ''' the first line, and the caller owns and disposes the path.
    ''' </summary>
    Private Function getRoundRectangle(ByVal rect As Rectangle, ByVal RoundSize As Integer) As Drawing2D.GraphicsPath
        Dim gp As New Drawing2D.GraphicsPath()
        gp.AddLine(rect.X + RoundSize, rect.Y, rect.Right - RoundSize, rect.Y)
        gp.AddArc(rect.Right - RoundSize, rect.Y, RoundSize, RoundSize, 270, 90)
        gp.AddLine(rect.Right, rect.Y + RoundSize, rect.Right, rect.Bottom - RoundSize)
        gp.AddArc(rect.Right - RoundSize, rect.Bottom - RoundSize, RoundSize, RoundSize, 0, 90)
        gp.AddLine(rect.Right - RoundSize, rect.Bottom, rect.X + RoundSize, rect.Bottom)
        gp.AddArc(rect.X, rect.Bottom - RoundSize, RoundSize, RoundSize, 90, 90)
        gp.AddLine(rect.X, rect.Bottom - RoundSize, rect.X, rect.Y + RoundSize)
        gp.AddArc(rect.X, rect.Y, RoundSize, RoundSize, 180, 90)
        gp.CloseAllFigures()

        Return gp
    End Function
#End Region
End Class
