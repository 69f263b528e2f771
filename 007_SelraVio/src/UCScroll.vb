' Hosts a list whose rows it draws itself: a background, a separator at the bottom, text shortened
' to fit, and a round selection marker at the right edge, all inside a panel with rounded corners.
' The up and down buttons do not change the list directly. They start a timer, and each tick
' injects a mouse-wheel input through SendInput while the list has focus. The wheel amount starts
' at SCROLL_WEIGHT and moves toward zero by one on each tick. Selection changes are passed on as
' SelectedIndexChanged, unless the bManualSelection flag suppresses them.
Imports System.Runtime.InteropServices
Imports System.Diagnostics
Imports System.Drawing.Drawing2D


Public Class UCScroll

    Public Sub New()

        ' La llamada a InitializeComponent() es necesaria para el diseñador de Windows Forms.
        InitializeComponent()
        ' Double buffering with painting done entirely in WM_PAINT keeps the drawn rows and the
        ' rounded panel from flickering, and ResizeRedraw repaints the whole control whenever its
        ' size changes.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or _
               ControlStyles.OptimizedDoubleBuffer Or _
               ControlStyles.ResizeRedraw _
               Or ControlStyles.SupportsTransparentBackColor _
               Or ControlStyles.UserPaint, True)
    End Sub
    ''' <summary>
    ''' Holds the Graphics of the most recent DrawItem call, so it can only be used inside that
    ''' handler.
    ''' </summary>
    Private g As Graphics = Nothing
    ' Forms private variables 
    Private WithEvents TimerScroll As Timer = Nothing ' timer for scrooling
    ''' <summary>
    ''' True after ScrollDown and false after ScrollUp; each tick uses it to choose whether
    ''' i_scroll_val is raised or lowered toward zero.
    ''' </summary>
    Private b_down As Boolean = True ' auxiliary variable for scrooling direction
    ''' <summary>
    ''' Wheel notches to send on the next tick: positive scrolls up and negative scrolls down. The
    ''' tick that finds it at zero stops the timer.
    ''' </summary>
    Private i_scroll_val As Integer = 0 ' variable used for scroll value adjusting
    Private bClickDown As Boolean = False ' true if down arrow clicked
    Private bClickUp As Boolean = False ' true if up arrow clicked
    ''' <summary>
    ''' While true, lst_SelectedIndexChanged does not raise the public SelectedIndexChanged event.
    ''' </summary>
    Private bManualSelection As Boolean = False ' flag that controls selected index changed events

#Region "==== Propiedades Publicas ===="
    ''' <summary>
    ''' Read on every button press, so a change takes effect on the next click. A value of 3 sends
    ''' 3, 2, 1 and then 0 notches, six in total.
    ''' </summary>
    Public Property SCROLL_WEIGHT() As Integer
        Get
            Return m_SCROLL_WEIGHT
        End Get
        Set(ByVal value As Integer)
            m_SCROLL_WEIGHT = value
        End Set
    End Property
    Private m_SCROLL_WEIGHT As Integer = 1

    ''' <summary>
    ''' Copied into the timer only in Form_Load, so setting it after the control has loaded does not
    ''' change the scroll speed.
    ''' </summary>
    Public Property SCROLL_INTERVAL() As Integer
        Get
            Return m_SCROLL_INTERVAL
        End Get
        Set(ByVal value As Integer)
            m_SCROLL_INTERVAL = value
        End Set
    End Property
    Private m_SCROLL_INTERVAL As Integer = 15

    ''' <summary>
    ''' Passes straight through to the inner list. Lst_DrawItem reads it back to find each row's
    ''' display text.
    ''' </summary>
    Public Property DataSource() As Object
        Get
            Return lst.DataSource
        End Get
        Set(ByVal value As Object)
            lst.DataSource = value
        End Set
    End Property

    ''' <summary>
    ''' Because lst is wired with Handles, assigning a new ListBox here moves the drawing, measuring
    ''' and selection handlers over to the new list.
    ''' </summary>
    Public Property List() As ListBox
        Get
            Return lst
        End Get
        Set(ByVal value As ListBox)
            lst = value
        End Set
    End Property

    ''' <summary>
    ''' Used by Lst_DrawItem, not by the inner ListBox. When it is empty, each row shows the item's
    ''' ToString().
    ''' </summary>
    Public Property DisplayMember() As String
        Get
            Return m_DisplayMember
        End Get
        Set(ByVal value As String)
            m_DisplayMember = value
        End Set
    End Property
    Private m_DisplayMember As String = String.Empty

    Public Property ValueMember() As String
        Get
            Return m_ValueMember
        End Get
        Set(ByVal value As String)
            m_ValueMember = value
        End Set
    End Property
    Private m_ValueMember As String = String.Empty

    ''' <summary>
    ''' Outer size of the marker circle in pixels. Together with CIRCLE_RIGHT_MARGIN, it also sets
    ''' how much width the text gives up on the right.
    ''' </summary>
    Public Property CIRCLE_DIAMETER() As Single
        Get
            Return m_CIRCLE_DIAMETER
        End Get
        Set(ByVal value As Single)
            m_CIRCLE_DIAMETER = value
        End Set
    End Property
    Private m_CIRCLE_DIAMETER As Single = 28.0F

    Public Property CIRCLE_RIGHT_MARGIN() As Integer
        Get
            Return m_CIRCLE_RIGHT_MARGIN
        End Get
        Set(ByVal value As Integer)
            m_CIRCLE_RIGHT_MARGIN = value
        End Set
    End Property
    Private m_CIRCLE_RIGHT_MARGIN As Integer = 15

    Public Property BACK_COLOR() As Color
        Get
            Return m_BACK_COLOR
        End Get
        Set(ByVal value As Color)
            m_BACK_COLOR = value
        End Set
    End Property
    Private m_BACK_COLOR As Color = Color.White

    Public Property BACK_COLOR_SELECTED() As Color
        Get
            Return m_BACK_COLOR_SELECTED
        End Get
        Set(ByVal value As Color)
            m_BACK_COLOR_SELECTED = value
        End Set
    End Property
    Private m_BACK_COLOR_SELECTED As Color = Color.FromArgb(255, 232, 232, 232)

    ''' <summary>
    ''' Applied only through Lst_MeasureItem, which the list raises when its draw mode is
    ''' variable-height owner draw.
    ''' </summary>
    Public Property ITM_HEIGHT() As Integer
        Get
            Return m_ITM_HEIGHT
        End Get
        Set(ByVal value As Integer)
            m_ITM_HEIGHT = value
        End Set
    End Property
    Private m_ITM_HEIGHT As Integer = 80

    Public Property CIRCLE_BORDER_WIDTH() As Integer
        Get
            Return m_CIRCLE_BORDER_WIDTH
        End Get
        Set(ByVal value As Integer)
            m_CIRCLE_BORDER_WIDTH = value
        End Set
    End Property
    Private m_CIRCLE_BORDER_WIDTH As Integer = 1

    Public Property CIRCLE_BORDER_COLOR() As Color
        Get
            Return m_CIRCLE_BORDER_COLOR
        End Get
        Set(ByVal value As Color)
            m_CIRCLE_BORDER_COLOR = value
        End Set
    End Property
    Private m_CIRCLE_BORDER_COLOR As Color = Color.DimGray

    Public Property CIRCLE_BORDER_COLOR_2() As Color
        Get
            Return m_CIRCLE_BORDER_COLOR_2
        End Get
        Set(ByVal value As Color)
            m_CIRCLE_BORDER_COLOR_2 = value
        End Set
    End Property
    Private m_CIRCLE_BORDER_COLOR_2 As Color = Color.DarkGray

    Public Property CIRCLE_BACK_COLOR() As Color
        Get
            Return m_CIRCLE_BACK_COLOR
        End Get
        Set(ByVal value As Color)
            m_CIRCLE_BACK_COLOR = value
        End Set
    End Property
    Private m_CIRCLE_BACK_COLOR As Color = Color.Gainsboro

    Public Property CIRCLE_SELECTED_COLOR() As Color
        Get
            Return m_CIRCLE_SELECTED_COLOR
        End Get
        Set(ByVal value As Color)
            m_CIRCLE_SELECTED_COLOR = value
        End Set
    End Property
    Private m_CIRCLE_SELECTED_COLOR As Color = Color.Lime

    Public Property CIRCLE_SELECTED_COLOR_2() As Color
        Get
            Return m_CIRCLE_SELECTED_COLOR_2
        End Get
        Set(ByVal value As Color)
            m_CIRCLE_SELECTED_COLOR_2 = value
        End Set
    End Property
    Private m_CIRCLE_SELECTED_COLOR_2 As Color = Color.Green

    Public Property BORDER_COLOR() As Color
        Get
            Return m_BORDER_COLOR
        End Get
        Set(ByVal value As Color)
            m_BORDER_COLOR = value
        End Set
    End Property
    Private m_BORDER_COLOR As Color = Color.Gainsboro

    Public Property BORDER_WIDTH() As Integer
        Get
            Return m_BORDER_WIDTH
        End Get
        Set(ByVal value As Integer)
            m_BORDER_WIDTH = value
        End Set
    End Property
    Private m_BORDER_WIDTH As Integer = 1

    ''' <summary>
    ''' The text font is the inner list's font. Lst_DrawItem uses this property both to measure and
    ''' to draw each row's text.
    ''' </summary>
    Public Overrides Property Font As Font
        Get
            Return lst.Font
        End Get
        Set(ByVal value As Font)
            lst.Font = value
        End Set
    End Property

    Public Property ITEM_TEXT_X_OFFSET() As Integer
        Get
            Return m_ITEM_TEXT_X_OFFSET
        End Get
        Set(ByVal value As Integer)
            m_ITEM_TEXT_X_OFFSET = value
        End Set
    End Property
    Private m_ITEM_TEXT_X_OFFSET As Integer = 10

    Public Property ITEM_TEXT_COLOR() As Color
        Get
            Return m_ITEM_TEXT_COLOR
        End Get
        Set(ByVal value As Color)
            m_ITEM_TEXT_COLOR = value
        End Set
    End Property
    Private m_ITEM_TEXT_COLOR As Color = Color.BlueViolet

    Public Property SEPARATOR_COLOR() As Color
        Get
            Return m_SEPARATOR_COLOR
        End Get
        Set(ByVal value As Color)
            m_SEPARATOR_COLOR = value
        End Set
    End Property
    Private m_SEPARATOR_COLOR As Color = Color.DimGray

    Public Property SEPARATOR_WIDTH() As Integer
        Get
            Return m_SEPARATOR_WIDTH
        End Get
        Set(ByVal value As Integer)
            m_SEPARATOR_WIDTH = value
        End Set
    End Property
    Private m_SEPARATOR_WIDTH As Integer = 1

#End Region

#Region "=== Eventos Publicos ==="
    ''' <summary>
    ''' Raised only for a real selection (index above -1) made while events are enabled.
    ''' </summary>
    Public Event SelectedIndexChanged(ByVal sender As Object, ByVal index As Integer)
