' Draws a circular progress indicator as a custom WinForms control: a filled disc with a ring
' track, a progress arc whose sweep follows Value over Maximum, and up to three centered text
' lines (Text, a top title above it and a subtitle below it). Every appearance and value setter
' funnels into UpdateProgress, which invalidates the control on the UI thread so that OnPaint
' redraws the background, then the arc, then the texts. In indeterminate mode a low-priority
' background thread rotates a fixed-size arc by changing shared angle fields and calling
' UpdateProgress on each tick. That thread is started by the IndeterminateState setter or
' OnCreateControl, and is aborted when the state is cleared or the handle is destroyed.
Imports System.ComponentModel

Public Class CircularProgressbar
    Inherits Control

#Region "PROPERTIES"

    'subTitle
    <Category("SubTitle")>
    Public Property TextSubtitle As String
        Get
            Return _subtitle
        End Get
        Set(value As String)
            ' Trim is called on the incoming value, so stored text never has leading or trailing
            ' spaces, and a result that is empty hides the subtitle in DrawTexts.
            _subtitle = value.Trim
            UpdateProgress()
        End Set
    End Property
    <Category("SubTitle")>
    Public Property FontSubtitle As Font
        Get
            Return _fontSubtitle
        End Get
        Set(value As Font)
            _fontSubtitle = value
            UpdateProgress()
        End Set
    End Property
    <Category("SubTitle")>
    Public Property ForecolorSubtitle As Color
        Get
            Return _forecolorSubtitle
        End Get
        Set(value As Color)
            _forecolorSubtitle = value
            UpdateProgress()
        End Set
    End Property
    Dim _subtitle As String = String.Empty
    ''' <summary>
    ''' Field initializers run after the base Control constructor, so these fields and the top title
    ''' fields below capture the control's Font and ForeColor at creation; later changes to Font or
    ''' ForeColor are not copied into them.
    ''' </summary>
    Dim _fontSubtitle As Font = Font
    Dim _forecolorSubtitle As Color = ForeColor
    'subTitle

    'toptitle
    <Category("Toptitle")>
    Public Property TextToptitle As String
        Get
            Return _textToptitle
        End Get
        Set(value As String)
            _textToptitle = value.Trim
            UpdateProgress()
        End Set
    End Property
    <Category("Toptitle")>
    Public Property FontToptitle As Font
        Get
            Return _fontToptitle
        End Get
        Set(value As Font)
            _fontToptitle = value
            UpdateProgress()
        End Set
    End Property
    <Category("Toptitle")>
    Public Property ForecolorToptitle As Color
        Get
            Return _forecolorToptitle
        End Get
        Set(value As Color)
            _forecolorToptitle = value
            UpdateProgress()
        End Set
    End Property
    Dim _textToptitle As String = String.Empty
    Dim _fontToptitle As Font = Font
    Dim _forecolorToptitle As Color = ForeColor
    'toptitle

    'Value and Percent
    <Category("Parameters")>
    Public Property Value As Integer
        Get
            Return _value
        End Get
        Set(value As Integer)
            ' The old value is compared before assignment, so the repaint request and ValueChanged
            ' happen only on a real change; the value is not clamped, so a Value above Maximum
            ' gives a Percent over 100.
            Dim changes As Boolean = (Not _value = value) : _value = value
            If changes Then
                UpdateProgress()
                RaiseEvent ValueChanged(Me)
            End If
        End Set
    End Property
    <Category("Parameters")>
    Public Property Maximum As Integer
        Get
            Return _maximum
        End Get
        Set(value As Integer)
            ' Same change check as Value; a Maximum of zero is handled only by Percent falling
            ' back to 0.
            Dim changes As Boolean = (Not _maximum = value) : _maximum = value
            If changes Then
                UpdateProgress()
                RaiseEvent MaximumChanged(Me)
            End If
        End Set
    End Property
    Dim _value As Integer = 0
    Dim _maximum As Integer = 100
    <Category("Parameters"), Browsable(False)>
    Public ReadOnly Property Percent As Decimal
        Get
            Try
                ' Integer divided by Integer gives a Double in VB, so 1 of 3 gives 0.333..., which
                ' times 100 and rounded to three decimals is 33.333; with Maximum 0 the division
                ' gives infinity or NaN, CDec throws, and the Catch returns 0.
                Percent = Decimal.Round(CDec(_value / _maximum) * 100, 3)
            Catch ex As Exception
                Percent = 0
            End Try
        End Get
    End Property
    'Value and Percentage

    'Indeterminate
    Public Property IndeterminateState As Boolean
        Get
            Return _indeterminateState
        End Get
        Set(value As Boolean)
            ' Turning the state on starts the animation thread and turning it off aborts it;
            ' StateChanged fires only on a real change.
            Dim changes As Boolean = (Not _indeterminateState = value) : _indeterminateState = value
            If changes Then
                If _indeterminateState Then StartIndeterminate() Else StopIndeterminate()
                RaiseEvent StateChanged(Me)
            End If
        End Set
    End Property
    Public Property AnimationSpeed As Integer
        Get
            Return _animationSpeed
        End Get
        Set(value As Integer)
            ' Milliseconds the animation thread sleeps between frames; it is read on every loop
            ' iteration, so a new value applies from the next frame without needing a repaint.
            _animationSpeed = value
        End Set
    End Property
    Dim _indeterminateState As Boolean = False
    Dim _animationSpeed As Integer = 25
    'Indeterminate

    'appearance
    <Category("Appearance")>
    Public Property ColorBackground As Color
        Get
            Return _colorBackground
        End Get
        Set(value As Color)
            _colorBackground = value
            UpdateProgress()
        End Set
    End Property
    <Category("Appearance")>
    Public Property ColorProgress As Color
        Get
            Return _colorProgress
        End Get
        Set(value As Color)
            _colorProgress = value
            UpdateProgress()
        End Set
    End Property
    <Category("Appearance")>
    Public Property StrokeProgress As Integer
        Get
            Return _strokeProgress
        End Get
        Set(value As Integer)
            _strokeProgress = value
            UpdateProgress()
        End Set
    End Property
    <Category("Appearance")>
    Public Property ColorProgressBackground As Color
        Get
            Return _colorProgressBackground
        End Get
        Set(value As Color)
            _colorProgressBackground = value
            UpdateProgress()
        End Set
    End Property
    <Category("Appearance")>
    Public Property StrokeProgressBackground As Integer
        Get
            Return _strokeProgressBackground
        End Get
        Set(value As Integer)
            _strokeProgressBackground = value
            UpdateProgress()
        End Set
    End Property
    Dim _colorBackground As Color = Color.WhiteSmoke
    Dim _colorProgress As Color = Color.DeepSkyBlue
    Dim _strokeProgress As Integer = 2
    Dim _colorProgressBackground As Color = Color.FromArgb(80, Color.Black)
    Dim _strokeProgressBackground As Integer = 2
    'appearance

    <Category("Appearance"), Browsable(False)>
    Public ReadOnly Property ProgressRectangle As Rectangle
        Get
            ' Leaves a 2-pixel margin on each side; for a 100x100 control the drawing area is
            ' (2,2,96,96).
            Return New Rectangle(2, 2, Me.Width - 4, Me.Height - 4)
        End Get
    End Property

    <Browsable(False)>
    Public Overrides Property BackColor As Color
        Get
            Return MyBase.BackColor
        End Get
        Set(value As Color)
            ' The incoming value is ignored and Transparent is always stored, so the area outside
            ' the disc shows the parent; this relies on SupportsTransparentBackColor being set in
            ' the constructor.
            MyBase.BackColor = Color.Transparent
        End Set
    End Property
    <Browsable(False)>
    Public Overrides Property BackgroundImage As Image
        Get
            Return MyBase.BackgroundImage
        End Get
        Set(value As Image)
            MyBase.BackgroundImage = value
        End Set
    End Property
    <Browsable(False)>
    Public Overrides Property BackgroundImageLayout As ImageLayout
        Get
            Return MyBase.BackgroundImageLayout
        End Get
        Set(value As ImageLayout)
            MyBase.BackgroundImageLayout = value
        End Set
    End Property

#End Region

#Region "FUNCTIONS"

    Private Sub DrawBackground(ByRef g As Graphics, ByRef rect As Rectangle)

        'backcolor
        If (BackColor = Color.Transparent) Then
        Else
            ' Fills the corners outside the disc only when the base BackColor is not Transparent.
            Using b As New SolidBrush(BackColor)
                g.FillRectangle(b, rect)
            End Using
        End If

        'backcolor
        Using b As New SolidBrush(_colorBackground)
            ' The disc covers the whole rectangle; the ring and the arc are drawn inside it
            ' afterwards.
            g.FillEllipse(b, rect)
        End Using

        'progress background
        Using penShadow As New Pen(_colorProgressBackground, _strokeProgressBackground)
            ' Inset by half the pen width because a pen is centered on its path; with stroke 2 on
            ' (2,2,96,96) the ring follows (3,3,94,94) and stays inside the disc, using float
            ' coordinates without rounding.
            g.DrawEllipse(penShadow, rect.X + penShadow.Width / 2, rect.Y + penShadow.Width / 2, rect.Width - penShadow.Width, rect.Height - penShadow.Width)
        End Using

    End Sub
    Private Sub DrawProgress(ByRef g As Graphics, ByRef rect As Rectangle)
        ' 3.6 degrees per percent, so 25 percent sweeps 90 degrees and 100 percent sweeps a full
        ' circle.
        Dim sweepAngle As Single = CType(3.6 * (Percent), Single)
        Using PenProgress As New Pen(_colorProgress, _strokeProgress)
            ' Uses the same half-pen inset as the track ring, rounded to whole pixels by CInt, so
            ' that the arc lies on the ring.
            Dim innerRectangle As New Rectangle(CInt(rect.X + PenProgress.Width / 2), CInt(rect.Y + PenProgress.Width / 2), CInt(rect.Width - PenProgress.Width), CInt(rect.Height - PenProgress.Width))
            ' In GDI+ a start angle of -90 is twelve o'clock, because angles are measured
            ' clockwise from the positive x axis, and a positive sweep runs clockwise.
            g.DrawArc(PenProgress, innerRectangle, -90, sweepAngle)
        End Using
    End Sub
    Private Sub DrawProgress_Indeterminate(ByRef g As Graphics, ByRef rect As Rectangle)
        Using PenProgress As New Pen(_colorProgress, _strokeProgress)
            Dim innerRectangle As New Rectangle(CInt(rect.X + PenProgress.Width / 2), CInt(rect.Y + PenProgress.Width / 2), CInt(rect.Width - PenProgress.Width), CInt(rect.Height - PenProgress.Width))
            ' The start angle and the sweep come from the fields the animation thread updates; the
            ' sweep in degrees equals the control width in pixels at the moment the thread
            ' started.
            g.DrawArc(PenProgress, innerRectangle, _indeterminateAngle, _indeterminateSize)
        End Using
    End Sub
    Private Sub DrawTexts(ByRef g As Graphics)

        Dim locX As Integer = 0
        Dim locY As Integer = 0

        'main text
        locX = CInt(((Me.Width / 2) - (g.MeasureString(Me.Text, Me.Font).Width / 2)))
        ' Text is centered both ways; in a 100-pixel-tall control with text 20 pixels high, it
        ' spans y 40 to 60.
        locY = CInt(((Me.Height / 2) - (g.MeasureString(Me.Text, Me.Font).Height / 2)))
        Using b As New SolidBrush(Me.ForeColor)
            g.DrawString(Me.Text, Me.Font, b, locX, locY)
        End Using

        'subtitle
        If (TextSubtitle.Length > 0) Then
            locX = CInt(((Me.Width / 2) - (g.MeasureString(TextSubtitle, _fontSubtitle).Width / 2)))
            ' The two half-heights of the main text cancel out, leaving Height/2 plus the subtitle
            ' height; with Height 100, main text 20 and subtitle 14 pixels high, the main text
            ' ends at 60 and the subtitle starts at 64.
            locY = CInt(((Me.Height / 2) - (g.MeasureString(Me.Text, Me.Font).Height / 2) + (g.MeasureString(Me.Text, Me.Font).Height / 2) + g.MeasureString(TextSubtitle, _fontSubtitle).Height))
            Using b As New SolidBrush(_forecolorSubtitle)
                g.DrawString(TextSubtitle, _fontSubtitle, b, locX, locY)
            End Using
        End If

        If (_textToptitle.Length > 0) Then
            locX = CInt(((Me.Width / 2) - (g.MeasureString(_textToptitle, _fontToptitle).Width / 2)))
            ' The "- +" subtracts the top title height from the main text's top edge; continuing
            ' the example with a 14-pixel top title, it starts at y 26 and ends where the main
            ' text begins at 40.
            locY = CInt(((Me.Height / 2) - (g.MeasureString(Me.Text, Me.Font).Height / 2) - +g.MeasureString(_textToptitle, _fontToptitle).Height))
            Using b As New SolidBrush(_forecolorToptitle)
                g.DrawString(_textToptitle, _fontToptitle, b, locX, locY)
            End Using
        End If

    End Sub

#End Region

#Region "CONSTRUCTORS"

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.DoubleBuffered = True
        ' SupportsTransparentBackColor must be set before the Transparent assignment below, which
        ' Control otherwise rejects; ResizeRedraw repaints the whole control on every resize.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
        UpdateStyles()
        MyBase.BackColor = Color.Transparent
        InitializeComponent()
    End Sub

#End Region

#Region "FORCE CONTROL TO BUFFER PAINT"

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
        UpdateStyles()
        ' Restarts the animation when indeterminate mode is on but no thread is alive, for example
        ' after the handle is recreated, because OnHandleDestroyed aborts the thread.
        If (_indeterminateState AndAlso (thInderminate Is Nothing OrElse Not thInderminate.IsAlive)) Then StartIndeterminate()
    End Sub
    Protected Overrides Sub OnHandleDestroyed(ByVal e As System.EventArgs)
        MyBase.OnHandleDestroyed(e)
        ' Stops the animation thread so that it no longer marshals repaints to a control that has
        ' no handle.
        If (thInderminate IsNot Nothing) Then thInderminate.Abort()
    End Sub

#End Region

#Region "IMPROVE RENDER DRAWING"

    Protected Overrides ReadOnly Property CreateParams As System.Windows.Forms.CreateParams
        Get
            ' The composited style is added only when the reported version is at least 6.1.
            If Environment.OSVersion.Version.Major >= 6 Then
                If Environment.OSVersion.Version >= New Version(6, 1) Then
                    Dim parameters As System.Windows.Forms.CreateParams = MyBase.CreateParams
                    ' A composited window paints itself and its descendants bottom-to-top with
                    ' double buffering, which reduces flicker from the frequent invalidations.
                    parameters.ExStyle = parameters.ExStyle Or &H2000000 ' WS_EX_COMPOSITED
                    Return parameters
                End If
            End If
            Return MyBase.CreateParams
        End Get
    End Property

#End Region

#Region "EVENTS"

    Protected Overrides Sub OnSizeChanged(e As EventArgs)
        MyBase.OnSizeChanged(e)
        ' Size, Enabled and Text changes each only request a repaint through UpdateProgress.
        UpdateProgress()
    End Sub
    Protected Overrides Sub OnEnabledChanged(e As EventArgs)
        MyBase.OnEnabledChanged(e)
        UpdateProgress()
    End Sub
    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        UpdateProgress()
    End Sub
    Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)

        'set graphics
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        e.Graphics.TextRenderingHint = System.Drawing.Text.TextRenderingHint.ClearTypeGridFit
        e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        e.Graphics.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality

        'get rectangles
        Dim rect As Rectangle = ProgressRectangle

        'draw background
        DrawBackground(e.Graphics, rect)

        ' Indeterminate mode replaces the value arc entirely, so Value has no visible effect while
        ' it is on.
        If (_indeterminateState) Then
            DrawProgress_Indeterminate(e.Graphics, rect)
        Else
            DrawProgress(e.Graphics, rect)
        End If

        ' Texts are drawn last so that they sit above the disc and the arc.
        DrawTexts(e.Graphics)

    End Sub

#End Region

#Region "VALUE CHANGED"

    ''' <summary>
    ''' Raised only by the Value setter, after a real change and after the repaint request; the
    ''' sender is passed without EventArgs.
    ''' </summary>
    Public Event ValueChanged(sender As CircularProgressbar)

#End Region

#Region "MAXIMUM CHANGED"

    Public Event MaximumChanged(sender As CircularProgressbar)

#End Region

#Region "STATE CHANGED"

    Public Event StateChanged(sender As CircularProgressbar)

#End Region

#Region "THREADSAFE"

    Private Delegate Sub delegate_updateProgress()
    ''' <summary>
    ''' Invoke is synchronous, so the animation thread waits until the UI thread has run Invalidate;
    ''' any exception, such as a failing Invoke, yields False, which ends the animation loop.
    ''' </summary>
    Protected Function UpdateProgress() As Boolean
        Try
            If (Me.InvokeRequired) Then
                Dim delProgress As New delegate_updateProgress(Sub() Me.UpdateProgress())
                Me.Invoke(delProgress)
            Else
                Me.Invalidate()
            End If
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

#End Region

#Region "IDETERMINATE MANAGER"

    Private thInderminate As Threading.Thread = Nothing
    ''' <summary>
    ''' Written by the animation thread and read by OnPaint on the UI thread; the start angle begins
    ''' at 90, which is six o'clock, and the size stays at 1 degree until the thread sets it.
    ''' </summary>
    Dim _indeterminateSize As Integer = 1
    Dim _indeterminateAngle As Integer = 90
    Private Sub StartIndeterminate()
        If thInderminate IsNot Nothing AndAlso thInderminate.IsAlive Then Exit Sub
        ' A new Thread is created for each start because a Thread that has finished or been
        ' aborted cannot be restarted; as a background thread it does not keep the process alive.
        thInderminate = New Threading.Thread(New Threading.ThreadStart(AddressOf IndeterminateProcedure))
        thInderminate.IsBackground = True
        thInderminate.Priority = Threading.ThreadPriority.Lowest
        thInderminate.Start()
    End Sub
    Private Sub StopIndeterminate()
        If (thInderminate IsNot Nothing) Then thInderminate.Abort()
    End Sub
    Private Sub IndeterminateProcedure()
        Try
            ' Both values are fixed when the thread starts, so resizing during the animation keeps
            ' the old arc length and step; for width 100 the arc spans 100 degrees and moves 5
            ' degrees per frame, which is 200 degrees per second at the default 25 ms.
            _indeterminateSize = Me.Width / 1
            Dim movement As Integer = Me.Width / 20
            Do
                _indeterminateAngle += movement
                ' Once the angle passes 360 it restarts at 0 instead of keeping the remainder, so
                ' 355 plus 10 becomes 0, not 5.
                If (_indeterminateAngle > 360) Then _indeterminateAngle = 0
                If (UpdateProgress() = False) Then Exit Do
                Threading.Thread.Sleep(_animationSpeed)
            Loop
        Catch ex As Exception
            'nothing to do
        Finally
            ' Runs however the loop ends, requesting one last repaint so that the final state is
            ' drawn.
            UpdateProgress()
        End Try
    End Sub

#End Region

End Class
