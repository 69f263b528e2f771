''' <summary>
''' Draws a button-like control entirely in OnPaint. The control is a rounded or square shape,
''' filled with a solid colour or a linear gradient whose two colours swap while the mouse is held
''' down. On top it draws the text, with an optional square image before or after it, and then an
''' optional border. A translucent dark layer is added when the control is disabled. Every
''' appearance property setter and every overridden change handler calls Invalidate, so any change
''' leads to a full redraw. The private _MouseDown flag is set by the mouse handlers and read only
''' by the fill step. The drawing order is fill, text and image, the base Paint event, border, then
''' the disabled layer.
''' </summary>
Public Class SYButton
    Inherits System.Windows.Forms.Control

    ' Methods
    Public Sub New()

        Me.InitializeComponent()
        ' UserPaint hands all drawing to OnPaint, and double buffering avoids flicker on the
        ' frequent Invalidate calls. UpdateStyles applies these flags to the window straight away.
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or _
                    ControlStyles.SupportsTransparentBackColor Or _
                    ControlStyles.OptimizedDoubleBuffer Or _
                    ControlStyles.UserPaint, True)

        Me.UpdateStyles()

    End Sub

    ''' <summary>
    ''' Raises the Click event through OnClick without any mouse input, so Click handlers run as if
    ''' the user had clicked.
    ''' </summary>
    Public Sub PerformClick()

        Me.OnClick(New System.EventArgs)

    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)


        ' Anti-aliasing smooths the corner arcs and the border, and bicubic interpolation affects
        ' how the image is scaled to its square size.
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighSpeed


        Using g As New Drawing2D.GraphicsPath
            ' Insets the shape by half the border width because a pen of width W is centred on the
            ' path and spills W/2 on each side. Width 100, Height 40 and border 4 give the rect
            ' (2,2,96,36), whose border reaches exactly 0..100 by 0..40.
            Dim rect As Rectangle = New Rectangle((_ButtonBorderWidth \ 2), _ButtonBorderWidth \ 2, Me.Width() - _ButtonBorderWidth, Me.Height() - _ButtonBorderWidth)

            g.StartFigure()

            ' Adds four quarter arcs clockwise from the top-left (180°, 270°, 0°, 90°), and
            ' CloseAllFigures joins them with straight edges. _ButtonRoundSize is the arc
            ' diameter, so the default 15 gives a corner radius of 7.5 pixels.
            If _isRoundButton Then

                g.AddArc(rect.X, rect.Y, _ButtonRoundSize, _ButtonRoundSize, 180, 90)
                g.AddArc(rect.Right - _ButtonRoundSize, rect.Y, _ButtonRoundSize, _ButtonRoundSize, 270, 90)
                g.AddArc(rect.Right - _ButtonRoundSize, rect.Bottom - _ButtonRoundSize, _ButtonRoundSize, _ButtonRoundSize, 0, 90)
                g.AddArc(rect.X, rect.Bottom - _ButtonRoundSize, _ButtonRoundSize, _ButtonRoundSize, 90, 90)

            Else

                g.AddRectangle(rect)

            End If
            g.CloseAllFigures()

            ' With a BackgroundImage set, the path is not filled, so what the control's background
            ' painting drew stays visible.
            If Me.BackgroundImage Is Nothing Then

                If _isGradient Then

                    ' While pressed, the start and end colours are swapped, so the gradient
                    ' appears inverted. The brush spans ClientRectangle, and FillPath limits the
                    ' result to the shape.
                    If _MouseDown Then
                        Using b As New Drawing2D.LinearGradientBrush(Me.ClientRectangle, _ButtonColorGradient, _ButtonColor, _GradientMode)
                            e.Graphics.FillPath(b, g)
                        End Using
                    Else
                        Using b As New Drawing2D.LinearGradientBrush(Me.ClientRectangle, _ButtonColor, _ButtonColorGradient, _GradientMode)
                            e.Graphics.FillPath(b, g)
                        End Using
                    End If

                Else

                    Using fb As New System.Drawing.SolidBrush(_ButtonColor)
                        e.Graphics.FillPath(fb, g)
                    End Using

                End If

            End If

            ' Vertical text origin is half the rect height minus half the measured text height. A
            ' rect height of 36 and a text height of 15.6 give 18 - CInt(7.8) = 18 - 8 = 10. tw is
            ' used by every horizontal layout below.
            Dim vcenter As Integer = CInt(rect.Height / 2) - CInt(e.Graphics.MeasureString(Me.Text, Me.Font).Height / 2)
            Dim tw As Integer = CInt(e.Graphics.MeasureString(Me.Text, Me.Font).Width)


            Using tb As New SolidBrush(Me.ForeColor)
            If _image IsNot Nothing Then


                ' The image is drawn square, ten pixels taller than the font line. A Font.Height
                ' of 15 gives 25×25, and every layout leaves a 5-pixel gap between the image and
                ' the text.
                Dim isize As Integer = Font.Height + 10


                Select Case _imagePosition

                    ' Left and Left_Of_Text take exactly the same layouts as BeforeText.
                    Case eImagePosition.BeforeText, eImagePosition.Left, eImagePosition.Left_Of_Text

                        Select Case _textAlign

                            Case eTextAlign.Left
                                e.Graphics.DrawImage(_image, (Margin.Left), CInt(rect.Height / 2) - CInt(isize / 2), isize, isize)
                                e.Graphics.DrawString(Me.Text, Me.Font, tb, Margin.Left + isize + 5, vcenter)

                            Case eTextAlign.Center

                                ' Centres the image+text block of width isize+tw on the rect
                                ' midpoint. Width 96, isize 25 and tw 40 give 48 - CInt(32.5) = 48
                                ' - 32 = 16 (banker's rounding), so the image is at 16 and the
                                ' text at 16+25+5 = 46.
                                e.Graphics.DrawImage(_image, CInt(rect.Width / 2) - CInt((isize + tw) / 2), CInt(rect.Height / 2) - CInt(isize / 2), isize, isize)
                                e.Graphics.DrawString(Me.Text, Me.Font, tb, CInt(rect.Width / 2) - CInt((isize + tw) / 2) + isize + 5, vcenter)

                            Case eTextAlign.Right
                                ' The text ends at Margin.Right from the edge, and the image sits
                                ' a further 5 pixels plus its own width to the left.
                                e.Graphics.DrawImage(_image, rect.Width - Margin.Right - tw - 5 - isize, CInt(rect.Height / 2) - CInt(isize / 2), isize, isize)
                                e.Graphics.DrawString(Me.Text, Me.Font, tb, rect.Width - Margin.Right - tw, vcenter)

                        End Select

                    ' Mirrors the previous case: the text takes the anchor position and the image
                    ' follows it after a 5-pixel gap.
                    Case eImagePosition.AfterText

                        Select Case _textAlign

                            Case eTextAlign.Left
                                e.Graphics.DrawImage(_image, Margin.Left + tw + 5, CInt(rect.Height / 2) - CInt(isize / 2), isize, isize)
                                e.Graphics.DrawString(Me.Text, Me.Font, tb, Margin.Left, vcenter)

                            Case eTextAlign.Center
                                ' Width 96, isize 25 and tw 40 give image x = 48 - CInt(-10) = 58
                                ' and text x = 48 - CInt(35) = 13. The text ends at 53, leaving
                                ' the 5-pixel gap before the image.
                                e.Graphics.DrawImage(_image, CInt(rect.Width / 2) - CInt((isize - tw - 5) / 2), CInt(rect.Height / 2) - CInt(isize / 2), isize, isize)
                                e.Graphics.DrawString(Me.Text, Me.Font, tb, CInt(rect.Width / 2) - CInt((isize + tw + 5) / 2), vcenter)

                            Case eTextAlign.Right
                                e.Graphics.DrawImage(_image, rect.Width - Margin.Right - isize, CInt(rect.Height / 2) - CInt(isize / 2), isize, isize)
                                e.Graphics.DrawString(Me.Text, Me.Font, tb, rect.Width - Margin.Right - tw - isize - 5, vcenter)

                        End Select

                End Select

            Else

                ' With no image, the text alone is placed by the margins, or centred by
                ' subtracting half its measured width from the rect midpoint.
                Select Case _textAlign
                    Case eTextAlign.Left
                        e.Graphics.DrawString(Me.Text, Me.Font, tb, (Margin.Left), vcenter)
                    Case eTextAlign.Center
                        e.Graphics.DrawString(Me.Text, Me.Font, tb, CInt(rect.Width / 2) - CInt(e.Graphics.MeasureString(Me.Text, Me.Font).Width / 2), vcenter)
                    Case eTextAlign.Right
                        e.Graphics.DrawString(Me.Text, Me.Font, tb, rect.Width - e.Graphics.MeasureString(Me.Text, Me.Font).Width - Margin.Right, vcenter)
                End Select

            End If
            End Using


            ' The base OnPaint raises the Paint event, so a subscriber's drawing lands above the
            ' fill and text but below the border and the disabled layer.
            MyBase.OnPaint(e)

            ' A border width of 0 or less skips the pen, and the shape was then not inset either.
            If _ButtonBorderWidth > 0 Then
                Using p As New Drawing.Pen(_ButtonBorderColor, _ButtonBorderWidth)
                    e.Graphics.DrawPath(p, g)
                End Using
            End If

            ' Black at alpha 50 of 255 over the whole shape dims every colour, image and text
            ' equally.
            If Me.Enabled = False Then
                Using db As New SolidBrush(Color.FromArgb(50, 0, 0, 0))
                    e.Graphics.FillPath(db, g)
                End Using
            End If

        End Using


    End Sub