#End Region

#Region "=== Propiedades Privadas ==="
    ''' <summary>
    ''' Top half of the button panel. Integer division of an odd height rounds, so this half and
    ''' RectDown can differ by a pixel.
    ''' </summary>
    Private ReadOnly Property RectUp() As Rectangle
        Get
            Return New Rectangle(0, 0, SCROLLBAR_WIDTH, pnlbtn.Height / 2)
        End Get
    End Property

    Private ReadOnly Property RectDown() As Rectangle
        Get
            Return New Rectangle(0, pnlbtn.Height / 2 + 1, SCROLLBAR_WIDTH, pnlbtn.Height - pnlbtn.Height / 2)
        End Get
    End Property

    Private ReadOnly Property SCROLLBAR_WIDTH() As Integer
        Get
            Return pnlbtn.Width
        End Get
    End Property

    Private ReadOnly Property ARC_PIXELS() As Integer
        Get
            Return 20
        End Get
    End Property

    ''' <summary>
    ''' Drawing width of a row, 5 pixels narrower than the content panel.
    ''' </summary>
    Private ReadOnly Property ITM_WIDTH() As Integer
        Get
            Return pnlCont.Width - 5
        End Get
    End Property

    ''' <summary>
    ''' Diameter of the inner dot for a selected row: three quarters of the circle, so 28 gives 21.
    ''' </summary>
    Private ReadOnly Property CIRCLE_DIAMETER_SELECTED() As Single
        Get
            Return CIRCLE_DIAMETER / 4.0F * 3.0F
        End Get
    End Property

