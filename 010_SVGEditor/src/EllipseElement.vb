' Models an ellipse by its centre and two radii. The inherited X, Y, Width and Height box is
' derived from those four values, so callers that work with boxes see the ellipse's extent. The
' box setters discard their value, so the ellipse moves and resizes only through CenterX, CenterY,
' RadiusX and RadiusY. getCodeSVG writes an SVG ellipse tag from the same fields. Draw paints at
' the origin of the rectangle it receives but takes its size from the derived Width and Height.
Imports System.ComponentModel
<Serializable> _
Public Class EllipseElement

    Inherits ShapeElement
#Region "Override"
    <Browsable(False)> _
    Public Overrides ReadOnly Property Tag() As String
        Get
            Return "Ellipse"
        End Get
    End Property
#End Region
#Region "Properties"
    Public Property CenterX As Integer = 0
    Public Property CenterY As Integer = 0
    Public Property RadiusX As Integer = 0
    Public Property RadiusY As Integer = 0
#End Region
#Region "Hide Properties"
    ''' <summary>
    ''' X is the left edge: CenterX 50 and RadiusX 20 give 30. The setter ignores its value.
    ''' </summary>
    <Browsable(False)> _
    Public Overrides Property X() As Integer
        Get
            Return CenterX - RadiusX
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property
    <Browsable(False)> _
    Public Overrides Property Y() As Integer
        Get
            Return CenterY - RadiusY
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property
    ''' <summary>
    ''' Width is the full diameter, so RadiusX 20 gives 40. A negative radius yields a negative
    ''' width here, while getRectangle uses the absolute value.
    ''' </summary>
    <Browsable(False)> _
    Public Overrides Property Width() As Integer
        Get
            Return RadiusX * 2
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property
    <Browsable(False)> _
    Public Overrides Property Height() As Integer
        Get
            Return RadiusY * 2
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property
#End Region
    <Browsable(True)> _
    Public Overrides Property Rotation() As Common.eRotation
        Get
            Return MyBase.Rotation
        End Get
        Set(ByVal value As Common.eRotation)
            MyBase.Rotation = value
        End Set
    End Property

    Public Sub New(ByVal ID As String)
        MyBase.New(ID)
    End Sub
    Public Overrides Function getCodeSVG() As String
        Dim sCodeSVG As New System.Text.StringBuilder

        sCodeSVG.Append("<ellipse ")
        sCodeSVG.AppendFormat("id='{0}' ", Me.ID)
        sCodeSVG.AppendFormat("rx='{0}' ", Me.RadiusX)
        sCodeSVG.AppendFormat("ry='{0}' ", Me.RadiusY)
        sCodeSVG.AppendFormat("cx='{0}' ", Me.CenterX)
        sCodeSVG.AppendFormat("cy='{0}' ", Me.CenterY)
        sCodeSVG.AppendFormat("stroke-width='{0}' ", Me.StrokeWidth)
        sCodeSVG.AppendFormat("stroke='{0}' ", System.Drawing.ColorTranslator.ToHtml(Me.Stroke))
        sCodeSVG.AppendFormat("fill='{0}' ", System.Drawing.ColorTranslator.ToHtml(Me.Fill))
        sCodeSVG.AppendFormat("opacity='{0}' ", SvgEncoder.EncodeDecimal(Me.Opacity))
        sCodeSVG.AppendFormat("style='{0}' ", Me.Style)
        sCodeSVG.Append("/>")
        Return sCodeSVG.ToString()
    End Function
    ''' <summary>
    ''' Absolute radii keep the box positive: CenterX 20 and RadiusX -5 give X 15 and Width 10.
    ''' </summary>
    Public Overrides Function getRectangle() As System.Drawing.Rectangle
        Dim rect As System.Drawing.Rectangle
        Dim RadiuX As Integer = Math.Abs(Me.RadiusX)
        Dim RadiuY As Integer = Math.Abs(Me.RadiusY)

        rect = New Rectangle(Me.CenterX - RadiuX, Me.CenterY - RadiuY, RadiuX * 2, RadiuY * 2)

        Return rect
    End Function

    ''' <summary>
    ''' Insets the drawing box by half the stroke width on each side so the outline stays inside the
    ''' element. StrokeWidth 4 and RadiusX 10 give a box that starts 2 pixels in and is 16 pixels
    ''' wide.
    ''' </summary>
    Public Overrides Sub Draw(ByRef g As System.Drawing.Graphics, rect As System.Drawing.Rectangle, pattern As Common.eColorType)
        ' Pen border resize
        Dim zoneGraph As New Rectangle(rect.X + CInt(Me.StrokeWidth / 2), rect.Y + CInt(Me.StrokeWidth / 2), CInt(Me.Width - Me.StrokeWidth), CInt(Me.Height - Me.StrokeWidth))
        ' Maps Opacity 0–1 onto an alpha of 0–255; 0.5 gives 128 after CInt's rounding. A value
        ' outside that range makes Color.FromArgb throw.
        Dim transparency As Integer = CInt(Me.Opacity * 255)
        ' The conversion is drawn only; the stored Fill keeps its colour.
        Dim fillColor As Color = Me.Fill
        Select Case pattern
            Case Common.eColorType.RGB
            'nothing
            Case Common.eColorType.Grayscale
                fillColor = ColorUtils.ColorTo_Grayscale(Me.Fill)
            Case Common.eColorType.Black_White
                fillColor = ColorUtils.ColorTo_BlackAndWhite(Me.Fill)
        End Select
        ' The fill alpha is the colour's own alpha scaled by the opacity: alpha 128 with an opaque
        ' fill gives 128, and a fully transparent fill stays at 0.
        g.FillEllipse(New SolidBrush(System.Drawing.Color.FromArgb(transparency * fillColor.A \ 255, fillColor)), zoneGraph)

        ' A zero stroke width skips the outline. The pen's alpha comes from the opacity alone and
        ' replaces the stroke colour's own alpha.
        If Me.StrokeWidth > 0 Then
            Using pen As New Pen(New SolidBrush(Color.FromArgb(transparency, Me.Stroke)), CSng(Me.StrokeWidth))
                g.DrawEllipse(pen, zoneGraph)
            End Using
        End If
    End Sub
End Class
