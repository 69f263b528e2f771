' Paints a custom check square over the base control whenever Appearance is not Button; in Button
' mode every override defers to the base behaviour. The square's size follows the control height:
' OnResize and the Padding setter call ResizeWork, which rebuilds _CheckRectangle through
' GetCheckRect and then widens the base left padding by however much the square exceeds 12 pixels,
' so the caption moves right with it. Mouse enter and leave swap the six border colours through
' RefreshColors, and OnPaint reads them. OnPaint also forces the height, which in turn drives a
' resize.
Imports System.Security.Permissions

Public Class SYCheckBox
    ''' <summary>
    ''' Extra left padding beyond what a 12-pixel square needs; for example, height 25 gives a
    ''' 20-pixel square and an offset of 8.
    ''' </summary>
    Private _AddedPadding As Integer = 0
    ''' <summary>
    ''' Starts as a 12 by 12 square at (0,1) and is replaced by GetCheckRect on the first resize.
    ''' </summary>
    Private _CheckRectangle As Rectangle = New Rectangle(0, 1, 12, 12)
    ''' <summary>
    ''' These six colours are the idle palette; RefreshColors overwrites them and later restores the
    ''' same values.
    ''' </summary>
    Private _Border1Color As Color = Color.FromArgb(255, 142, 143, 143)
    Private _Border2Color As Color = Color.FromArgb(255, 244, 244, 244)
    Private _Border3Color1 As Color = Color.FromArgb(255, 174, 179, 185)
    Private _Border3Color2 As Color = Color.FromArgb(255, 233, 233, 234)
    Private _Border4Color1 As Color = Color.FromArgb(255, 203, 207, 213)
    Private _Border4Color2 As Color = Color.FromArgb(255, 246, 246, 246)
    Private _MouseOver As Boolean = False
    ''' <summary>
    ''' Holds the padding the caller set in check mode, while the base Padding receives the widened
    ''' copy from ResizeWork.
    ''' </summary>
    Private m_Padding As Padding = New Padding()

    ''' <summary>
    ''' Shadows the base property so that, in check mode, reading Padding returns the caller's value
    ''' without the added offset, and setting it recomputes the layout.
    ''' </summary>
    Public Shadows Property Padding() As Padding
        Get
            If Appearance = Windows.Forms.Appearance.Button Then Return MyBase.Padding Else Return m_Padding
        End Get
        Set(ByVal value As Padding)
            If Appearance = Windows.Forms.Appearance.Button Then
                MyBase.Padding = value
            Else
                m_Padding = value
                ResizeWork()
            End If
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal pevent As PaintEventArgs)
        MyBase.OnPaint(pevent)
        If Appearance <> Windows.Forms.Appearance.Button Then
            Dim g As Graphics = pevent.Graphics
            ' Scales the bevel thickness to the square using CInt rounding: a 12 side gives 1, 20
            ' gives 2 (1.67 rounded) and 35 gives 3; the next line keeps it at least 1.
            Dim borderWidth As Integer = CInt(_CheckRectangle.Width / 12.0)
            If (borderWidth < 1) Then borderWidth = 1

            'Border1
            Using border1Pen As New Pen(_Border1Color)
                g.DrawRectangle(border1Pen, _CheckRectangle)
            End Using
            'Border2
            Using border2Brush As New SolidBrush(_Border2Color)
                ' Starts one pixel inside the outline so the outline stays visible.
                g.FillRectangle(border2Brush, _CheckRectangle.X + 1, _CheckRectangle.Y + 1, _CheckRectangle.Width - 1, _CheckRectangle.Height - 1)
            End Using

            'Border3
            Dim x As Integer = _CheckRectangle.X + borderWidth + 1
            Dim y As Integer = _CheckRectangle.Y + borderWidth + 1
            ' The inner gradient area begins borderWidth+1 inside the outline and is
            ' 2*borderWidth+1 smaller on each axis; for the default square at (0,1) this gives
            ' x=2, y=3 and w=h=9.
            Dim w As Integer = _CheckRectangle.Width - borderWidth * 2 - 1
            Dim h As Integer = _CheckRectangle.Height - borderWidth * 2 - 1
            Dim lgBorder3 As New System.Drawing.Drawing2D.LinearGradientBrush(New System.Drawing.Point(x, y), New System.Drawing.Point(x + w, y + h), _Border3Color1, _Border3Color2)
            ' Tilts the gradient by a quarter of a degree.
            lgBorder3.RotateTransform(0.25)
            g.FillRectangle(lgBorder3, x, y, w, h)
            lgBorder3.Dispose()

            'Border4
            Dim lgBorder4 As New System.Drawing.Drawing2D.LinearGradientBrush(New System.Drawing.Point(x + 1, y + 1), New System.Drawing.Point(x + w - 1, y + h - 1), _Border4Color1, _Border4Color2)
            ' The second gradient sits one pixel inside the first, which leaves a 1-pixel ring of
            ' the first visible.
            lgBorder4.RotateTransform(0.25)
            g.FillRectangle(lgBorder4, x + 1, y + 1, w - 2, h - 2)
            lgBorder4.Dispose()

            If Me.Checked Then
                'We Use the smoothing mode antialias so the drawing line is smoother.
                g.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

                'Then we draw the checkmark as a polygon of 6 points, the checkmark width/height depends on the rectangle given.
                '       -            -
                '          -      -
                '            -   -
                '   -         -
                '     - -  -
                '        -
                Dim points(5) As PointF
                ' Each point is placed in twelfths of the square; VB "/" divides as floating
                ' point, so larger squares keep fractional positions. For the default square at
                ' (0,1), the points are (1,7), (3,6), (5,8), (9,2), (11,3) and (5,12).
                points(0) = New PointF(_CheckRectangle.X + _CheckRectangle.Width * 1 / 12, _CheckRectangle.Y + _CheckRectangle.Height * 6 / 12)
                points(1) = New PointF(_CheckRectangle.X + _CheckRectangle.Width * 3 / 12, _CheckRectangle.Y + _CheckRectangle.Height * 5 / 12)
                points(2) = New PointF(_CheckRectangle.X + _CheckRectangle.Width * 5 / 12, _CheckRectangle.Y + _CheckRectangle.Height * 7 / 12)
                points(3) = New PointF(_CheckRectangle.X + _CheckRectangle.Width * 9 / 12, _CheckRectangle.Y + _CheckRectangle.Height * 1 / 12)
                points(4) = New PointF(_CheckRectangle.X + _CheckRectangle.Width * 11 / 12, _CheckRectangle.Y + _CheckRectangle.Height * 2 / 12)
                points(5) = New PointF(_CheckRectangle.X + _CheckRectangle.Width * 5 / 12, _CheckRectangle.Y + _CheckRectangle.Height * 11 / 12)
                ' The check colour is fixed and does not change on hover.
                Using checkBrush As New SolidBrush(Color.FromArgb(255, 76, 97, 152))
                    g.FillPolygon(checkBrush, points, Drawing2D.FillMode.Alternate)
                End Using
            End If
            ' On every check-mode paint, this turns AutoSize off and pins the height to 40 or 16,
            ' with the width at least that. A height change fires OnResize, so the square follows:
            ' 16 is clamped to 17, giving a 12 side and no offset, while 40 gives a 35 side and an
            ' offset of 23.
            Me.AutoSize = False
            If TouchScreenMode Then
                Me.Height = 40
                If Me.Width < 40 Then Me.Width = 40
            Else
                Me.Height = 16
                If Me.Width < 16 Then Me.Width = 16
            End If
        End If
    End Sub

    Private Sub GetCheckRect()
        Dim heightSize As Integer = Me.Height
        ' The minimum of 17 keeps the side at 12 or more, so _AddedPadding is never negative.
        If heightSize < 17 Then heightSize = 17
        ' The square begins at the caller's left padding, one pixel from the top, with a side of
        ' height minus 5.
        _CheckRectangle = New Rectangle(m_Padding.Left, 1, heightSize - 5, heightSize - 5)
        _AddedPadding = _CheckRectangle.Width - 12
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        If Appearance <> Windows.Forms.Appearance.Button Then ResizeWork()
    End Sub

    Private Sub ResizeWork()
        GetCheckRect()
        ' GetCheckRect must run first, because the offset comes from the rectangle it builds.
        MyBase.Padding = New Padding(m_Padding.Left + _AddedPadding, m_Padding.Top, m_Padding.Right, m_Padding.Bottom)
    End Sub

    Protected Overrides Sub OnMouseEnter(ByVal eventargs As System.EventArgs)
        MyBase.OnMouseEnter(eventargs)
        If Appearance <> Windows.Forms.Appearance.Button Then
            _MouseOver = True
            ' This only changes the colour fields; they show on the next paint.
            RefreshColors()
        End If
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal eventargs As System.EventArgs)
        MyBase.OnMouseLeave(eventargs)
        If Appearance <> Windows.Forms.Appearance.Button Then
            _MouseOver = False
            RefreshColors()
        End If
    End Sub

    Private Sub RefreshColors()
        ' The hover palette is blue-tinted; the Else branch restores the idle values the fields
        ' start with.
        If _MouseOver Then
            _Border1Color = Color.FromArgb(255, 85, 134, 163)
            _Border2Color = Color.FromArgb(255, 222, 249, 250)
            _Border3Color1 = Color.FromArgb(255, 121, 198, 249)
            _Border3Color2 = Color.FromArgb(255, 207, 236, 253)
            _Border4Color1 = Color.FromArgb(255, 177, 223, 253)
            _Border4Color2 = Color.FromArgb(255, 231, 247, 254)
        Else
            _Border1Color = Color.FromArgb(255, 142, 143, 143)
            _Border2Color = Color.FromArgb(255, 244, 244, 244)
            _Border3Color1 = Color.FromArgb(255, 174, 179, 185)
            _Border3Color2 = Color.FromArgb(255, 233, 233, 234)
            _Border4Color1 = Color.FromArgb(255, 203, 207, 213)
            _Border4Color2 = Color.FromArgb(255, 246, 246, 246)
        End If
    End Sub

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

    End Sub

End Class
