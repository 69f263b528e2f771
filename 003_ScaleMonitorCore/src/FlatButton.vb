' A Windows Forms button that draws itself: OnPaintBackground sets high-quality rendering, then
' paints the style background, the optional image, the text and the optional border, in that
' order. Mouse and focus overrides swap BackColor between a resting color, a hover color and a
' click color. OnBackColorChanged records the resting color only while _MouseOnButton is false, so
' these temporary swaps never overwrite it. Each appearance property setter stores its value and
' calls Invalidate, so the change is repainted.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

Public Class FlatButton

#Region "Variables"
    'Cursor
    Dim _Cursor As Cursor = Cursors.Hand

    'Colors
    Dim _ColorBackground As Color = BackColor
    ''' <summary>
    ''' These initializers read BackColor when the instance is created, so the resting, click and
    ''' hover colors all start equal, and hovering or clicking shows no change until BackColorHover
    ''' or BackColorClick is set.
    ''' </summary>
    Dim _BackColorClick As Color = BackColor
    Dim _BackColorHover As Color = BackColor

    'Border
    Dim _BorderWidth As Integer = 0
    Dim _BorderColor As Color = Color.Black

    'Image
    Dim _ImageButton As Image = Nothing
    Dim _ImageStyle As eImageStyle = eImageStyle.Normal
    Dim _ImageAlign As eImageAlign = eImageAlign.Left

    ''' <summary>
    ''' Set by mouse enter or focus enter and cleared by leave. OnMouseUp uses it to pick the hover
    ''' or resting color, and it stops OnBackColorChanged from recording hover colors as the resting
    ''' color.
    ''' </summary>
    Dim _MouseOnButton As Boolean = False

    Dim _TextAlign As eTextAlign = eTextAlign.Center
    Dim _Style As eStyle = eStyle.Flat

    ''' <summary>
    ''' Channel multiplier for the darker top color of the Vista style, e.g. a red channel of 200
    ''' becomes 164.
    ''' </summary>
    Dim _DarknessValue As Double = 0.82

#End Region

#Region "Enums"
    Enum eStyle
        Flat
        Glossy
        Vista
    End Enum

    Enum eImageAlign
        Left
        Center
        Right
    End Enum

    Enum eImageStyle
        Normal
        Resize
    End Enum

    Enum eTextAlign
        Left
        Center
        Right
    End Enum
#End Region

#Region "Properties"
    ''' <summary>
    ''' The getter returns the stored value, while the setter also passes it to the base control so
    ''' the displayed cursor follows.
    ''' </summary>
    Public Overrides Property Cursor As Cursor
        Get
            Return _Cursor
        End Get
        Set(ByVal value As Cursor)
            _Cursor = value
            MyBase.Cursor = _Cursor
        End Set
    End Property

    Public Property BackColorClick() As Color
        Get
            Return _BackColorClick
        End Get
        Set(ByVal value As Color)
            _BackColorClick = value
            Invalidate()
        End Set
    End Property

    Public Property BackColorHover() As Color
        Get
            Return _BackColorHover
        End Get
        Set(ByVal value As Color)
            _BackColorHover = value
            Invalidate()
        End Set
    End Property

    Public Property BorderWidth() As Integer
        Get
            Return _BorderWidth
        End Get
        Set(ByVal value As Integer)
            ' A width is kept only if it is no larger than the height and the width; otherwise it
            ' falls back to 1. For example, on a 30x20 control, 15 is kept and 25 becomes 1. A
            ' negative value passes and turns the border off, because painting needs it above
            ' zero.
            If value <= MyBase.Height AndAlso Not value > MyBase.Width Then
                _BorderWidth = value
            Else
                _BorderWidth = 1
            End If
            Invalidate()
        End Set
    End Property

    Public Property BorderColor() As Color
        Get
            Return _BorderColor
        End Get
        Set(ByVal value As Color)
            _BorderColor = value
            Invalidate()
        End Set
    End Property

    Public Property ImageButton() As Image
        Get
            Return _ImageButton
        End Get
        Set(ByVal value As Image)
            _ImageButton = value
            Invalidate()
        End Set
    End Property

    Public Property ImageStyle() As eImageStyle
        Get
            Return _ImageStyle
        End Get
        Set(ByVal value As eImageStyle)
            _ImageStyle = value
            Invalidate()
        End Set
    End Property

    Public Property ImageAlign() As eImageAlign
        Get
            Return _ImageAlign
        End Get
        Set(ByVal value As eImageAlign)
            _ImageAlign = value
            Invalidate()
        End Set
    End Property

    Public Property TextAlign() As eTextAlign
        Get
            Return _TextAlign
        End Get
        Set(ByVal value As eTextAlign)
            _TextAlign = value
            Invalidate()
        End Set
    End Property

    Public Property Style() As eStyle
        Get
            Return _Style
        End Get
        Set(ByVal value As eStyle)
            _Style = value
            Invalidate()
        End Set
    End Property
