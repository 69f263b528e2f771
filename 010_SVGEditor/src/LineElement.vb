' Represents a straight segment from (X, Y) to (X2, Y2). The inherited Width and Height are the
' distances between the endpoints, and their setters discard any value. getCodeSVG writes an SVG
' line tag with the fill fixed to none. getRectangle gives a selection box enlarged by the stroke
' width, and Draw strokes the segment at its stored endpoints. Fill, Rotation and Style are hidden
' from the property grid.
Imports System.ComponentModel
<Serializable> _
Public Class LineElement

    Inherits SvgElement
#Region "Hide Property"
    <Browsable(False)> _
    Public Overrides ReadOnly Property Tag() As String
        Get
            Return "Line"
        End Get
    End Property
    Public Overrides Property ID() As String
        Get
            Return MyBase.ID
        End Get
        Set(ByVal value As String)
            MyBase.ID = value
        End Set
    End Property
    ''' <summary>
    ''' X and Y are the first endpoint and are written as x1 and y1.
    ''' </summary>
    Public Overrides Property X() As Integer
        Get
            Return MyBase.X
        End Get
        Set(ByVal value As Integer)
            MyBase.X = value
        End Set
    End Property
    Public Overrides Property Y() As Integer
        Get
            Return MyBase.Y
        End Get
        Set(ByVal value As Integer)
            MyBase.Y = value
        End Set
    End Property
#End Region
#Region "Properties"
    ''' <summary>
    ''' Second endpoint. The two endpoints may be in any order, since Width, Height and getRectangle
    ''' all normalise with Abs or a minimum.
    ''' </summary>
    Private _x2 As System.Int32 = 0
    Public Property X2() As Integer
        Get
            Return _x2
        End Get
        Set(ByVal value As Integer)
            _x2 = value
        End Set
    End Property
    Private _y2 As System.Int32 = 0
    Public Property Y2() As Integer
        Get
            Return _y2
        End Get
        Set(ByVal value As Integer)
            _y2 = value
        End Set
    End Property
#End Region
#Region "Hide Properties"
    ''' <summary>
    ''' Width is the horizontal distance between the endpoints: X 10 and X2 4 give 6. The setter
    ''' ignores its value, and ReadOnly shows it as read-only in the property grid.
    ''' </summary>
    <[ReadOnly](True)> _
    Public Overrides Property Width() As Integer
        Get
            Return Math.Abs(Me.X - Me.X2)
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property
    <[ReadOnly](True)> _
    Public Overrides Property Height() As Integer
        Get
            Return Math.Abs(Me.Y - Me.Y2)
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property
    Public Overrides Property Stroke() As Drawing.Color
        Get
            Return MyBase.Stroke
        End Get
        Set(ByVal value As Drawing.Color)
            MyBase.Stroke = value
        End Set
    End Property
    Public Overrides Property StrokeWidth() As Decimal
        Get
            Return MyBase.StrokeWidth
        End Get
        Set(ByVal value As Decimal)
            MyBase.StrokeWidth = value
        End Set
    End Property
    <Browsable(False)> _
    Public Overrides Property Rotation() As Common.eRotation
        Get
            Return MyBase.Rotation
        End Get
        Set(ByVal value As Common.eRotation)
            MyBase.Rotation = value
        End Set
    End Property
    <Browsable(False)> _
    Public Overrides Property Style() As String
        Get
            Return MyBase.Style
        End Get
        Set(ByVal value As String)
            MyBase.Style = value
        End Set
    End Property
    Public Overrides Property Opacity() As Decimal
        Get
            Return MyBase.Opacity
        End Get
        Set(ByVal value As Decimal)
            MyBase.Opacity = value
        End Set
    End Property
    <Browsable(False)> _
    Public Overrides Property Fill() As Drawing.Color
        Get
            Return MyBase.Fill
        End Get
        Set(ByVal value As Drawing.Color)
            MyBase.Fill = value
        End Set
    End Property
#End Region
    Public Sub New(ByVal ID As String)
        MyBase.New(ID)
    End Sub

    Public Overrides Function getCodeSVG() As String
        Dim sCodeSVG As New System.Text.StringBuilder
        sCodeSVG.Append("<line ")
        sCodeSVG.AppendFormat("id='{0}' ", Me.ID)
        sCodeSVG.AppendFormat("x1='{0}' ", Me.X)
        sCodeSVG.AppendFormat("y1='{0}' ", Me.Y)
        sCodeSVG.AppendFormat("x2='{0}' ", Me.X2)
        sCodeSVG.AppendFormat("y2='{0}' ", Me.Y2)
        ' Stroke width is written through SvgEncoder.EncodeDecimal, the same encoding used for
        ' opacity.
        sCodeSVG.AppendFormat("stroke-width='{0}' ", SvgEncoder.EncodeDecimal(Me.StrokeWidth))
        sCodeSVG.AppendFormat("stroke='{0}' ", System.Drawing.ColorTranslator.ToHtml(Me.Stroke))
        ' Fill is always written as none, whatever the hidden Fill property holds.
        sCodeSVG.AppendFormat("fill='none' ")
        sCodeSVG.AppendFormat("opacity='{0}' ", SvgEncoder.EncodeDecimal(Me.Opacity))
        sCodeSVG.AppendFormat("style='{0}' ", Me.Style)
        sCodeSVG.Append("/>")
        Return sCodeSVG.ToString().Trim()
    End Function

    Public Overrides Function getRectangle() As System.Drawing.Rectangle
        ' The box starts at the smaller coordinate on each axis and grows by the stroke width, so
        ' a horizontal line still has height. X 10, X2 4, Y 5, Y2 5 and StrokeWidth 2 give (4, 5,
        ' 8, 2). IIf evaluates both branches and returns Object, hence the CType.
        Dim rect As New Rectangle(CType(IIf(Me.X <= Me.X2, Me.X, Me.X2), Integer), CType(IIf(Me.Y <= Me.Y2, Me.Y, Me.Y2), Integer), CInt(Me.Width + Me.StrokeWidth), CInt(Me.Height + Me.StrokeWidth))
        Return rect
    End Function
    ''' <summary>
    ''' Draws at the stored endpoints; the rect argument is not used.
    ''' </summary>
    Public Overrides Sub Draw(ByRef g As System.Drawing.Graphics, rect As System.Drawing.Rectangle, pattern As Common.eColorType)
        ' Opacity 0–1 becomes an alpha of 0–255; 0.25 gives 64, because CInt rounds 63.75.
        Dim transparency As Integer = CInt(Me.Opacity * 255)
        ' Only Stroke is converted, and only for this draw; the stored colour is kept.
        Dim strokeColor As Drawing.Color = Me.Stroke
        Select Case pattern
            Case Common.eColorType.RGB
            'nothing
            Case Common.eColorType.Grayscale
                strokeColor = ColorUtils.ColorTo_Grayscale(Me.Stroke)
            Case Common.eColorType.Black_White
                strokeColor = ColorUtils.ColorTo_BlackAndWhite(Me.Stroke)
        End Select

        ' A zero or negative stroke width draws nothing. The pen's alpha comes from Opacity alone
        ' and replaces the colour's own alpha.
        If Me.StrokeWidth > 0 Then
            Using pen As New Pen(Drawing.Color.FromArgb(transparency, strokeColor), CSng(Me.StrokeWidth))
                g.DrawLine(pen, Me.X, Me.Y, Me.X2, Me.Y2)
            End Using
        End If
    End Sub
End Class
