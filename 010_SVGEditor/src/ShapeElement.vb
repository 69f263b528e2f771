' Holds a vector shape whose outline is SVG path text (M, L, H, V, Z and their lowercase forms),
' and keeps that text in step with the element's position and size. Setting X or Y shifts the path
' by the change. Setting Width or Height, or calling Resize, rebuilds the path by scaling a
' snapshot taken on the first Draw, using the bounds recorded at that moment. Draw turns the text
' into a GraphicsPath and paints it, and getCodeSVG writes it out as a <path> element. MoveXY,
' resizeDrawing and getGraphicsPath all first split the text into one segment per command letter.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Text
Imports System.Text.RegularExpressions
Imports SVGEditor.Common

<Serializable>
Public Class ShapeElement
    Inherits SvgElement

#Region "B"
    ''' <summary>
    ''' Copy of Drawing captured by the first Draw whose path begins with m or M. resizeDrawing
    ''' always scales from this copy, so repeated resizes map from the same source points instead of
    ''' from an already rounded path. Until it is set, Width, Height and Resize leave the path as it
    ''' is.
    ''' </summary>
    Private bk_drawing As String = String.Empty
    ''' <summary>
    ''' Bounds from getRectangle at the moment of the snapshot; their origin and size are the source
    ''' range that getNewPuntoInRetta maps from.
    ''' </summary>
    Private bk_rect As New System.Drawing.Rectangle(0, 0, 0, 0)
#End Region

#Region "P"
    <Browsable(False)>
    Overrides ReadOnly Property Tag As String
        Get
            Return "Shape"
        End Get
    End Property

    Overrides Property ID As String
        Get
            Return MyBase.ID
        End Get
        Set(value As String)
            MyBase.ID = value
        End Set
    End Property

    Overrides Property X As Integer
        Get
            Return MyBase.X
        End Get
        Set(value As Integer)
            ' Only the change is applied: moving X from 10 to 15 gives xoffset 5, and a segment M
            ' 10 20 becomes M 15 20.
            Dim xoffset As Integer = value - MyBase.X
            MyBase.X = value
            ' MoveXY adds the offset to M, m, L, H and V segments. Relative l, h and v deltas and
            ' Z segments pass through unchanged.
            Drawing = MoveXY(Drawing, xoffset, 0)
        End Set
    End Property

    Overrides Property Y As Integer
        Get
            Return MyBase.Y
        End Get
        Set(value As Integer)
            Dim yoffset As Integer = value - MyBase.Y
            MyBase.Y = value
            Drawing = MoveXY(Drawing, 0, yoffset)
        End Set
    End Property

    Overrides Property Width As Integer
        Get
            Return MyBase.Width
        End Get
        Set(value As Integer)
            ' Height is read before anything changes. Because resizeDrawing scales from the
            ' snapshot, the vertical scale is Height over the snapshot height, so it stays 1 while
            ' Height still matches the snapshot.
            Dim newSize As New System.Drawing.Size(value, Height)
            MyBase.Width = value
            Drawing = resizeDrawing(bk_drawing, newSize)
        End Set
    End Property

    Overrides Property Height As Integer
        Get
            Return MyBase.Height
        End Get
        Set(value As Integer)
            Dim newSize As New System.Drawing.Size(Width, value)
            MyBase.Height = value
            Drawing = resizeDrawing(bk_drawing, newSize)
        End Set
    End Property

    <Browsable(True)>
    Overrides Property Fill As Color
        Get
            Return MyBase.Fill
        End Get
        Set(value As Color)
            MyBase.Fill = value
        End Set
    End Property

    <Browsable(True)>
    Overrides Property Stroke As Color
        Get
            Return MyBase.Stroke
        End Get
        Set(value As Color)
            MyBase.Stroke = value
        End Set
    End Property

    Overrides Property StrokeWidth As Decimal
        Get
            Return MyBase.StrokeWidth
        End Get
        Set(value As Decimal)
            MyBase.StrokeWidth = value
        End Set
    End Property

    <Browsable(True)>
    Overrides Property Rotation As Common.eRotation
        Get
            Return MyBase.Rotation
        End Get
        Set(value As Common.eRotation)
            MyBase.Rotation = value
        End Set
    End Property

    <Browsable(False)>
    Overrides Property Style As String
        Get
            Return MyBase.Style
        End Get
        Set(value As String)
            MyBase.Style = value
        End Set
    End Property

    ''' <summary>
    ''' Path data in SVG d syntax, written as it is into the d attribute; Browsable(False) keeps it
    ''' out of property grids.
    ''' </summary>
    <Browsable(False)>
    Public Property Drawing As String = String.Empty