#End Region

#Region "=== Funciones de Inicializacion y Carga ==="
    ''' <summary>
    ''' Creates the timer that ScrollUp and ScrollDown start, so it must run before either scroll
    ''' button is used.
    ''' </summary>
    Private Sub Form_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        TimerScroll = New Timer
        TimerScroll.Interval = SCROLL_INTERVAL
        AddHandler TimerScroll.Tick, AddressOf Me.TimerScroll_Tick
    End Sub

    ''' <summary>
    ''' Worked example for ScrollUp with weight 2: the ticks send 2 notches, then 1, then 0, and the
    ''' tick that sees 0 stops the timer after sending it. The counter ends at -1, and the next
    ''' click resets it.
    ''' </summary>
    Private Sub TimerScroll_Tick(ByVal sender As Object, ByVal e As EventArgs)

        If i_scroll_val = 0 Then
            TimerScroll.Stop()
        End If

        ' Focus goes to the list before each injected wheel input so that the list, not the button
        ' just clicked, receives the scroll.
        If Not lst.Focused Then
            lst.Select()
            lst.Focus()
        End If

        DoMouseWheel(NativeMethods.MOUSEEVENTF.WHEEL, i_scroll_val)

        If b_down Then
            i_scroll_val += 1
        Else
            i_scroll_val -= 1
        End If

    End Sub

    ''' <summary>
    ''' Paints one row in layers: a plain background, the selection highlight inside it, the
    ''' separator band, the text, the grey circle and its inner ring, the green dot when selected,
    ''' and finally the outer circle border on top.
    ''' </summary>
    Private Sub Lst_DrawItem(ByVal sender As Object, ByVal e As DrawItemEventArgs) Handles lst.DrawItem
        g = e.Graphics
        g.SmoothingMode = SmoothingMode.AntiAlias
        g.TextRenderingHint = Drawing.Text.TextRenderingHint.AntiAlias
        Dim b As Brush = Nothing
        ' An index of -1 means the list is empty or has no item to draw, and nothing is painted.
        If e.Index <> -1 Then 'Check if it has any items


            ' Two pixels shorter than the row, leaving a gap between rows below the separator.
            Dim rect As New Rectangle(e.Bounds.X, e.Bounds.Y, ITM_WIDTH, e.Bounds.Height - 2)

            ' Draw the background of the ListBox control for each item.
            b = New SolidBrush(BACK_COLOR)
            g.FillRectangle(b, rect)
            b.Dispose()

            ' A selected row gets a horizontal fade from BACK_COLOR_SELECTED to white, drawn only
            ' inside GetInsideRec so the separator and the edges stay plain.
            If (e.State And DrawItemState.Selected) <> 0 Then
                b = New LinearGradientBrush(rect, m_BACK_COLOR_SELECTED, Color.White, Drawing2D.LinearGradientMode.Horizontal)
            Else
                b = New SolidBrush(BACK_COLOR)
            End If

            g.FillRectangle(b, GetInsideRec(rect))

            ' Draw Separator
            Dim gpSeparator As GraphicsPath = GetSeparatorPath(rect)
            Dim bSeparator As Brush = New LinearGradientBrush(rect, SEPARATOR_COLOR, BACK_COLOR, Drawing2D.LinearGradientMode.Horizontal)
            g.FillPath(bSeparator, gpSeparator)
            bSeparator.Dispose()
            gpSeparator.Dispose()

            ' Draw text
            Dim itm As String = lst.Items(e.Index).ToString()

            ' A DataTable source is read by row position at the same index. Any other source is
            ' read by reflection on the property named in m_DisplayMember, so that name must exist
            ' on every item.
            If lst.DataSource IsNot Nothing AndAlso Not String.IsNullOrEmpty(m_DisplayMember) Then
                If TypeOf (lst.DataSource) Is DataTable Then
                    itm = CType(lst.DataSource, DataTable).Rows(e.Index)(m_DisplayMember).ToString()
                Else
                    itm = lst.Items(e.Index).GetType.GetProperty(m_DisplayMember).GetValue(lst.Items(e.Index), Nothing)
                End If
            End If

            Dim addDots As Boolean = False      'corto el texto si no entra en el box 

            ' Space for the text is the row width minus the circle, its margin and the left
            ' offset. With a row 200 wide the default values leave 200-28-15-10 = 147 pixels. Once
            ' a row overflows, later measurements include the "...", and an overflowing text can
            ' shrink to just "...".
            While ((g.MeasureString(itm & IIf(addDots, "...", ""), Font).Width > e.Bounds.X + rect.Width - CIRCLE_DIAMETER - CIRCLE_RIGHT_MARGIN - (rect.X + ITEM_TEXT_X_OFFSET))) AndAlso itm.Length > 0
                addDots = True
                itm = itm.Remove(itm.Length - 1)
            End While

            If addDots Then
                itm += "..."
            End If

            Dim b2 As Brush = Nothing
            b2 = New SolidBrush(ITEM_TEXT_COLOR)
            ' The text is centred vertically by subtracting half of its measured height from the
            ' row's midpoint.
            g.DrawString(itm, Font, b2, New PointF(rect.X + ITEM_TEXT_X_OFFSET, rect.Y + rect.Height / 2 - g.MeasureString(itm, Font).Height / 2))

            ' Estatico
            Dim rec As New RectangleF(e.Bounds.X + rect.Width - CIRCLE_DIAMETER - CIRCLE_RIGHT_MARGIN, e.Bounds.Y + rect.Height / 2 - CIRCLE_DIAMETER / 2, CIRCLE_DIAMETER, CIRCLE_DIAMETER)
            ' draw circle back
            b2.Dispose()
            ' The circle's box sits CIRCLE_RIGHT_MARGIN from the row's right edge and is centred
            ' vertically. With an 80-pixel item, the row is 78 high, so the box starts 39-14 = 25
            ' pixels down.
            b2 = New LinearGradientBrush(rec, CIRCLE_BACK_COLOR, BACK_COLOR, LinearGradientMode.ForwardDiagonal)
            g.FillEllipse(b2, rec)

            ' Inset by the border width on every side, so the 1-pixel ring in
            ' CIRCLE_BORDER_COLOR_2 lies just inside the outer border.
            Dim recInside As New RectangleF(rec.X + CIRCLE_BORDER_WIDTH, rec.Y + CIRCLE_BORDER_WIDTH, CIRCLE_DIAMETER - CIRCLE_BORDER_WIDTH * 2, CIRCLE_DIAMETER - CIRCLE_BORDER_WIDTH * 2)
            Dim pen As Pen = New Pen(CIRCLE_BORDER_COLOR_2, 1)
            g.DrawEllipse(pen, recInside)

            'Selectedo
            If (e.State And DrawItemState.Selected) <> 0 Then

                ' dibuja en Selectedo
                recInside = New RectangleF(rec.X + (CIRCLE_DIAMETER - CIRCLE_DIAMETER_SELECTED) / 2, rec.Y + (CIRCLE_DIAMETER - CIRCLE_DIAMETER_SELECTED) / 2, CIRCLE_DIAMETER_SELECTED, CIRCLE_DIAMETER_SELECTED)
                ' The selected dot is centred in the circle. With the defaults it is inset by
                ' (28-21)/2 = 3.5 pixels.
                Dim br As LinearGradientBrush = New LinearGradientBrush(recInside, CIRCLE_SELECTED_COLOR, CIRCLE_SELECTED_COLOR_2, LinearGradientMode.ForwardDiagonal)
                g.FillEllipse(br, recInside)
                recInside = New RectangleF
                br.Dispose()
                br = Nothing
            End If


            'Static circle
            Dim p As Pen = New Pen(CIRCLE_BORDER_COLOR, CIRCLE_BORDER_WIDTH)
            ' Drawn last, so the outer border lies over the background gradient and the selected
            ' dot.
            g.DrawEllipse(p, rec)

            rect = New Rectangle
            b.Dispose()
            b = Nothing
            b2.Dispose()
            b2 = Nothing
            p.Dispose()
            p = Nothing
            rec = New RectangleF
            pen.Dispose()
            pen = Nothing

        End If
    End Sub

    ''' <summary>
    ''' Every row gets the same fixed height, whatever its content.
    ''' </summary>
    Private Sub Lst_MeasureItem(ByVal sender As Object, ByVal e As MeasureItemEventArgs) Handles lst.MeasureItem
        e.ItemHeight = ITM_HEIGHT
    End Sub

    ''' <summary>
    ''' Fills the content panel as a rounded rectangle with corner arcs from ARC_PIXELS, then
    ''' outlines it in BORDER_COLOR.
    ''' </summary>
    Private Sub pnlCont_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlCont.Paint
        Dim rect As Rectangle = pnlCont.ClientRectangle
        Dim path As GraphicsPath = GetExternalPath(rect, ARC_PIXELS)

        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        Dim b As New SolidBrush(BACK_COLOR)
        e.Graphics.FillPath(b, path)

        Dim pen As New Pen(BORDER_COLOR, BORDER_WIDTH)
        e.Graphics.DrawPath(pen, path)
        pen.Dispose()
        pen = Nothing
        b.Dispose()
        b = Nothing
        path.Dispose()
        path = Nothing

    End Sub

    Private Sub btnUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnUp.Click
        ScrollUp()
    End Sub

    Private Sub btnDown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDown.Click
        ScrollDown()
    End Sub

    Private Sub lst_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lst.SelectedIndexChanged
        ' Both checks are needed: the flag suppresses changes made in code, and -1 filters out a
        ' cleared selection.
        If Not bManualSelection AndAlso lst.SelectedIndex > -1 Then
            RaiseEvent SelectedIndexChanged(Me, lst.SelectedIndex)
        End If
    End Sub
#End Region

#Region "=== Funciones y Propiedades Publicas==="

    ''' <summary>
    ''' Passing True lets selection changes raise the public event, and passing False suppresses
    ''' them until the next call.
    ''' </summary>
    Public Sub EnableDisableSelectEvent(ByVal _val As Boolean)

        bManualSelection = Not _val
    End Sub

    ''' <summary>
    ''' An index at or past the item count is ignored. The flag is restored afterwards, so
    ''' events resume for later user clicks unless they were disabled before.
    ''' </summary>
    Public Sub SelectIndexWitoutEvent(ByVal _index As Integer)
        ' Keeps the caller's own setting, so this method does not turn events back on if they were
        ' disabled before.
        Dim bPrevious As Boolean = bManualSelection
        bManualSelection = True
        If _index < lst.Items.Count Then
            lst.SelectedIndex = _index
        End If
        bManualSelection = bPrevious
    End Sub
#End Region

#Region "=== Funciones Privadas ==="
    ''' <summary>
    ''' A positive wheel amount scrolls content up. The timer then counts it down toward zero.
    ''' </summary>
    Private Sub ScrollUp()
        i_scroll_val = SCROLL_WEIGHT
        b_down = False
        TimerScroll.Start()
    End Sub

    ''' <summary>
    ''' A negative wheel amount scrolls content down. The timer then counts it up toward zero.
    ''' </summary>
    Private Sub ScrollDown()
        i_scroll_val = -SCROLL_WEIGHT
        b_down = True
        TimerScroll.Start()
    End Sub

    ''' <summary>
    ''' Builds a single mouse INPUT that holds only wheel data, with no movement and a
    ''' system-supplied timestamp, and queues it with SendInput.
    ''' </summary>
    Private Sub DoMouseWheel(ByVal flags As NativeMethods.MOUSEEVENTF, ByVal ScrollWeight As Integer)

        ' auxiliary INPUT user defined type
        Dim _input As New NativeMethods.INPUT, _
            _mouse_input As New NativeMethods.MOUSEINPUT, _
            _input_size As Integer

        ' send Mouse Events to queue 
        _input.dwType = NativeMethods.InputType.Mouse

        ' set the INPUT structure's mouse input part  
        _input.mi = _mouse_input
        _input.mi.dwExtraInfo = IntPtr.Zero
        _input.mi.dx = 0
        _input.mi.dy = 0
        _input.mi.time = 0
        ' One wheel notch is 120 units, so a count of -2 becomes -240, two notches downward.
        _input.mi.mouseData = ScrollWeight * 120

        _input.mi.dwFlags = flags

        'call SendInput API function to send data to mouse driver 
        _input_size = Marshal.SizeOf(GetType(NativeMethods.INPUT))

        ' SendInput returns how many inputs it queued, so 0 means this one was not delivered. The
        ' error code is only written to debug output.
        If NativeMethods.SendInput(1, _input, _input_size) = 0 Then
            'error handlig for future versions
            'here you can test for errors and gather error information 
            Debug.WriteLine(Marshal.GetLastWin32Error())
        End If

    End Sub

    ''' <summary>
    ''' Traces the rounded outline clockwise from the top edge. Each corner arc sits in an
    ''' ARC-by-ARC square, which gives a radius of ARC/2: 10 pixels for the 20 used here.
    ''' GraphicsPath joins each straight edge to the next arc with a short connecting line.
    ''' </summary>
    Private Function GetExternalPath(ByRef rect As Rectangle, ByVal ARC As Integer) As GraphicsPath
        Dim points(7) As PointF
        points(0) = New PointF(rect.X + ARC, rect.Y)
        points(1) = New PointF(rect.X + rect.Width - ARC, rect.Y)
        points(2) = New PointF(rect.X + rect.Width, rect.Y + ARC)
        points(3) = New PointF(rect.X + rect.Width, rect.Y + rect.Height - ARC)
        points(4) = New PointF(rect.X + rect.Width - ARC, rect.Y + rect.Height)
        points(5) = New PointF(rect.X + ARC, rect.Y + rect.Height)
        points(6) = New PointF(rect.X, rect.Y + rect.Height - ARC)
        points(7) = New PointF(rect.X, rect.Y + ARC)

        Dim path As GraphicsPath = New GraphicsPath

        path.AddLine(points(0), points(1))
        ' Angles are measured clockwise from the positive x-axis, so 270, 0, 90 and 180 begin the
        ' top-right, bottom-right, bottom-left and top-left quarters.
        path.AddArc(rect.X + rect.Width - ARC, rect.Y, ARC, ARC, 270.0F, 90.0F)

        path.AddLine(points(2), points(3))
        path.AddArc(rect.X + rect.Width - ARC, rect.Y + rect.Height - ARC, ARC, ARC, 360.0F, 90.0F)

        path.AddLine(points(4), points(5))
        path.AddArc(rect.X, rect.Y + rect.Height - ARC, ARC, ARC, 90.0F, 90.0F)

        path.AddLine(points(6), points(7))
        path.AddArc(rect.X, rect.Y, ARC, ARC, 180.0F, 90.0F)

        path.CloseFigure()

        Erase points
        Return path
    End Function

    ''' <summary>
    ''' A band SEPARATOR_WIDTH tall along the row's bottom edge, inset 2 pixels on the left and 4 on
    ''' the right. DrawItem fills it with a gradient that fades into the background.
    ''' </summary>
    Private Function GetSeparatorPath(ByRef rect As Rectangle) As GraphicsPath
        Dim points(3) As PointF

        points(0) = New PointF(rect.X + 2, rect.Y + rect.Height - SEPARATOR_WIDTH)
        points(1) = New PointF(rect.X + rect.Width - 4, rect.Y + rect.Height - SEPARATOR_WIDTH)
        points(2) = New PointF(rect.X + rect.Width - 4, rect.Y + rect.Height)
        points(3) = New PointF(rect.X + 2, rect.Y + rect.Height)

        Dim path As GraphicsPath = New GraphicsPath
        path.AddLine(points(0), points(1))
        path.AddLine(points(1), points(2))
        path.AddLine(points(2), points(3))
        path.CloseFigure()

        Erase points
        Return path
    End Function

    ''' <summary>
    ''' The area for the selection highlight, inset so it stops above the separator. A 200×78 row
    ''' with a 1-pixel separator gives a 196×74 box starting 2 right and 1 down.
    ''' </summary>
    Private Function GetInsideRec(ByVal _rec As Rectangle) As Rectangle
        Return New Rectangle(_rec.X + 2, _rec.Y + 1, _rec.Width - 4, _rec.Height - SEPARATOR_WIDTH - 3)
    End Function

#End Region

End Class
