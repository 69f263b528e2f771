' Draws a clickable, focusable control with optionally rounded corners, a vertical two-colour
' gradient, a hover/focus tint, an optional image, a main text and a secondary text, a border, and
' a dimmed look when disabled. Every appearance setter stores its value and calls Invalidate, so
' OnPaint redraws everything from the fields. getRoundRectangle builds one outline that is used
' three ways: as the Region that clips the control (set from Corner and OnSizeChanged), as the
' painted shape, and as the hover test. getLocation turns a ContentAlignment into a point inside
' Padding, and getTextLocation feeds it measured text sizes.
Imports System.Drawing.Drawing2D

Public Class ButtonCorner
#Region " Interfase con el usuario "
    ''' <summary>
    ''' _selected is set by focus in OnEnter and OnLeave and, together with the hover flag, turns on
    ''' the ColorSelection overlay in OnPaint.
    ''' </summary>
    Private _selected As Boolean = False
    Private _colorBackground As Color = Color.Gainsboro
    Private _colorBackgroundDown As Color = Color.Gainsboro
    ''' <summary>
    ''' Alpha 150 of 255 keeps the yellow overlay partly see-through over the gradient.
    ''' </summary>
    Private _colorSelection As Color = Color.FromArgb(150, Color.Yellow)
    ''' <summary>
    ''' _corner is the size in pixels of each corner's arc box; 0 or less gives square corners.
    ''' </summary>
    Private _corner As Integer = 0
    Private _colorBorder As Color = Color.Gray
    ''' <summary>
    ''' With 0, no border is drawn and painting reaches the edges; a larger value also insets the
    ''' painted area by that many pixels on each side.
    ''' </summary>
    Private _borderWidth As Integer = 0
    Private _textAlign As ContentAlignment = ContentAlignment.MiddleCenter
    Private _image As Image = Nothing
    Private _imageAlign As ContentAlignment = ContentAlignment.MiddleCenter
    Private _imageLayout As ImageLayout = ImageLayout.None

    Public Property ColorBackground() As Color
        Get
            Return _colorBackground
        End Get
        Set(ByVal value As Color)
            _colorBackground = value
            Invalidate()
        End Set
    End Property
    Public Property ColorBackgroundDown() As Color
        Get
            Return _colorBackgroundDown
        End Get
        Set(ByVal value As Color)
            _colorBackgroundDown = value
            Invalidate()
        End Set
    End Property
    Public Property ColorSelection() As Color
        Get
            Return _colorSelection
        End Get
        Set(ByVal value As Color)
            _colorSelection = value
            Invalidate()
        End Set
    End Property
    Public Property Corner() As Integer
        Get
            Return _corner
        End Get
        Set(ByVal value As Integer)
            _corner = value
            ' Rebuilding the Region clips the window to the new rounded shape; Invalidate alone
            ' would only repaint inside the old clip.
            Using pth As GraphicsPath = getRoundRectangle(Me.ClientRectangle, _corner)
                Me.Region = New Region(pth)
            End Using
            Invalidate()
        End Set
    End Property
    Public Property ColorBorder() As Color
        Get
            Return _colorBorder
        End Get
        Set(ByVal value As Color)
            _colorBorder = value
            Invalidate()
        End Set
    End Property
    Public Property BorderWidth() As Integer
        Get
            Return _borderWidth
        End Get
        Set(ByVal value As Integer)
            _borderWidth = value
            Invalidate()
        End Set
    End Property
    Public Property TextAlign() As ContentAlignment
        Get
            Return _textAlign
        End Get
        Set(ByVal value As ContentAlignment)
            _textAlign = value
            Invalidate()
        End Set
    End Property
    Public Property Image() As Image
        Get
            Return _image
        End Get
        Set(ByVal value As Image)
            _image = value
            Invalidate()
        End Set
    End Property
    Public Property ImageAlign() As ContentAlignment
        Get
            Return _imageAlign
        End Get
        Set(ByVal value As ContentAlignment)
            _imageAlign = value
            Invalidate()
        End Set
    End Property
    Public Property ImageLayout() As ImageLayout
        Get
            Return _imageLayout
        End Get
        Set(ByVal value As ImageLayout)
            _imageLayout = value
            Invalidate()
        End Set
    End Property


    ''' <summary>
    ''' BackColor always reads as Transparent, ignores assignments and is hidden from the designer
    ''' grid; the fill comes from ColorBackground and ColorBackgroundDown instead.
    ''' </summary>
    <ComponentModel.Browsable(False)> _
    Public Overrides Property BackColor() As Color
        Get
            Return Color.Transparent
        End Get
        Set(ByVal value As Color)
        End Set
    End Property
    ''' <summary>
    ''' The base control's background image settings are likewise discarded; Image, ImageAlign and
    ''' ImageLayout drive what is drawn.
    ''' </summary>
    <ComponentModel.Browsable(False)> _
    Public Overrides Property BackgroundImage() As Image
        Get
            Return Nothing
        End Get
        Set(ByVal value As Image)
        End Set
    End Property
    <ComponentModel.Browsable(False)> _
    Public Overrides Property BackgroundImageLayout() As ImageLayout
        Get
            Return ImageLayout.None
        End Get
        Set(ByVal value As ImageLayout)
        End Set
    End Property
