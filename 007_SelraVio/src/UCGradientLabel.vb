' Draws a label-like control itself: a vertical gradient from ColorFrom to ColorTo fills the
' client area, the text is placed by TextAlign and Padding, and a single-line border is drawn when
' BorderStyle is FixedSingle. Most property setters store a private field and call Invalidate, so
' OnPaint reads the new value on the next repaint. OnPaint maps TextAlign to a StringFormat
' alignment, measures the text to place its rectangle, then paints gradient, text and border in
' that order, so the border lies over the fill.
Imports System.Drawing.Drawing2D

Partial Public Class UCGradientLabel
    Inherits System.Windows.Forms.Label

    ''' <summary>
    ''' Top-left corner of the text, computed in OnPaint from TextAlign, Padding and the measured
    ''' text size.
    ''' </summary>
    Private m_text_Location As Point = New Point(10, 10)
    Private m_text_rect As RectangleF = New RectangleF
    ''' <summary>
    ''' One pixel smaller than the control in each direction, so the border's right and bottom edges
    ''' stay inside the client area.
    ''' </summary>
    Private m_rect As Rectangle = New Rectangle
    Private b_recalculate As Boolean = False

    Private m_ColorFrom As Color = Color.FromArgb(255, 3, 127, 175)
    Private m_ColorTo As Color = Color.FromArgb(255, 8, 77, 129)
    Private m_BorderStyle As BorderStyle = Windows.Forms.BorderStyle.FixedSingle
    Private m_BorderColor As Color = Color.FromArgb(255, 100, 100, 100)
    Private m_BorderWidth As Integer = 1
    Private m_font As Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Private m_ForeColor As Color = Color.White

    ''' <summary>
    ''' Exposes the inherited TextAlign under another name; OnPaint reads TextAlign for both
    ''' StringFormat alignment and text placement.
    ''' </summary>
    Public Overloads Property TextAlignment() As System.Drawing.ContentAlignment
        Get
            Return MyBase.TextAlign
        End Get
        Set(ByVal value As System.Drawing.ContentAlignment)
            Me.TextAlign = value
        End Set
    End Property

    Public Property ColorFrom() As System.Drawing.Color
        Get
            Return m_ColorFrom
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_ColorFrom = Value
            Me.Invalidate()
        End Set
    End Property

    Public Property ColorTo() As System.Drawing.Color
        Get
            Return m_ColorTo
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_ColorTo = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Only FixedSingle makes OnPaint draw a border; any other value draws none.
    ''' </summary>
    Public Overrides Property BorderStyle() As System.Windows.Forms.BorderStyle
        Get
            Return m_BorderStyle
        End Get
        Set(ByVal Value As System.Windows.Forms.BorderStyle)
            m_BorderStyle = Value
            Me.Invalidate()
        End Set
    End Property

    Public Property BorderColor() As System.Drawing.Color
        Get
            Return m_BorderColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_BorderColor = Value
            Me.Invalidate()
        End Set
    End Property

    Public Property BorderWidth() As Integer
        Get
            Return m_BorderWidth
        End Get
        Set(ByVal Value As Integer)
            m_BorderWidth = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' OnPaint draws with Me.Font, which returns m_font, so the bold default applies until a font
    ''' is assigned; the base font is kept equal.
    ''' </summary>
    Public Overrides Property Font() As System.Drawing.Font
        Get
            Return m_font
        End Get
        Set(ByVal Value As System.Drawing.Font)
            MyBase.Font = Value
            m_font = Value
        End Set
    End Property

    ''' <summary>
    ''' OnPaint builds the text brush from this value; the base value is kept equal.
    ''' </summary>
    Public Overrides Property ForeColor() As System.Drawing.Color
        Get
            Return m_ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            MyBase.ForeColor = Value
            m_ForeColor = Value
            Me.Invalidate()
        End Set
    End Property

    Public Overrides Property Text() As String
        Get
            Return MyBase.Text
        End Get
        Set(value As String)
            MyBase.Text = value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Goes through the Text override, so setting it also triggers a repaint.
    ''' </summary>
    Public Property Caption() As String
        Get
            Return Me.Text
        End Get
        Set(value As String)
            Me.Text = value
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim g As Graphics = e.Graphics
        Dim sf As New StringFormat
        Dim b As Brush


        ' Horizontal alignment only; any value outside these cases keeps the StringFormat default
        ' of Near.
        Select Case Me.TextAlign
            Case ContentAlignment.TopLeft, ContentAlignment.MiddleLeft, ContentAlignment.BottomLeft
                sf.Alignment = StringAlignment.Near
            Case ContentAlignment.TopCenter, ContentAlignment.MiddleCenter, ContentAlignment.BottomCenter
                sf.Alignment = StringAlignment.Center
            Case ContentAlignment.TopRight, ContentAlignment.MiddleRight, ContentAlignment.BottomRight
                sf.Alignment = StringAlignment.Far
        End Select

        If b_recalculate Then
            m_rect = New Rectangle(0, 0, Width - 1, Height - 1)
            ' Measured with the inner width as the wrap limit, so long text wraps onto several
            ' lines and size.Height grows.
            Dim size As SizeF = g.MeasureString(Me.Text, Me.Font, m_rect.Width, sf)

            ' x comes from Padding.Left, the centre or the right edge minus Padding.Right; y from
            ' Padding.Top, the centre or the bottom minus Padding.Bottom. For the default 280x27
            ' control, m_rect is 279x26; with MiddleLeft and text measuring 14 high, the point is
            ' (10, 13 - 7) = (10, 6). The Double results are rounded to whole pixels by the Point
            ' conversion.
            Select Case Me.TextAlign
                Case ContentAlignment.BottomCenter
                    m_text_Location = New Point(m_rect.Width / 2 - size.Width / 2, m_rect.Height - Me.Padding.Bottom - size.Height)
                Case ContentAlignment.BottomLeft
                    m_text_Location = New Point(Me.Padding.Left, m_rect.Height - Me.Padding.Bottom - size.Height)
                Case ContentAlignment.BottomRight
                    m_text_Location = New Point(m_rect.Width - Me.Padding.Right - size.Width, m_rect.Height - Me.Padding.Bottom - size.Height)
                Case ContentAlignment.MiddleCenter
                    m_text_Location = New Point(m_rect.Width / 2 - size.Width / 2, m_rect.Height / 2 - size.Height / 2)
                Case ContentAlignment.MiddleLeft
                    m_text_Location = New Point(Me.Padding.Left, m_rect.Height / 2 - size.Height / 2)
                Case ContentAlignment.MiddleRight
                    m_text_Location = New Point(m_rect.Width - Me.Padding.Right - size.Width, m_rect.Height / 2 - size.Height / 2)
                Case ContentAlignment.TopCenter
                    m_text_Location = New Point(m_rect.Width / 2 - size.Width / 2, Me.Padding.Top)
                Case ContentAlignment.TopLeft
                    m_text_Location = New Point(Me.Padding.Left, Me.Padding.Top)
                Case ContentAlignment.TopRight
                    m_text_Location = New Point(m_rect.Width - Me.Padding.Right - size.Width, Me.Padding.Top)
            End Select
            ' Drawing the text into a rectangle of exactly its measured size keeps wrapping
            ' identical to the measurement.
            m_text_rect = New RectangleF(m_text_Location, size)
        End If

        ' Vertical mode runs ColorFrom at the top to ColorTo at the bottom; the brush is released
        ' right after the fill.
        b = New LinearGradientBrush(m_rect, m_ColorFrom, m_ColorTo, LinearGradientMode.Vertical)
        g.FillRectangle(b, m_rect)
        b.Dispose()
        b = New SolidBrush(Me.ForeColor)
        g.DrawString(Me.Text, Me.Font, b, m_text_rect, sf)
        If (m_BorderStyle = Windows.Forms.BorderStyle.FixedSingle) Then
            ' Antialiasing and pixel offset are switched off so the border lands on whole pixels.
            g.SmoothingMode = SmoothingMode.None
            g.PixelOffsetMode = PixelOffsetMode.None
            Dim p As Pen = New Pen(m_BorderColor, m_BorderWidth)
            ' Inset alignment draws a wider border inward from m_rect's edges rather than centred
            ' on them.
            p.Alignment = Drawing2D.PenAlignment.Inset
            g.DrawRectangle(p, m_rect)
            p.Dispose()
            p = Nothing
        End If
        b.Dispose()
        b = Nothing
        sf.Dispose()
    End Sub

    Public Sub New()

        MyBase.New()
        ' A 10-pixel left padding is the inset that the left-aligned cases apply to the text.
        MyBase.Padding = New Padding(10, 0, 0, 0)
        MyBase.Size = New Size(280, 27)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Left-aligned and vertically centred by default; with the padding above, text starts 10
        ' pixels from the left edge.
        MyBase.TextAlign = ContentAlignment.MiddleLeft
        ' UserPaint and AllPaintingInWmPaint leave all drawing to OnPaint, ResizeRedraw repaints
        ' after each size change, and double buffering avoids flicker while the gradient is
        ' redrawn.
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)

        ' Turns on the layout pass in OnPaint, which fills m_rect and m_text_rect before anything
        ' is drawn.
        b_recalculate = True

    End Sub

End Class
