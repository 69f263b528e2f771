' Draws a numeric up/down control entirely by hand: a rounded body with gradient fills, the value
' centered in the left 70% and "+" and "-" buttons stacked in the right 30%. Layout rectangles,
' the clipping Region and the three fonts are rebuilt lazily inside OnPaint through InitObjs
' whenever b_recalculate is set, which happens on resize or border-width changes. A mouse press
' hit-tests the buttons with CheckSelected, steps Value once and starts a timer that repeats the
' step until release. Values outside Minimum..Maximum are ignored rather than clamped, and each
' accepted change raises ValueChanged.
Imports System.Drawing.Drawing2D
Imports System.Drawing.Text

<System.ComponentModel.DefaultEvent("ValueChanged")> _
Public Class SYNumberPicker
    Inherits Control
    '**********************************************
    Private Enum eItemPos As Byte
        ALL = 0
        RIGHT_TOP = 1
        RIGHT_BOTTOM = 2
    End Enum
    Private Enum eMouseStatus As Byte
        UP = 0
        DOWN = 1
    End Enum
    ''' <summary>
    ''' Side on which DrawNumber adds PadChar when the value text is shorter than PadChars.
    ''' </summary>
    Public Enum ePadding As Byte
        Left = 0
        Right = 1
    End Enum
    '**********************************************
    'variabili "subroutine"
    Private g As Graphics = Nothing
    Private m_mouse_status As eMouseStatus = eMouseStatus.UP
    Private m_mouse_Position As New Point
    Private m_RectAll As New Rectangle
    Private m_RectNum As New Rectangle
    Private m_RectBtnPlus As New Rectangle
    Private m_RectBtnMinus As New Rectangle
    ''' <summary>
    ''' Starts True so that the first paint builds the layout; later set by OnResize and by the
    ''' border width setters.
    ''' </summary>
    Private b_recalculate As Boolean = True
    Private m_FontNum As Font = Nothing
    Private m_FontPlus As Font = Nothing
    Private m_FontMinus As Font = Nothing
    ''' <summary>
    ''' Holds a copy of the pressed button's rectangle, which is compared by value against
    ''' m_RectBtnPlus and m_RectBtnMinus; the empty rectangle (Nothing) means no button is selected.
    ''' </summary>
    Private m_SelectedBtn As New Rectangle
    Private WithEvents m_timerPress As System.Windows.Forms.Timer = Nothing
    ''' <summary>
    ''' First auto-repeat delay in milliseconds; after the first tick the timer switches to
    ''' REPEAT_KEY_PRESSED_FAST.
    ''' </summary>
    Private Const REPEAT_KEY_PRESSED_INTERVAL As Integer = 500
    Private Const REPEAT_KEY_PRESSED_FAST As Integer = 30
    '**********************************************
    'eventi
    Public Event ValueChanged(ByVal sender As Object, ByVal Value As Integer)
    '**********************************************
    'proprieta'
    Private m_Maximum As Integer = 100
    Public Property Maximum As Integer
        Get
            Return m_Maximum
        End Get
        Set(value As Integer)
            ' A maximum below the current minimum is silently ignored. Lowering it below the
            ' current value pulls Value down through the property, so ValueChanged fires.
            If value >= m_minimum Then
                m_Maximum = value
                If m_Value > m_Maximum Then
                    Me.Value = m_Maximum
                End If
            End If
        End Set
    End Property
    Private m_minimum As Integer = 0
    Public Property Minimum As Integer
        Get
            Return m_minimum
        End Get
        Set(value As Integer)
            ' Mirror of Maximum: rejected if above the maximum, and it raises Value when the
            ' current value falls below the new minimum.
            If value <= m_Maximum Then
                m_minimum = value
                If m_Value < m_minimum Then
                    Me.Value = m_minimum
                End If
            End If
        End Set
    End Property
    Private m_Value As Integer = 0
    Public Property Value As Integer
        Get
            Return m_Value
        End Get
        Set(value As Integer)
            ' Out-of-range or unchanged values are dropped with no event. For example, with
            ' Maximum 100 and Value 100, pressing "+" tries 101, which is rejected, so nothing
            ' repaints.
            If m_Value <> value AndAlso value >= m_minimum And value <= m_Maximum Then
                m_Value = value
                ' Only the number area needs repainting, because the buttons and the frame do not
                ' depend on the value.
                Invalidate(m_RectNum)

                RaiseEvent ValueChanged(Me, m_Value)
            End If
        End Set
    End Property
    Private m_BackColorFrom As Color = Color.White
    <ComponentModel.Description("Colore di partenza del bordo")> _
    Public Property BackColorFrom As Color
        Get
            Return m_BackColorFrom
        End Get
        Set(value As Color)
            If m_BackColorFrom <> value Then
                m_BackColorFrom = value
                If Me.Visible Then
                    Invalidate()
                End If
            End If
        End Set
    End Property
    Private m_BackColorTo As Color = Color.FromArgb(255, 183, 105, 197)
    <ComponentModel.Description("Colore sfondo")> _
    Public Property BackColorTo As Color
        Get
            Return m_BackColorTo
        End Get
        Set(value As Color)
            ' The base BackColor is updated on every set, even when the stored color is unchanged.
            MyBase.BackColor = value
            If m_BackColorTo <> value Then
                m_BackColorTo = value
                If Me.Visible Then
                    Invalidate()
                End If
            End If
        End Set
    End Property
    Private m_BorderColor As Color = Color.Black
    <ComponentModel.Description("Colore bordo")> _
    Public Property BorderColor As Color
        Get
            Return m_BorderColor
        End Get
        Set(value As Color)
            If m_BorderColor <> value Then
                m_BorderColor = value
                If Me.Visible Then
                    Invalidate()
                End If
            End If
        End Set
    End Property
    Private m_BorderWidth As Integer = 2
    <ComponentModel.Description("Spessore bordo")> _
    Public Property BorderWidth As Integer
        Get
            Return m_BorderWidth
        End Get
        Set(value As Integer)
            If value <> m_BorderWidth Then
                ' Border thickness affects the cached layout, so the next paint rebuilds the
                ' rectangles, Region and fonts.
                b_recalculate = True
                m_BorderWidth = value

                If Me.Visible Then
                    Invalidate()
                End If
            End If
        End Set
    End Property
    Private m_internalBorderWidth As Integer = 7
    <ComponentModel.Description("Spessore bordo interno")> _
    Public Property InternalBorderWidth As Integer
        Get
            Return m_internalBorderWidth
        End Get
        Set(value As Integer)
            If value <> m_internalBorderWidth Then
                b_recalculate = True
                m_internalBorderWidth = value
                If Me.Visible Then
                    Invalidate()
                End If
            End If
        End Set
    End Property
    Private m_ArcPixels As Integer = 20
    <ComponentModel.Description("Raggio bordi rotondi")> _
    Public Property ArcPixels As Integer
        Get
            Return m_ArcPixels
        End Get
        Set(value As Integer)
            m_ArcPixels = value
        End Set
    End Property
    Private m_ForeColor_Value As Color = Color.Black
    <ComponentModel.Description("Colore testo valore")> _
    Public Property ForeColor_Value As Color
        Get
            Return m_ForeColor_Value
        End Get
        Set(value As Color)
            If m_ForeColor_Value <> value Then
                m_ForeColor_Value = value
                If Me.Visible Then
                    Invalidate()
                End If
            End If
        End Set
    End Property
    Private m_ForeColor_Buttons As Color = Color.Black
    <ComponentModel.Description("Colore testi pulsanti + e -")> _
    Public Property ForeColor_Buttons As Color
        Get
            Return m_ForeColor_Buttons
        End Get
        Set(value As Color)
            If m_ForeColor_Buttons <> value Then
                m_ForeColor_Buttons = value
                If Me.Visible Then
                    Invalidate()
                End If
            End If
        End Set
    End Property
    Private m_PadChars As Integer = 1
    Public Property PadChars As Integer
        Get
            Return m_PadChars
        End Get
        Set(value As Integer)
            m_PadChars = value
        End Set
    End Property
    Private m_PadDirection As ePadding = ePadding.Left
    Public Property PadDirection As ePadding
        Get
            Return m_PadDirection
        End Get
        Set(value As ePadding)
            m_PadDirection = value
        End Set
    End Property
    Private m_PadChar As Char = "0"c
    Public Property PadChar As Char
        Get
            Return m_PadChar
        End Get
        Set(value As Char)
            m_PadChar = value
        End Set
    End Property
    '**********************************************
    Public Sub New()
        MyBase.New()

        'This call is required by the designer.
        InitializeComponent()

        ' ResizeRedraw makes a resize trigger a full repaint, which is where the layout flagged by
        ' OnResize actually gets rebuilt.
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.OptimizedDoubleBuffer Or _
                    ControlStyles.SupportsTransparentBackColor Or _
                    ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw, True)
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    '**********************************************
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        g = e.Graphics
        InitObjs()

        ' The whole surface is first flooded with the border color; the Region set in InitObjs
        ' clips everything outside the rounded outline.
        g.Clear(m_BorderColor)

        Dim pen As New Pen(m_BorderColor, m_BorderWidth)
        pen.Alignment = Drawing2D.PenAlignment.Outset

        Dim GraphPath As Drawing2D.GraphicsPath = Nothing
        Dim TmpRect As Rectangle = m_RectAll
        ' The outer gradient layer sits 2 pixels inside the control edge.
        TmpRect.Inflate(-2, -2)
        GraphPath = GetItemPath(TmpRect, eItemPos.ALL)
        ' The Blend skews the horizontal gradient so that the From color dominates the left half
        ' and the To color is reached only at the right edge.
        Dim LG As Brush = New LinearGradientBrush(TmpRect, m_BackColorFrom, m_BackColorTo, LinearGradientMode.Horizontal)
        Dim BL As New Blend
        BL.Positions = {0, 0.5, 0.7, 1}
        BL.Factors = {0.1, 0.3, 0.7, 1}
        DirectCast(LG, LinearGradientBrush).Blend = BL
        g.FillPath(LG, GraphPath)

        GraphPath.Dispose()
        LG.Dispose()
        ' The inner layer is inset by a further InternalBorderWidth on each side, leaving a
        ' visible band of the outer gradient around it.
        TmpRect.Inflate(-m_internalBorderWidth, -m_internalBorderWidth)
        Dim TmpArcPixels As Integer = m_ArcPixels
        ' GetItemPath reads m_ArcPixels directly, so the radius is halved temporarily and restored
        ' right after. With the default 20, the inner path uses 10; an odd value such as 15
        ' becomes 8 through Integer rounding of 7.5.
        m_ArcPixels /= 2
        GraphPath = GetItemPath(TmpRect, eItemPos.ALL)
        m_ArcPixels = TmpArcPixels
        LG = New LinearGradientBrush(TmpRect, m_BackColorFrom, m_BackColorTo, LinearGradientMode.Horizontal)

        BL = New Blend
        BL.Positions = {0, 0.5, 0.7, 1}
        ' The lower factors keep the inner fill much closer to the From color than the outer
        ' layer.
        BL.Factors = {0.01, 0.13, 0.17, 0.6}
        DirectCast(LG, LinearGradientBrush).Blend = BL
        g.FillPath(LG, GraphPath)
        LG.Dispose()
        LG = Nothing
        TmpRect = Nothing

        GraphPath.Dispose()
        GraphPath = GetItemPath(m_RectAll, eItemPos.ALL)

        ' The text and buttons are drawn after both fills so that they appear on top; the divider
        ' lines and outline come last so they sit over the highlight overlay.
        DrawNumber()
        DrawPlus()
        DrawMinus()

        ' Vertical divider between the number area and the buttons, starting below the border
        ' thickness.
        g.DrawLine(pen, m_RectBtnPlus.X, m_BorderWidth, m_RectBtnPlus.X, Height - 1)
        pen.Alignment = Drawing2D.PenAlignment.Outset
        ' Horizontal divider along the top edge of the minus button, which separates it from the
        ' plus button.
        g.DrawLine(pen, m_RectBtnMinus.X, m_RectBtnMinus.Y, m_RectBtnMinus.X + m_RectBtnMinus.Width - 1, m_RectBtnMinus.Y)

        ' Inset alignment keeps the whole outline stroke inside the path, so the Region clip does
        ' not cut off half of it.
        pen.Alignment = Drawing2D.PenAlignment.Inset
        g.DrawPath(pen, GraphPath)

        GraphPath.Dispose()
        GraphPath = Nothing
        pen.Dispose()
        pen = Nothing

    End Sub
    '**********************************************
    Private Sub InitObjs()
        ' The quality settings are applied to every paint's Graphics, because each paint pass
        ' receives a new object.
        DoubleBuffered = True
        g.SmoothingMode = SmoothingMode.HighQuality
        g.InterpolationMode = InterpolationMode.HighQualityBicubic
        g.TextRenderingHint = TextRenderingHint.AntiAliasGridFit
        g.CompositingQuality = CompositingQuality.HighQuality
        g.PixelOffsetMode = PixelOffsetMode.HighQuality
        If b_recalculate Then
            ' The clip Region is built from the full client rectangle using the current ArcPixels,
            ' before the rectangles are recomputed.
            Region = New Region(GetItemPath(ClientRectangle, eItemPos.ALL))
            b_recalculate = False

            m_RectAll = New Rectangle(0, 0, Width, Height)

            ' Layout example: for a 100×40 control, the number area is 70×40, plus is (70,0,30,20)
            ' and minus is (70,20,30,20). With Height 41, CInt(20.5) rounds to 20, so minus
            ' becomes (70,20,30,21) and absorbs the odd pixel.
            m_RectNum = New Rectangle(0, 0, CInt(Width * 0.7), Height)

            m_RectBtnPlus = New Rectangle(m_RectNum.X + m_RectNum.Width, 0, Width - m_RectNum.X - m_RectNum.Width, CInt(Height * 0.5))
            m_RectBtnMinus = New Rectangle(m_RectNum.X + m_RectNum.Width, (Height - m_RectBtnPlus.Y - m_RectBtnPlus.Height),
                                           Width - m_RectNum.X - m_RectNum.Width, (Height - m_RectBtnPlus.Y - m_RectBtnPlus.Height))
            ' The fonts are recalculated here because their sizes depend on the rectangles just
            ' computed.
            RecalculateFonts()
        End If

    End Sub
    '**********************************************
    Private Function GetItemPath(ByRef _rect As Rectangle, _pos As eItemPos) As Drawing2D.GraphicsPath
        Dim RicPoints() As PointF
        Dim gp As Drawing2D.GraphicsPath
        Select Case _pos
            Case eItemPos.ALL
                ReDim RicPoints(7)
                RicPoints(0) = New PointF(_rect.X + m_ArcPixels, _rect.Y)
                RicPoints(1) = New PointF(_rect.X + _rect.Width - m_ArcPixels, _rect.Y)
                RicPoints(2) = New PointF(_rect.X + _rect.Width, _rect.Y + m_ArcPixels)
                RicPoints(3) = New PointF(_rect.X + _rect.Width, _rect.Y + _rect.Height - m_ArcPixels)
                RicPoints(4) = New PointF(_rect.X + _rect.Width - m_ArcPixels, _rect.Y + _rect.Height)
                RicPoints(5) = New PointF(_rect.X + m_ArcPixels, _rect.Y + _rect.Height)
                RicPoints(6) = New PointF(_rect.X, _rect.Y + _rect.Height - m_ArcPixels)
                RicPoints(7) = New PointF(_rect.X, _rect.Y + m_ArcPixels)

                gp = New Drawing2D.GraphicsPath
                gp.AddLine(RicPoints(0), RicPoints(1))
                ' Arc angles run clockwise from 270 (top) through 0/360 (right), 90 (bottom) and
                ' 180 (left), so the four corners are traced in order around the rectangle.
                gp.AddArc(_rect.X + _rect.Width - m_ArcPixels, _rect.Y, m_ArcPixels, m_ArcPixels, 270, 90)
                gp.AddLine(RicPoints(2), RicPoints(3))
                gp.AddArc(_rect.X + _rect.Width - m_ArcPixels, _rect.Y + _rect.Height - m_ArcPixels, m_ArcPixels, m_ArcPixels, 360, 90)
                gp.AddLine(RicPoints(4), RicPoints(5))
                gp.AddArc(_rect.X, _rect.Y + _rect.Height - m_ArcPixels, m_ArcPixels, m_ArcPixels, 90, 90)
                gp.AddLine(RicPoints(6), RicPoints(7))
                gp.AddArc(_rect.X, _rect.Y, m_ArcPixels, m_ArcPixels, 180, 90)
                gp.CloseFigure()
                RicPoints = Nothing
            ' Only the top-right corner is rounded, matching the control's outer corner behind the
            ' plus button.
            Case eItemPos.RIGHT_TOP
                ReDim RicPoints(4)
                RicPoints(0) = New PointF(_rect.X, _rect.Y)
                RicPoints(1) = New PointF(_rect.X + _rect.Width - m_ArcPixels, _rect.Y)
                RicPoints(2) = New PointF(_rect.X + _rect.Width, _rect.Y + m_ArcPixels)
                RicPoints(3) = New PointF(_rect.X + _rect.Width, _rect.Y + _rect.Height)
                RicPoints(4) = New PointF(_rect.X, _rect.Y + _rect.Height)


                gp = New Drawing2D.GraphicsPath
                gp.AddLine(RicPoints(0), RicPoints(1))
                gp.AddArc(RicPoints(1).X, RicPoints(1).Y, m_ArcPixels, m_ArcPixels, 270, 90)
                gp.AddLine(RicPoints(2), RicPoints(3))
                gp.AddLine(RicPoints(3), RicPoints(4))
                gp.AddLine(RicPoints(4), RicPoints(0))
                gp.CloseFigure()
                RicPoints = Nothing

            ' Only the bottom-right corner is rounded, matching the control's corner behind the
            ' minus button.
            Case eItemPos.RIGHT_BOTTOM
                ReDim RicPoints(4)
                RicPoints(0) = New PointF(_rect.X, _rect.Y)
                RicPoints(1) = New PointF(_rect.X + _rect.Width, _rect.Y)
                RicPoints(2) = New PointF(_rect.X + _rect.Width, _rect.Y + _rect.Height - m_ArcPixels)
                RicPoints(3) = New PointF(_rect.X + _rect.Width - m_ArcPixels, _rect.Y + _rect.Height)
                RicPoints(4) = New PointF(_rect.X, _rect.Y + _rect.Height)


                gp = New Drawing2D.GraphicsPath
                gp.AddLine(RicPoints(0), RicPoints(1))
                gp.AddLine(RicPoints(1), RicPoints(2))
                gp.AddArc(RicPoints(3).X, RicPoints(2).Y, m_ArcPixels, m_ArcPixels, 360, 90)
                gp.AddLine(RicPoints(3), RicPoints(4))
                gp.AddLine(RicPoints(4), RicPoints(0))
                gp.CloseFigure()

                RicPoints = Nothing

            ' Every eItemPos value is handled above; this branch returns Nothing.
            Case Else
                gp = Nothing
        End Select

        Return gp
    End Function
    '**********************************************
    Private Sub DrawSelectedPath(ByRef _rect As Rectangle, _pos As eItemPos)
        Dim gp As Drawing2D.GraphicsPath = GetItemPath(_rect, _pos)
        ' A 50% transparent black overlay darkens the pressed button while it stays readable.
        Dim s As New SolidBrush(Color.FromArgb(128, 0, 0, 0))
        g.FillPath(s, gp)
        s.Dispose()
        s = Nothing
        gp.Dispose()
        gp = Nothing
    End Sub
    '**********************************************
    Private Sub RecalculateFonts()
        ' The previous fonts are disposed before being replaced, because this runs on every layout
        ' rebuild.
        If m_FontPlus IsNot Nothing Then m_FontPlus.Dispose()
        If m_FontMinus IsNot Nothing Then m_FontMinus.Dispose()
        If m_FontNum IsNot Nothing Then m_FontNum.Dispose()
        m_FontPlus = GetMaxFontPlus()
        m_FontMinus = GetMaxFontMinus()
        m_FontNum = GetMaxFontNum()
    End Sub
    '**********************************************
    Private Function GetMaxFont(_OrFont As Font, _Rect As Rectangle, MaxChar As Integer, _Char As Char) As Font
        ' Grows the point size by 1 starting at 1, measuring MaxChar copies of _Char each time. It
        ' returns the size one step before the text first exceeds 80% of the rectangle's width or
        ' height. For example, if 12 pt fits and 13 pt does not, a 12 pt font is returned.
        Dim Siz As Single = 1
        Dim StringSize As New SizeF
        Dim FontFounded As Font = Nothing

        Do
            FontFounded = New Font(_OrFont.FontFamily, Siz, FontStyle.Regular, GraphicsUnit.Point)
            ' Each trial font is disposed whether or not it fits; only the returned font survives,
            ' and RecalculateFonts owns it.
            StringSize = g.MeasureString(New String(_Char, MaxChar), FontFounded)
            If StringSize.Width > (_Rect.Width * 0.8) Or StringSize.Height > (_Rect.Height * 0.8) Then
                Dim Result As New Font(FontFounded.FontFamily, FontFounded.Size - 1, FontStyle.Regular, GraphicsUnit.Point)
                FontFounded.Dispose()
                Return Result
            Else
                FontFounded.Dispose()
                Siz += 1
            End If
        Loop
    End Function
    '**********************************************
    Private Function GetMaxFontNum() As Font
        ' The widest digit string is sized from the length of Maximum after padding. For example,
        ' Maximum 100 with PadChars 1 measures "999", and with PadChars 5 it measures five nines.
        Return GetMaxFont(Font, m_RectNum, m_Maximum.ToString.PadLeft(m_PadChars, m_PadChar).Length, "9"c)
    End Function
    '**********************************************
    Private Function GetMaxFontPlus() As Font
        Return GetMaxFont(Font, m_RectBtnPlus, 1, "+"c)
    End Function
    '**********************************************
    Private Function GetMaxFontMinus() As Font
        ' Sized against the plus rectangle; both button rectangles have the same width.
        Return GetMaxFont(Font, m_RectBtnPlus, 1, "-"c)
    End Function
    '**********************************************
    Private Sub DrawNumber()
        Dim TextNum As String = m_Value.ToString
        ' Padding only lengthens the text. For example, 7 with PadChars 3 and PadChar "0" gives
        ' "007" on the Left and "700" on the Right, while 1234 is shown unchanged.
        If m_PadChars > TextNum.Length Then
            If m_PadDirection = ePadding.Left Then
                TextNum = TextNum.PadLeft(m_PadChars, m_PadChar)
            Else
                TextNum = TextNum.PadRight(m_PadChars, m_PadChar)
            End If
        End If
        DrawText(m_RectNum, m_FontNum, TextNum.ToString, m_ForeColor_Value)
    End Sub
    '**********************************************
    Private Sub DrawPlus()
        DrawText(m_RectBtnPlus, m_FontPlus, "+", m_ForeColor_Buttons)
        ' The highlight is painted over the "+" glyph only while this button is the selected one.
        If m_SelectedBtn <> Nothing AndAlso m_SelectedBtn = m_RectBtnPlus Then
            DrawSelectedPath(m_RectBtnPlus, eItemPos.RIGHT_TOP)
        End If
    End Sub
    '**********************************************
    Private Sub DrawMinus()
        DrawText(m_RectBtnMinus, m_FontMinus, "-", m_ForeColor_Buttons)
        If m_SelectedBtn <> Nothing AndAlso m_SelectedBtn = m_RectBtnMinus Then
            DrawSelectedPath(m_RectBtnMinus, eItemPos.RIGHT_BOTTOM)
        End If
    End Sub
    '**********************************************
    Private Sub DrawText(ByRef _Rect As Rectangle, ByRef _Font As Font, _Text As String, _Color As Color)
        Dim br As New SolidBrush(_Color)
        Dim TextSize As SizeF = g.MeasureString(_Text, _Font)
        ' Centers the measured text inside the rectangle: x = left + width/2 − textWidth/2, and
        ' likewise for y.
        g.DrawString(_Text, _Font, br, CSng(_Rect.X + _Rect.Width / 2 - TextSize.Width / 2), CSng(_Rect.Y + _Rect.Height / 2 - TextSize.Height / 2))
        br.Dispose()
        br = Nothing
    End Sub
    '**********************************************
    Private Sub CheckSelected()
        ' Both buttons share the same horizontal range, so one X test covers them. Bounds are
        ' inclusive, and plus is tested first, so the boundary row (y = 20 in the 100×40 example)
        ' counts as plus.
        If m_mouse_Position.X >= m_RectBtnPlus.X AndAlso m_mouse_Position.X <= m_RectBtnPlus.X + m_RectBtnPlus.Width Then
            If m_mouse_Position.Y >= m_RectBtnPlus.Y AndAlso m_mouse_Position.Y <= m_RectBtnPlus.Y + m_RectBtnPlus.Height Then
                m_SelectedBtn = m_RectBtnPlus
            ElseIf m_mouse_Position.Y >= m_RectBtnMinus.Y AndAlso m_mouse_Position.Y <= m_RectBtnMinus.Y + m_RectBtnMinus.Height Then
                m_SelectedBtn = m_RectBtnMinus
            Else
                m_SelectedBtn = Nothing
            End If
        Else
            m_SelectedBtn = Nothing
        End If

        ' Only the selected button's area is repainted; when nothing is hit, the whole control is
        ' repainted to clear any old highlight.
        If m_SelectedBtn <> Nothing Then
            Invalidate(New Region(m_SelectedBtn))
        Else
            Invalidate()
        End If
    End Sub
    '**********************************************
    Private Sub StartTimerPress()
        ' Any running timer is torn down first, so at most one repeat timer exists.
        If m_timerPress IsNot Nothing Then
            StopTimerPress()
        End If
        m_timerPress = New System.Windows.Forms.Timer
        m_timerPress.Interval = REPEAT_KEY_PRESSED_INTERVAL
        AddHandler m_timerPress.Tick, AddressOf _timerPressed_Tick
        m_timerPress.Enabled = True
    End Sub
    '**********************************************
    Private Sub _timerPressed_Tick(sender As Object, e As EventArgs)
        ' Ticks while the button is released do nothing; in practice OnMouseUp already stops the
        ' timer.
        If m_mouse_status = eMouseStatus.DOWN Then
            ' Select Case compares the rectangles by value; the empty rectangle means no button,
            ' so the tick is skipped without speeding up.
            Select Case m_SelectedBtn
                Case Nothing
                    Return
                Case m_RectBtnPlus
                    Value += 1
                Case m_RectBtnMinus
                    Value -= 1
            End Select
            ' After the first repeat at 500 ms, later repeats fire every 30 ms for as long as the
            ' button stays held.
            m_timerPress.Interval = REPEAT_KEY_PRESSED_FAST
        End If

    End Sub
    '**********************************************
    Private Sub StopTimerPress()
        If m_timerPress IsNot Nothing Then
            m_timerPress.Stop()
            RemoveHandler m_timerPress.Tick, AddressOf _timerPressed_Tick
            m_timerPress.Dispose()
            ' Setting the field to Nothing is what isTimerPressedActive and StartTimerPress use to
            ' tell that no timer is running.
            m_timerPress = Nothing
        End If
    End Sub
    '**********************************************
    Private Function isTimerPressedActive() As Boolean
        If m_timerPress IsNot Nothing Then
            Return True
        Else
            Return False
        End If
    End Function
    '**********************************************
    Protected Overrides Sub OnResize(e As EventArgs)
        ' The flag is set before the base call, so the repaint caused by ResizeRedraw rebuilds the
        ' layout at the new size.
        b_recalculate = True
        MyBase.OnResize(e)
    End Sub
    '**********************************************
    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        ' The position must be stored before CheckSelected, which hit-tests m_mouse_Position.
        m_mouse_Position = New Point(e.X, e.Y)
        m_mouse_status = eMouseStatus.DOWN
        CheckSelected()
        Select Case m_SelectedBtn
            Case Nothing
                ' A press on the number area changes nothing and starts no repeat timer.
                Return
            Case m_RectBtnPlus
                Value += 1
            Case m_RectBtnMinus
                Value -= 1
        End Select
        ' The first step has already been applied; the timer only adds repeats after the initial
        ' delay.
        StartTimerPress()
    End Sub
    '**********************************************
    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        m_mouse_Position = New Point(e.X, e.Y)
        m_mouse_status = eMouseStatus.UP
        ' Stopping the timer before clearing the selection ensures no further tick can step the
        ' value after release.
        StopTimerPress()
        m_SelectedBtn = Nothing

        ' A full repaint removes the highlight overlay from whichever button was pressed.
        Invalidate()
    End Sub
    '**********************************************

End Class