#End Region

#Region " Configurar Texto "
    Private _subText As String = ""
    Private _subTextAlign As ContentAlignment = ContentAlignment.BottomLeft
    ''' <summary>
    ''' Taken from the control's Font at construction, so later changes to Font do not carry over to
    ''' the subtext.
    ''' </summary>
    Private _subTextFont As Font = Me.Font
    Private _subTextColor As Color = Color.Gray

    <System.ComponentModel.Browsable(True)> _
    Public Overridable Property SubText() As String
        Get
            Return _subText
        End Get
        Set(ByVal value As String)
            ' Stored trimmed, so whitespace-only input becomes empty and OnPaint skips the
            ' subtext; assigning Nothing throws, since Trim is called on it.
            _subText = value.Trim
            Me.Invalidate()
        End Set
    End Property
    <System.ComponentModel.Browsable(True)> _
    Public Overridable Property SubTextAlign() As ContentAlignment
        Get
            Return _subTextAlign
        End Get
        Set(ByVal value As ContentAlignment)
            _subTextAlign = value
            Me.Invalidate()
        End Set
    End Property
    <System.ComponentModel.Browsable(True)> _
    Public Overridable Property SubTextFont() As Font
        Get
            Return _subTextFont
        End Get
        Set(ByVal value As Font)
            _subTextFont = value
            Me.Invalidate()
        End Set
    End Property
    <System.ComponentModel.Browsable(True)> _
    Public Overridable Property SubTextColor() As Color
        Get
            Return _subTextColor
        End Get
        Set(ByVal value As Color)
            _subTextColor = value
            Me.Invalidate()
        End Set
    End Property
#End Region