#End Region

#Region "Constructor"
    Public Sub New()
        InitializeComponent()
        DoubleBuffered = True
    End Sub
#End Region

#Region "Draw Methods"
    ''' <summary>
    ''' Flat draws nothing here and leaves the BackColor fill already painted by the base
    ''' OnPaintBackground.
    ''' </summary>
    Private Sub DrawButtonStyle(ByRef g As Graphics)
        Select Case _Style
            Case eStyle.Glossy
                ' Glossy fades the top half from white to BackColor and the bottom from BackColor
                ' back to white. Height / 2 is floating division rounded to Integer, so a height
                ' of 25 gives 12.
                Dim tRectangle1 As New Rectangle(0, 0, ClientSize.Width, ClientSize.Height / 2)
                Dim lgBrush1 As New LinearGradientBrush(tRectangle1, Color.White, BackColor, LinearGradientMode.Vertical)
                g.FillRectangle(lgBrush1, tRectangle1)


                ' This rectangle starts at mid-height and spans the full height; the part below
                ' the control is not visible.
                Dim tRectangle2 As New Rectangle(0, ClientSize.Height / 2, ClientSize.Width, ClientSize.Height)
                Dim lgBrush2 As New LinearGradientBrush(tRectangle2, BackColor, Color.White, LinearGradientMode.Vertical)
                g.FillRectangle(lgBrush2, tRectangle2)

                lgBrush1.Dispose()
                lgBrush2.Dispose()
                lgBrush2 = Nothing
            Case eStyle.Vista
                ' Each channel is multiplied by _DarknessValue and rounded back to an integer,
                ' while alpha is unchanged.
                Dim MyColor As Color = Color.FromArgb(BackColor.A, BackColor.R * _DarknessValue, BackColor.G * _DarknessValue, BackColor.B * _DarknessValue)

                Dim tRectangle As New Rectangle(0, 0, ClientSize.Width, ClientSize.Height / 2)
                Dim lgBrush As New LinearGradientBrush(tRectangle, MyColor, BackColor, LinearGradientMode.Vertical)
                g.FillRectangle(lgBrush, tRectangle)
                Using sb As New SolidBrush(BackColor)
                    ' Integer division here, so the solid lower half starts at mid-height and
                    ' fills the lower half in flat BackColor under the darkened top gradient.
                    g.FillRectangle(sb, 0, ClientSize.Height \ 2, ClientSize.Width, ClientSize.Height \ 2)
                End Using

                lgBrush.Dispose()
                lgBrush = Nothing
        End Select

        ' The translucent grey is drawn over the background but before the image and text, so
        ' those still appear at full strength when disabled.
        If Not Enabled Then
            Using sb As New SolidBrush(Color.FromArgb(200, 161, 161, 161))
                g.FillRectangle(sb, 0, 0, ClientSize.Width, ClientSize.Height)
            End Using
        End If
    End Sub

    Private Sub DrawImage(ByRef g As Graphics)
        ' The vertical position centers the natural-size image, e.g. a height of 40 and a 16-pixel
        ' image give y = 12.
        Dim tmpY As Integer = Height / 2 - _ImageButton.Height / 2

        Select Case _ImageStyle
            Case eImageStyle.Normal
                Dim tmpX As Integer = 0

                Select Case _ImageAlign
                    Case eImageAlign.Left
                        tmpX = 5
                        ' Left alignment uses a fixed 5-pixel margin; Right alignment leaves the
                        ' same margin on the right.
                        g.DrawImage(_ImageButton, 5, tmpY, _ImageButton.Width, _ImageButton.Height)
                    Case eImageAlign.Center
                        tmpX = Width / 2 - _ImageButton.Width / 2
                        g.DrawImage(_ImageButton, tmpX, tmpY, _ImageButton.Width, _ImageButton.Height)
                    Case eImageAlign.Right
                        tmpX = Width - _ImageButton.Width - 5
                        g.DrawImage(_ImageButton, tmpX, tmpY, _ImageButton.Width, _ImageButton.Height)
                End Select
            Case eImageStyle.Resize
                Dim tmpX As Integer = 0

                Select Case _ImageAlign
                    Case eImageAlign.Left
                        ' Resize draws a square with sides of Height - 10 and a 5-pixel top
                        ' margin, e.g. a height of 40 gives a 30x30 image at y = 5.
                        g.DrawImage(_ImageButton, 5, 5, Height - 10, Height - 10)
                    Case eImageAlign.Center
                        tmpX = Width / 2 - (Height - 10) / 2
                        g.DrawImage(_ImageButton, tmpX, 5, Height - 10, Height - 10)
                    Case eImageAlign.Right
                        ' With x = Width - Height, the square ends at Width - 10, e.g. Width 100
                        ' and Height 40 draws from 60 to 90.
                        tmpX = Width - Height
                        g.DrawImage(_ImageButton, tmpX, 5, Height - 10, Height - 10)
                End Select
        End Select
    End Sub

    ''' <summary>
    ''' Text is vertically centered using Font.Height, and MeasureString supplies the width for
    ''' center and right alignment. Image and text positions are computed independently, so they can
    ''' overlap.
    ''' </summary>
    Private Sub DrawText(ByRef g As Graphics)
        Dim TextY As Integer = 0
        Dim TextX As Integer = 0

        Select Case _TextAlign
            Case eTextAlign.Left
                TextY = Height / 2 - Font.Height / 2
                TextX = 2
            Case eTextAlign.Center
                TextY = Height / 2 - Font.Height / 2
                TextX = Width / 2 - g.MeasureString(Text, Font, Integer.MaxValue).Width / 2
            Case eTextAlign.Right
                TextY = Height / 2 - Font.Height / 2
                ' Right alignment keeps a 2-pixel margin, matching the 2-pixel left margin.
                TextX = Width - g.MeasureString(Text, Font, Integer.MaxValue).Width - 2
        End Select

        Using sb As New SolidBrush(ForeColor)
            g.DrawString(Text, Font, sb, TextX, TextY)
        End Using
    End Sub

    Private Sub DrawBorder(ByRef g As Graphics)
        Dim p As New Pen(_BorderColor, _BorderWidth)
        Dim BorderY As Decimal = _BorderWidth / 2

        g.DrawLine(p, 0, BorderY, Width, BorderY)
        g.DrawLine(p, BorderY, 0, BorderY, Height)
        g.DrawLine(p, Width - BorderY, 0, Width - BorderY, Height)
        g.DrawLine(p, 0, Height - BorderY, Width, Height - BorderY)

        p.Dispose()
        p = Nothing
    End Sub
#End Region

#Region "Overrides Methods"
    ''' <summary>
    ''' ResizeRedraw repaints on every resize, and SupportsTransparentBackColor allows a BackColor
    ''' with alpha below 255.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        DoubleBuffered = True
        SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        UpdateStyles()
    End Sub

    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            ' From OS version 6.1 onward, an extra extended-style bit is OR'd into the base
            ' parameters; earlier versions get the base parameters unchanged.
            If System.Environment.OSVersion.Version >= New Version(6, 1) Then
                'Best control flicker
                Dim cp As System.Windows.Forms.CreateParams = MyBase.CreateParams
                cp.ExStyle = cp.ExStyle Or &H2000000
                Return cp
            Else
                Return MyBase.CreateParams
            End If
        End Get
    End Property

    Protected Overrides Sub OnMouseEnter(ByVal e As System.EventArgs)
        MyBase.OnMouseEnter(e)
        _MouseOnButton = True
        BackColor = _BackColorHover
        Invalidate()
    End Sub

    ''' <summary>
    ''' Gaining focus is treated like the pointer arriving, so keyboard focus shows the hover color
    ''' too.
    ''' </summary>
    Protected Overrides Sub OnEnter(ByVal e As System.EventArgs)
        MyBase.OnEnter(e)
        _MouseOnButton = True
        BackColor = _BackColorHover
        Invalidate()
    End Sub

    Protected Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        MyBase.OnKeyDown(e)
        ' Pressing Enter raises Click through OnClick, with Nothing as the event arguments, so
        ' handlers must not rely on e.
        If e.KeyCode = Keys.Enter Then OnClick(Nothing)
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As System.EventArgs)
        MyBase.OnMouseLeave(e)
        _MouseOnButton = False
        ' Restores the recorded resting color; clearing the flag first lets OnBackColorChanged
        ' accept this assignment.
        BackColor = _ColorBackground
        Invalidate()
    End Sub

    Protected Overrides Sub OnLeave(ByVal e As EventArgs)
        MyBase.OnLeave(e)
        _MouseOnButton = False
        BackColor = _ColorBackground
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        BackColor = _BackColorClick
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)
        ' After release, the button returns to hover only if the pointer or focus is still on it.
        If _MouseOnButton = True Then
            BackColor = _BackColorHover
        Else
            BackColor = _ColorBackground
        End If
        Invalidate()
    End Sub

    ''' <summary>
    ''' All drawing happens here rather than in OnPaint, after the base paints the BackColor fill.
    ''' </summary>
    Protected Overrides Sub OnPaintBackground(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaintBackground(e)
        e.Graphics.SmoothingMode = SmoothingMode.HighQuality
        e.Graphics.InterpolationMode = InterpolationMode.HighQualityBicubic
        e.Graphics.TextRenderingHint = TextRenderingHint.ClearTypeGridFit
        e.Graphics.CompositingQuality = CompositingQuality.HighQuality
        e.Graphics.PixelOffsetMode = PixelOffsetMode.HighQuality

        DrawButtonStyle(e.Graphics)

        If Not _ImageButton Is Nothing Then DrawImage(e.Graphics)

        DrawText(e.Graphics)

        ' A zero or negative width skips the border entirely.
        If _BorderWidth > 0 Then DrawBorder(e.Graphics)
    End Sub

    Protected Overrides Sub OnBackColorChanged(ByVal e As System.EventArgs)
        MyBase.OnBackColorChanged(e)
        ' While hovered, BackColor changes come from the hover and click swaps, so they are not
        ' recorded. A color set by code during hover is therefore replaced by the old resting
        ' color on leave.
        If Not _MouseOnButton Then _ColorBackground = BackColor
        Invalidate()
    End Sub

    Protected Overrides Sub OnSizeChanged(ByVal e As System.EventArgs)
        MyBase.OnSizeChanged(e)
        ' Repaints after a resize, since every drawing position is computed from Width and Height.
        Invalidate()
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        MyBase.OnTextChanged(e)
        Invalidate()
    End Sub

#End Region

End Class