#End Region

#Region "C"
    Public Sub New(ID As String)
        MyBase.New(ID)

    End Sub
#End Region

#Region "M"
    ''' <summary>
    ''' Writes one &lt;path&gt; element. The bounds and colours go into attributes, with colours as
    ''' HTML colour text via ColorTranslator and opacity through SvgEncoder.EncodeDecimal, and the
    ''' path text goes into d.
    ''' </summary>
    Public Overrides Function getCodeSVG() As String
        Dim strWriter As New StringBuilder
        Dim descrwVals As String = getDescriptionValues()

        strWriter.Append("<path ")
        strWriter.AppendFormat("id='{0}' ", ID)
        strWriter.AppendFormat("x='{0}' ", X)
        strWriter.AppendFormat("y='{0}' ", Y)
        strWriter.AppendFormat("width='{0}' ", Width)
        strWriter.AppendFormat("height='{0}' ", Height)
        strWriter.AppendFormat("stroke-width='{0}' ", StrokeWidth)
        strWriter.AppendFormat("stroke='{0}' ", ColorTranslator.ToHtml(Stroke))
        strWriter.AppendFormat("fill='{0}' ", ColorTranslator.ToHtml(Fill))
        strWriter.AppendFormat("opacity='{0}' ", SvgEncoder.EncodeDecimal(Opacity))
        strWriter.AppendFormat("style='{0}' ", Style)
        strWriter.AppendFormat("d='{0}' ", Drawing)

        ' getDescriptionValues always yields the rotation text, so the element gets a body: a line
        ' break, a tab, <!-- #Rotation:'n' -->, a line break and </path>.
        If (descrwVals.Length > 0) Then
            strWriter.AppendFormat(">{0}{1}<!-- {2} -->{0}</path>", vbCrLf, ChrW(9), descrwVals)
        Else
            strWriter.Append("/>")
        End If

        Return strWriter.ToString()
    End Function

    ''' <summary>
    ''' For quarter turns the width and height swap, so a 40 by 10 shape rotated 90 reports a
    ''' rectangle 10 wide and 40 tall at the same X and Y. Any other Rotation value leaves the empty
    ''' rectangle at 0,0.
    ''' </summary>
    Public Overrides Function getRectangle() As System.Drawing.Rectangle
        Dim _rec As New System.Drawing.Rectangle

        Select Case Rotation
            Case eRotation.Rotate_0, eRotation.Rotate_180
                _rec = New System.Drawing.Rectangle(X, Y, Width, Height)
            Case eRotation.Rotate_90, eRotation.Rotate_270
                _rec = New System.Drawing.Rectangle(X, Y, Height, Width)
        End Select

        Return _rec
    End Function

    Private Function getDescriptionValues() As String
        ' CByte writes the rotation as its numeric enum value; Trim drops the trailing space added
        ' by the format.
        Dim txt As String = String.Format("#Rotation:'{0}' ", CByte(Rotation))
        txt = txt.Trim()

        Return txt
    End Function

    Overrides Sub Draw(ByRef g As System.Drawing.Graphics, rect As System.Drawing.Rectangle, pattern As Common.eColorType)
        ' Opacity is scaled to an alpha byte: 0.5 gives 127.5, which CInt rounds to even as 128.
        ' Color.FromArgb needs the result in 0 to 255, so Opacity must stay between 0 and 1.
        Dim alpha As Integer = CInt(Opacity * 255)

        ' The snapshot is taken once, and only for text that starts with a move command after
        ' trimming. Later draws keep the first copy, which resizeDrawing scales from.
        If (bk_drawing.Length = 0 AndAlso Drawing.ToLower().Trim().StartsWith("m")) Then
            bk_drawing = Drawing
            bk_rect = getRectangle()
        End If

        'Color Type
        ' Fill and Stroke are converted for this draw only, so a later RGB draw has the element's
        ' own colours again.
        Dim fillColor As Color = Fill
        Dim strokeColor As Color = Stroke
        Select Case pattern
            Case eColorType.RGB
            Case eColorType.Grayscale
                fillColor = ColorUtils.ColorTo_Grayscale(Fill)
                strokeColor = ColorUtils.ColorTo_Grayscale(Stroke)
            Case eColorType.Black_White
                fillColor = ColorUtils.ColorTo_BlackAndWhite(Fill)
                strokeColor = ColorUtils.ColorTo_BlackAndWhite(Stroke)
        End Select

        ' Painting always uses the current Drawing, not the snapshot.
        Dim gp As GraphicsPath = getGraphicsPath(Drawing)

        If (gp IsNot Nothing) Then
            ' Fill is painted first so the stroke lies over the outline edges; both use the same
            ' alpha.
            g.FillPath(New SolidBrush(Color.FromArgb(alpha, fillColor)), gp)

            ' With StrokeWidth 0 or less only the fill is painted.
            If (StrokeWidth > 0) Then
                Using pen As New Pen(New SolidBrush(Color.FromArgb(alpha, strokeColor)), StrokeWidth)
                    g.DrawPath(pen, gp)
                End Using
            End If
        End If
    End Sub

    ''' <summary>
    ''' Each assignment below runs its own setter: X and Y shift the path, and Width and Height
    ''' rescale it. The last call then rebuilds the path once more from the snapshot at the new X
    ''' and Y, so the shifts from the X and Y setters do not add to it. With no snapshot yet, each
    ''' resize step returns the current path and only the shifts take effect.
    ''' </summary>
    Overrides Sub Resize(newRectangle As System.Drawing.Rectangle)
        Select Case Rotation
            Case eRotation.Rotate_0, eRotation.Rotate_180
                X = newRectangle.X
                Y = newRectangle.Y
                ' Sizes below 1 are clamped, so a rectangle dragged to width 0 or -5 yields Width
                ' 1.
                Width = If(newRectangle.Width > 0, newRectangle.Width, 1)
                Height = If(newRectangle.Height > 0, newRectangle.Height, 1)
            Case eRotation.Rotate_90, eRotation.Rotate_270
                X = newRectangle.X
                Y = newRectangle.Y
                ' For quarter turns the stored Width and Height take the rectangle's height and
                ' width, matching the swap in getRectangle.
                Width = If(newRectangle.Height > 0, newRectangle.Height, 1)
                Height = If(newRectangle.Width > 0, newRectangle.Width, 1)
        End Select

        ' Its result replaces whatever the Width and Height setters produced.
        Drawing = Me.resizeDrawing(bk_drawing, newRectangle.Size)
    End Sub

    ''' <summary>
    ''' Shifts absolute coordinates by the given offsets and rebuilds the text. Each number is read
    ''' with CInt, so the written coordinates are integers; segments not listed below are copied
    ''' unchanged.
    ''' </summary>
    Private Function MoveXY(svg As String, offsetX As Integer, offsetY As Integer) As String
        If (Not isShape()) Then Return String.Empty

        Dim path As String = String.Empty
        Dim strSegments As String() = getSegmentsFromPath(svg)
        Dim i As Integer

        For i = 0 To strSegments.Length - 1
            ' Finds signed integers and decimals in order. The decimal alternatives come first so
            ' that 1.5 is taken whole, not as 1 and 5.
            Dim matches As MatchCollection = Regex.Matches(strSegments(i), "(\d{1,}[.]\d{1,})|(-\d{1,}[.]\d{1,})|(-\d{1,})|(\d{1,})")
            Dim cmd As Char = strSegments(i)(0)
            ' A missing number reads as 0, so Z and other one-number segments still parse.
            Dim xVal As Integer = If(matches IsNot Nothing AndAlso matches.Count >= 1, CInt(matches(0).Value), 0)
            Dim yVal As Integer = If(matches IsNot Nothing AndAlso matches.Count >= 2, CInt(matches(1).Value), 0)

            Select Case cmd
                Case "M"c, "m"c
                    ' Lowercase m is shifted like M. For example, m10,20 with offsets 5 and 0
                    ' becomes m 15 20, with the command and numbers now separated by spaces.
                    strSegments(i) = String.Format("{0} {1} {2}", cmd, xVal + offsetX, yVal + offsetY)
                Case "L"c
                    strSegments(i) = String.Format("{0} {1} {2}", cmd, xVal + offsetX, yVal + offsetY)
                Case "H"c
                    strSegments(i) = String.Format("{0} {1}", cmd, xVal + offsetX)
                Case "V"c
                    ' H and V carry one number, which lands in xVal; for V it is moved to yVal so
                    ' the Y offset applies.
                    yVal = xVal
                    strSegments(i) = String.Format("{0} {1}", cmd, yVal + offsetY)
            End Select
        Next

        ' Segments are rejoined with single spaces, so M10,20L30,40 shifted by 5,0 comes out as M
        ' 15 20 L 35 40.
        path = String.Empty
        For Each val As String In strSegments
            path &= val & " "
        Next

        path = path.Trim()

        Return path
    End Function

    ''' <summary>
    ''' Rebuilds the path from the snapshot in svg rather than from Drawing. Each absolute point is
    ''' mapped from bk_rect onto a box of newSize placed at the current X and Y. For example, with
    ''' bk_rect 0,0,100,50, snapshot M 0 0 L 100 50, X 10, Y 20 and new size 50 by 25, the result is
    ''' M 10 20 L 60 45.
    ''' </summary>
    Private Function resizeDrawing(svg As String, newSize As System.Drawing.Size) As String
        If (Not isShape()) Then Return String.Empty
        ' Before the first Draw there is no snapshot yet, and the path is kept as it is.
        If svg.Length = 0 Then Return Drawing

        Dim path As String = String.Empty
        Dim strSegments As String() = getSegmentsFromPath(svg)
        Dim i As Integer

        For i = 0 To strSegments.Length - 1
            Dim matches As MatchCollection = Regex.Matches(strSegments(i), "(\d{1,}[.]\d{1,})|(-\d{1,}[.]\d{1,})|(-\d{1,})|(\d{1,})")
            Dim cmd As Char = strSegments(i)(0)
            Dim xVal As Integer = If(matches IsNot Nothing AndAlso matches.Count >= 1, CInt(matches(0).Value), 0)
            Dim yVal As Integer = If(matches IsNot Nothing AndAlso matches.Count >= 2, CInt(matches(1).Value), 0)

            Select Case cmd
                Case "M"c, "m"c
                    ' Absolute points map from the snapshot bounds to the new box; lowercase m is
                    ' treated as absolute here as well.
                    xVal = CInt(getNewPuntoInRetta(bk_rect.Width, newSize.Width, xVal, bk_rect.X, X))
                    yVal = CInt(getNewPuntoInRetta(bk_rect.Height, newSize.Height, yVal, bk_rect.Y, Y))
                    strSegments(i) = String.Format("{0} {1} {2}", cmd, xVal, yVal)
                Case "L"c
                    xVal = CInt(getNewPuntoInRetta(bk_rect.Width, newSize.Width, xVal, bk_rect.X, X))
                    yVal = CInt(getNewPuntoInRetta(bk_rect.Height, newSize.Height, yVal, bk_rect.Y, Y))
                    strSegments(i) = String.Format("{0} {1} {2}", cmd, xVal, yVal)
                ' Relative l, h and v deltas are scaled by the size ratio alone, without the
                ' offsets of the bounds.
                Case "l"c
                    xVal = CInt(getNewPuntoInRetta(bk_rect.Width, newSize.Width, xVal))
                    yVal = CInt(getNewPuntoInRetta(bk_rect.Height, newSize.Height, yVal))
                    strSegments(i) = String.Format("{0} {1} {2}", cmd, xVal, yVal)
                Case "H"c
                    xVal = CInt(getNewPuntoInRetta(bk_rect.Width, newSize.Width, xVal, bk_rect.X, X))
                    strSegments(i) = String.Format("{0} {1}", cmd, xVal)
                Case "h"c
                    xVal = CInt(getNewPuntoInRetta(bk_rect.Width, newSize.Width, xVal))
                    strSegments(i) = String.Format("{0} {1}", cmd, xVal)
                Case "V"c
                    ' As in MoveXY, the single V number arrives in xVal.
                    yVal = xVal
                    yVal = CInt(getNewPuntoInRetta(bk_rect.Height, newSize.Height, yVal, bk_rect.Y, Y))
                    strSegments(i) = String.Format("{0} {1}", cmd, yVal)
                Case "v"c
                    ' The single v delta also sits in xVal.
                    yVal = CInt(getNewPuntoInRetta(bk_rect.Height, newSize.Height, xVal))
                    strSegments(i) = String.Format("{0} {1}", cmd, yVal)
            End Select
        Next

        path = String.Empty
        For Each val As String In strSegments
            path &= val & " "
        Next

        ' Any Common.DecimalSeparator in the joined text becomes '.', the separator SVG path data
        ' uses.
        path = path.Replace(Common.DecimalSeparator, ".").Trim()

        Return path
    End Function

    ''' <summary>
    ''' Cuts the text at every M, L, H, V or Z in either case, each piece running up to the next
    ''' command letter; M0 0 L10 0 z gives M0 0, L10 0 and z. Text before the first command letter
    ''' is dropped. Other letters, such as C, stay inside the preceding piece. Text without any
    ''' command letter gives an empty array.
    ''' </summary>
    Private Function getSegmentsFromPath(svg As String) As String()
        Dim lst As New List(Of String)
        Dim matches As MatchCollection = Regex.Matches(svg, "(M|L|H|V|Z)", RegexOptions.IgnoreCase)

        If (matches IsNot Nothing AndAlso matches.Count > 0) Then
            For i As Integer = 0 To matches.Count - 1
                Dim lengt As Integer = If(i < matches.Count - 1, matches(i + 1).Index - matches(i).Index, svg.Length - matches(i).Index)
                Dim val As String = svg.Substring(matches(i).Index, lengt)
                lst.Add(val.Trim())
            Next
        End If

        getSegmentsFromPath = lst.ToArray()
        lst.Clear()
        lst = Nothing
    End Function

    ''' <summary>
    ''' Replays the segments with a running current point. Upper-case commands use absolute
    ''' coordinates, lower-case ones add to the current point, H and V keep the other axis, M and m
    ''' start a new figure, and Z closes it. For example, M 0 0 H 10 V 10 Z adds lines from 0,0 to
    ''' 10,0 and from 10,0 to 10,10, then closes back to 0,0.
    ''' </summary>
    Private Function getGraphicsPath(svg As String) As GraphicsPath
        getGraphicsPath = New GraphicsPath()

        Dim currentPoint As New PointF(0, 0)
        Dim strSegments As String() = getSegmentsFromPath(svg)

        For Each val As String In strSegments
            Dim matches As MatchCollection = Regex.Matches(val, "(\d{1,}[.]\d{1,})|(-\d{1,}[.]\d{1,})|(-\d{1,})|(\d{1,})")
            Dim cmd As Char = val(0)
            ' Numbers are read through CInt, so the path is built from whole values even though
            ' they are typed Decimal.
            Dim xVal As Decimal = If(matches IsNot Nothing AndAlso matches.Count >= 1, CInt(matches(0).Value), 0)
            Dim yVal As Decimal = If(matches IsNot Nothing AndAlso matches.Count >= 2, CInt(matches(1).Value), 0)

            Select Case cmd
                Case "M"c
                    ' StartFigure ends the open figure, so the next AddLine begins a separate
                    ' outline at the moved point.
                    getGraphicsPath.StartFigure()
                    currentPoint = New PointF(CSng(xVal), CSng(yVal))
                Case "m"c
                    getGraphicsPath.StartFigure()
                    currentPoint = New PointF(currentPoint.X + CSng(xVal), currentPoint.Y + CSng(yVal))
                Case "L"c
                    ' L and H end at an integer Point, while l, h, V and v compute the end point
                    ' from PointF arithmetic.
                    getGraphicsPath.AddLine(currentPoint, New Point(CInt(xVal), CInt(yVal)))
                    currentPoint = New PointF(CSng(xVal), CSng(yVal))
                Case "l"c
                    getGraphicsPath.AddLine(currentPoint, New Point(CInt(currentPoint.X + CSng(xVal)), CInt(currentPoint.Y + CSng(yVal))))
                    currentPoint = New PointF(currentPoint.X + CSng(xVal), currentPoint.Y + CSng(yVal))
                Case "H"c
                    yVal = CDec(currentPoint.Y)
                    getGraphicsPath.AddLine(currentPoint, New Point(CInt(xVal), CInt(yVal)))
                    currentPoint = New PointF(CSng(xVal), CSng(yVal))
                Case "h"c
                    yVal = CDec(currentPoint.Y)
                    xVal = CDec(currentPoint.X + CSng(xVal))
                    getGraphicsPath.AddLine(currentPoint, New PointF(CSng(xVal), CSng(yVal)))
                    currentPoint = New PointF(CSng(xVal), CSng(yVal))
                Case "V"c
                    yVal = xVal
                    xVal = CDec(currentPoint.X)
                    getGraphicsPath.AddLine(currentPoint, New PointF(CSng(xVal), CSng(yVal)))
                    currentPoint = New PointF(CSng(xVal), CSng(yVal))
                Case "v"c
                    yVal = xVal
                    yVal = CDec(currentPoint.Y + CSng(yVal))
                    xVal = CDec(currentPoint.X)
                    getGraphicsPath.AddLine(currentPoint, New PointF(CSng(xVal), CSng(yVal)))
                    currentPoint = New PointF(CSng(xVal), CSng(yVal))
                ' CloseFigure joins the figure's last point to its first; currentPoint stays where
                ' it was.
                Case "Z"c, "z"c
                    getGraphicsPath.CloseFigure()
            End Select
        Next

        Select Case Rotation
            Case eRotation.Rotate_0
            Case eRotation.Rotate_90
            Case eRotation.Rotate_180
            Case eRotation.Rotate_270
        End Select

    End Function

    ''' <summary>
    ''' Maps value from the range startOffset to startOffset + old onto endOffset to endOffset +
    ''' new, measuring from the far edge: the distance to the far edge is scaled by new/old and
    ''' subtracted from new. For old 100, new 50, value 30, startOffset 10 and endOffset 20, the
    ''' distance 80 scales to 40, giving 20 + (50 - 40) = 30. With both offsets 0 it scales a delta,
    ''' so 20 becomes 10. old is the divisor and must not be zero.
    ''' </summary>
    Private Function getNewPuntoInRetta(old As Decimal, [new] As Decimal, value As Decimal, Optional startOffset As Decimal = 0, Optional endOffset As Decimal = 0) As Decimal
        Dim pOld As Integer = CInt(old)
        Dim pDiwOld As Integer = CInt(old - (value - startOffset))
        Dim pNew As Integer = CInt([new])
        Dim pContr As Integer = CInt((pDiwOld * pNew) / pOld)

        Return endOffset + ([new] - pContr)
    End Function

    ''' <summary>
    ''' True only for the base Tag; a subclass returning another Tag makes MoveXY and resizeDrawing
    ''' return an empty string.
    ''' </summary>
    Private Function isShape() As Boolean
        Return (Me.Tag = "Shape")
    End Function
#End Region

End Class