#Region " Funciones "
    ''' <summary>
    ''' Builds a closed outline of rect. It is a plain rectangle when RoundSize is 0 or less. It is
    ''' an ellipse when the control is square and RoundSize equals its Width, so 40x40 with Corner
    ''' 40 gives a circle. Otherwise it is four straight edges joined by quarter arcs, each inside a
    ''' RoundSize by RoundSize square at a corner, traced clockwise from the top edge. The circle
    ''' test uses the control's own size rather than rect, so the inset rect in OnPaint still takes
    ''' the ellipse branch.
    ''' </summary>
    Private Function getRoundRectangle(ByVal rect As Rectangle, ByVal RoundSize As Integer) As GraphicsPath
        Dim pth As New GraphicsPath
        If RoundSize > 0 Then
            If Me.Width = Me.Height AndAlso RoundSize = Me.Width Then
                pth.AddEllipse(rect)
            Else
                pth.AddLine(rect.X + RoundSize, rect.Y, rect.Right - RoundSize, rect.Y)
                pth.AddArc(rect.Right - RoundSize, rect.Y, RoundSize, RoundSize, 270, 90)
                pth.AddLine(rect.Right, rect.Y + RoundSize, rect.Right, rect.Bottom - RoundSize)
                pth.AddArc(rect.Right - RoundSize, rect.Bottom - RoundSize, RoundSize, RoundSize, 0, 90)
                pth.AddLine(rect.Right - RoundSize, rect.Bottom, rect.X + RoundSize, rect.Bottom)
                pth.AddArc(rect.X, rect.Bottom - RoundSize, RoundSize, RoundSize, 90, 90)
                pth.AddLine(rect.X, rect.Bottom - RoundSize, rect.X, rect.Y + RoundSize)
                pth.AddArc(rect.X, rect.Y, RoundSize, RoundSize, 180, 90)
            End If
        Else
            pth.AddRectangle(rect)
        End If
        ' Closing the figure joins the last arc back to the first line, so the path fills and
        ' strokes as one shape.
        pth.CloseAllFigures()
        Return pth
    End Function
    ''' <summary>
    ''' Measures the string with a temporary Graphics from the control, then places a box of that
    ''' size with getLocation; CInt rounds the measured size to whole pixels.
    ''' </summary>
    Private Function getTextLocation(ByVal text As String, ByVal font As Font, ByVal align As ContentAlignment) As Point
        Dim txtArea As Rectangle = Nothing
        Using grf = Me.CreateGraphics
            txtArea = New Rectangle(0, 0, CInt(grf.MeasureString(text, font).Width), CInt(grf.MeasureString(text, font).Height))
        End Using
        Return getLocation(txtArea, align)
    End Function
    ''' <summary>
    ''' Returns the top-left point for area inside the control: edge alignments sit against Padding,
    ''' while centred axes ignore Padding. For example, Width 100, area width 30 and MiddleCenter
    ''' give x = 50 - 15 = 35, and TopRight with Padding.Right 4 gives x = 100 - (4 + 30) = 66. CInt
    ''' rounds halves to even, so an area width of 25 gives CInt(12.5) = 12. A value outside the
    ''' nine cases leaves (0,0).
    ''' </summary>
    Private Function getLocation(ByVal area As Rectangle, ByVal align As ContentAlignment) As Point
        Dim x As Integer = 0
        Dim y As Integer = 0
        Select Case align
            Case ContentAlignment.TopLeft
                x = Me.Padding.Left
                y = Me.Padding.Top
            Case ContentAlignment.TopCenter
                x = CInt(Me.Width / 2) - CInt(area.Width / 2)
                y = Me.Padding.Top
            Case ContentAlignment.TopRight
                x = Me.Width - (Me.Padding.Right + area.Width)
                y = Me.Padding.Top
            Case ContentAlignment.MiddleLeft
                x = Me.Padding.Left
                y = CInt(Me.Height / 2) - CInt(area.Height / 2)
            Case ContentAlignment.MiddleCenter
                x = CInt(Me.Width / 2) - CInt(area.Width / 2)
                y = CInt(Me.Height / 2) - CInt(area.Height / 2)
            Case ContentAlignment.MiddleRight
                x = Me.Width - (Me.Padding.Right + area.Width)
                y = CInt(Me.Height / 2) - CInt(area.Height / 2)
            Case ContentAlignment.BottomLeft
                x = Me.Padding.Left
                y = Me.Height - (Me.Padding.Bottom + area.Height)
            Case ContentAlignment.BottomCenter
                x = CInt(Me.Width / 2) - CInt(area.Width / 2)
                y = Me.Height - (Me.Padding.Bottom + area.Height)
            Case ContentAlignment.BottomRight
                x = Me.Width - (Me.Padding.Right + area.Width)
                y = Me.Height - (Me.Padding.Bottom + area.Height)
        End Select
        Return New Point(x, y)
    End Function
    Public Sub PerformClick()
        ' Raises Click the same way a real click does, so Click handlers run; Enabled is not
        ' checked here.
        OnClick(New EventArgs)
    End Sub
#End Region

#Region " Eventos Control"
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' Styles are applied once the control is created: SupportsTransparentBackColor lets the
        ' parent show through outside the painted path, and ResizeRedraw repaints on every size
        ' change.
        Me.DoubleBuffered = True
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or
                                    ControlStyles.OptimizedDoubleBuffer Or
                                    ControlStyles.ResizeRedraw Or
                                    ControlStyles.Selectable Or
                                    ControlStyles.SupportsTransparentBackColor, True)
        Me.UpdateStyles()
    End Sub
    ''' <summary>
    ''' These parameters are read when the window handle is created, so the added flag applies to
    ''' the window from creation on.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            ' The extra extended style is applied only when the version is 6.1 or later.
            If System.Environment.OSVersion.Version >= New Version(6, 1) Then
                Dim parameters As System.Windows.Forms.CreateParams = MyBase.CreateParams
                parameters.ExStyle = (parameters.ExStyle Or 33554432)
                Return parameters
            Else
                Return MyBase.CreateParams
            End If
        End Get
    End Property
    Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
        ' Keeps the clipping Region matched to the new ClientRectangle before size-changed
        ' handlers run.
        Using pth As GraphicsPath = getRoundRectangle(Me.ClientRectangle, _corner)
            Me.Region = New Region(pth)
        End Using
        MyBase.OnSizeChanged(e)
    End Sub
    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        MyBase.OnEnabledChanged(e)
        ' Repaints so the dark disabled overlay is added or removed.
        Invalidate()
    End Sub