#Region " Properties "


    ''' <summary>
    ''' Set by OnMouseDown, cleared by OnMouseUp, and read only in OnPaint to choose the gradient
    ''' direction.
    ''' </summary>
    Private _MouseDown As Boolean = False

    ''' <summary>
    ''' Captures BackColor as it is when the instance is built, so later BackColor changes do not
    ''' affect it.
    ''' </summary>
    Private _ButtonColor As System.Drawing.Color = Me.BackColor
    Public Property ButtonColor() As System.Drawing.Color
        Get
            Return Me._ButtonColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            Me._ButtonColor = Value
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Starts equal to the button colour, so a gradient looks solid until this value is changed.
    ''' </summary>
    Private _ButtonColorGradient As System.Drawing.Color = Me.BackColor
    Public Property ButtonColorGradient() As System.Drawing.Color
        Get
            Return Me._ButtonColorGradient
        End Get
        Set(ByVal Value As System.Drawing.Color)
            Me._ButtonColorGradient = Value
            Me.Invalidate()
        End Set
    End Property

    Private _isRoundButton As Boolean = False
    Public Property isRoundButton() As Boolean
        Get
            Return Me._isRoundButton
        End Get
        Set(ByVal Value As Boolean)
            Me._isRoundButton = Value
            Me.Invalidate()
        End Set
    End Property

    Private __ButtonRoundSize As Integer = 15
    ''' <summary>
    ''' Private store read by OnPaint, and the public ButtonRoundSize adds the Invalidate call
    ''' around it.
    ''' </summary>
    Private Property _ButtonRoundSize() As Integer
        Get
            Return Me.__ButtonRoundSize
        End Get
        Set(ByVal Value As Integer)
            Me.__ButtonRoundSize = Value
        End Set
    End Property

    Public Property ButtonRoundSize() As Integer
        Get
            Return Me._ButtonRoundSize
        End Get
        Set(ByVal Value As Integer)
            Me._ButtonRoundSize = Value
            Me.Invalidate()
        End Set
    End Property

    Private _isGradient As Boolean = False
    Public Property isGradient() As Boolean
        Get
            Return Me._isGradient
        End Get
        Set(ByVal Value As Boolean)
            Me._isGradient = Value
            Me.Invalidate()
        End Set
    End Property

    Private _GradientMode As System.Drawing.Drawing2D.LinearGradientMode = Drawing.Drawing2D.LinearGradientMode.Vertical
    Public Property GradientMode() As System.Drawing.Drawing2D.LinearGradientMode
        Get
            Return Me._GradientMode
        End Get
        Set(ByVal Value As System.Drawing.Drawing2D.LinearGradientMode)
            Me._GradientMode = Value
            Me.Invalidate()
        End Set
    End Property

    Private _ButtonBorderColor As System.Drawing.Color = Drawing.Color.Black
    Public Property ButtonBorderColor() As System.Drawing.Color
        Get
            Return Me._ButtonBorderColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            Me._ButtonBorderColor = Value
            Me.Invalidate()
        End Set
    End Property

    Private __ButtonBorderWidth As Integer = 1
    ''' <summary>
    ''' Drives both the pen width and the inset of the drawing rect in OnPaint.
    ''' </summary>
    Private Property _ButtonBorderWidth() As Integer
        Get
            Return Me.__ButtonBorderWidth
        End Get
        Set(ByVal Value As Integer)
            Me.__ButtonBorderWidth = Value
        End Set
    End Property

    Public Property ButtonBorderWidth() As Integer
        Get
            Return Me._ButtonBorderWidth
        End Get
        Set(ByVal Value As Integer)
            Me._ButtonBorderWidth = Value : Me.Invalidate()
        End Set
    End Property



    Public Enum eTextAlign
        Left
        Center
        Right
    End Enum

    Public Enum eImagePosition
        BeforeText
        AfterText
        ''' <summary> The image at the left of the text (as BeforeText). </summary>
        Left
        Left_Of_Text
    End Enum

    Private _textAlign As eTextAlign = eTextAlign.Left
    Public Property TextAlign() As eTextAlign
        Get
            Return Me._textAlign
        End Get
        Set(ByVal Value As eTextAlign)
            Me._textAlign = Value
            Me.Invalidate()
        End Set
    End Property

    Private _image As Image = Nothing
    Public Property Image() As Image
        Get
            Return Me._image
        End Get
        Set(ByVal Value As Image)
            Me._image = Value
            Me.Invalidate()
        End Set
    End Property

    Private _imagePosition As eImagePosition = eImagePosition.BeforeText
    Public Property ImagePosition() As eImagePosition
        Get
            Return Me._imagePosition
        End Get
        Set(ByVal Value As eImagePosition)
            Me._imagePosition = Value
            Me.Invalidate()
        End Set
    End Property


#End Region

#Region "Overrides"

    ''' <summary>
    ''' Each of these change handlers forces a repaint because the affected value feeds OnPaint: the
    ''' background image, the disabled layer, the shape size, the text measurement, the margin
    ''' anchors or the text itself.
    ''' </summary>
    Protected Overrides Sub OnBackgroundImageChanged(ByVal e As System.EventArgs)
        MyBase.OnBackgroundImageChanged(e)
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnEnabledChanged(ByVal e As System.EventArgs)
        MyBase.OnEnabledChanged(e)
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnSizeChanged(ByVal e As System.EventArgs)
        MyBase.OnSizeChanged(e)
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnFontChanged(ByVal e As System.EventArgs)
        MyBase.OnFontChanged(e)
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnMarginChanged(ByVal e As System.EventArgs)
        MyBase.OnMarginChanged(e)
        Me.Invalidate()
    End Sub


    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        MyBase.OnTextChanged(e)
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' The press state only changes the gradient direction, so a solid fill looks the same pressed
    ''' or not.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseDown(e)
        Me._MouseDown = True
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseUp(e)
        Me._MouseDown = False
        Me.Invalidate()
    End Sub

#End Region

End Class