#End Region

#Region " Dibujo "
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Inset by the border width on every side. For example, 100x40 with border 2 gives
        ' (2,2,96,36). Nothing is drawn unless Width and Height exceed twice the border, since the
        ' gradient brush needs a non-empty rectangle.
        Dim rect As New Rectangle(_borderWidth, _borderWidth, Me.Width - (_borderWidth * 2), Me.Height - (_borderWidth * 2))
        If rect.Width <= 0 OrElse rect.Height <= 0 Then
            ' MyBase.OnPaint still runs here, so Paint handlers fire even when nothing is drawn.
            MyBase.OnPaint(e)
            Return
        End If
        With e.Graphics
            .SmoothingMode = SmoothingMode.AntiAlias
            .InterpolationMode = InterpolationMode.HighQualityBicubic
            .CompositingQuality = CompositingQuality.HighQuality

            Using p As GraphicsPath = getRoundRectangle(rect, _corner)
                ' Background
                Using b As New LinearGradientBrush(rect, _colorBackground, Me._colorBackgroundDown, LinearGradientMode.Vertical)
                    .FillPath(b, p)
                End Using
                ' The selection tint is a vertical gradient from fully transparent at the top to
                ' ColorSelection at the bottom, drawn over the background while the pointer is
                ' over the control or it has focus.
                If _mouseHover OrElse Me._selected Then
                    Using b As New LinearGradientBrush(rect, Color.Transparent, Me._colorSelection, LinearGradientMode.Vertical)
                        .FillPath(b, p)
                    End Using
                End If
                ' Background Image
                If _image IsNot Nothing Then
                    ' The aligned point is computed for every layout, but only None and Tile keep
                    ' it; Tile draws a single copy, not a repeat.
                    Dim pointImage As Point = getLocation(New Rectangle(0, 0, _image.Width, _image.Height), _imageAlign)
                    Dim w As Integer = 0
                    Dim h As Integer = 0
                    Select Case _imageLayout
                        Case ImageLayout.None, ImageLayout.Tile
                            w = _image.Width
                            h = _image.Height
                        Case ImageLayout.Center
                            ' Center ignores ImageAlign and puts the image at the control's
                            ' middle; for a 100x40 control and a 20x20 image the point is (40,
                            ' 10).
                            pointImage.X = CInt(Me.Width / 2) - CInt(_image.Width / 2)
                            pointImage.Y = CInt(Me.Height / 2) - CInt(_image.Height / 2)
                            w = _image.Width
                            h = _image.Height
                        Case ImageLayout.Stretch, ImageLayout.Zoom
                            ' Stretch and Zoom both fill the area inside Padding, so Zoom does not
                            ' keep the image's aspect ratio.
                            pointImage.X = Me.Padding.Left
                            pointImage.Y = Me.Padding.Top
                            w = Me.Width - (Me.Padding.Left + Me.Padding.Right)
                            h = Me.Height - (Me.Padding.Top + Me.Padding.Bottom)
                    End Select
                    .DrawImage(_image, pointImage.X, pointImage.Y, w, h)
                End If
                ' SubText
                If _subText.Length > 0 Then
                    ' The subtext is drawn before the main text, so where the two overlap the main
                    ' text is on top.
                    Dim pointTextBack As Point = getTextLocation(Me._subText, _subTextFont, _subTextAlign)
                    Using br As New SolidBrush(_subTextColor)
                        .DrawString(_subText, _subTextFont, br, pointTextBack.X, pointTextBack.Y)
                    End Using
                End If
                ' Text
                If Me.Text.Trim.Length > 0 Then
                    Dim pointText As Point = getTextLocation(Me.Text, Me.Font, _textAlign)
                    Using br As New SolidBrush(Me.ForeColor)
                        .DrawString(Me.Text, Me.Font, br, pointText.X, pointText.Y)
                    End Using
                End If
                ' Border
                If _borderWidth > 0 Then
                    ' The pen is centred on the path; because rect was inset by the full border
                    ' width, the outer half of the stroke stays inside the control.
                    Using pen As Pen = New Pen(ColorBorder, _borderWidth)
                        .DrawPath(pen, p)
                    End Using
                End If
                ' Disabled
                If Not Me.Enabled Then
                    Using br As New SolidBrush(Color.FromArgb(100, Color.Black))
                        .FillPath(br, p)
                    End Using
                End If
            End Using
        End With
        MyBase.OnPaint(e)
    End Sub
#End Region

#Region " Eventos: Selection"
    Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
        ' Focus entering and leaving drive _selected, so keyboard focus shows the same tint as
        ' hovering.
        Me._selected = True
        Me.Invalidate()
        MyBase.OnEnter(e)
    End Sub
    Protected Overrides Sub OnLeave(ByVal e As System.EventArgs)
        Me._selected = False
        Me.Invalidate()
        MyBase.OnLeave(e)
    End Sub
    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        ' Repaints on a Text change, since the caption is drawn only in OnPaint.
        MyBase.OnTextChanged(e)
        Me.Invalidate()
    End Sub
#End Region

#Region " Eventos: Mouse"
    Private _mouseHover As Boolean = False
    ''' <summary>
    ''' Setting this stores the hover flag and repaints; there is no getter, and OnPaint reads
    ''' _mouseHover directly.
    ''' </summary>
    Private WriteOnly Property MouseHoverControl() As Boolean
        Set(ByVal value As Boolean)
            _mouseHover = value
            Me.Invalidate()
        End Set
    End Property
    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        Using p As GraphicsPath = getRoundRectangle(Me.ClientRectangle, Me._corner)
            ' The test uses the path's bounding box, so points in the cut-off corners also count
            ' as hovering; every move repaints, even when the flag is unchanged.
            If p.GetBounds.Contains(e.Location) Then
                MouseHoverControl = True
            Else
                MouseHoverControl = False
            End If
        End Using
        MyBase.OnMouseMove(e)
    End Sub
    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        ' Clears hover when the pointer leaves, since OnMouseMove stops firing outside the
        ' control.
        MouseHoverControl = False
        MyBase.OnMouseLeave(e)
    End Sub
#End Region

End Class
