''' <summary>
''' CONTROLLO AVANZATO DI TIPO CUSTOM PER VISUALIZZARE LA BARRA DI STATO
''' </summary>
Public Class FlatProgressBar
    Inherits System.Windows.Forms.Control

#Region "DICHIARAZIONI ENUMERAZIONI"

    ''' <summary>
    ''' Flat fills the bar only. Glossy lays a white highlight over the whole control. Dark
    ''' shades the bar. Xbox draws a dark gradient background behind the bar.
    ''' </summary>
    Public Enum eStyle
        Flat
        Glossy
        Dark
        Xbox
    End Enum

    Public Enum eStyleAlign
        Horizontal
        Vertical
    End Enum

    ''' <summary>
    ''' Used only when ShowValue is set and the bar is horizontal; Left and Right keep a 2-pixel
    ''' margin from the edge.
    ''' </summary>
    Public Enum eTextAlign
        Left
        Center
        Right
    End Enum

#End Region

#Region "DICHIARAZIONE VARIABILI"

    'definisce il valore corruente da visualizzare nella progressbar
    Private _Value As Decimal = 0
    'definisce il valore massimo della progress bar
    Private _MaximumValue As Decimal = 100
    'definisce il valore minimo della progress bar
    Private _MinimumValue As Decimal = 0
    'definizione ultimo valore
    Private _LastValue As Decimal = Value

    Private _ColorBackground As Color = Color.WhiteSmoke
    Private _ColorProgress As Color = Color.Lime

    Private _Style As eStyle = eStyle.Flat

    Private _StyleAlign As eStyleAlign = eStyleAlign.Horizontal

    Private _ShowValue As Boolean = False

    Private _DecimalValueNumber As Short = 0

    Private _BorderWidth As Integer = 1
    Private _BorderColor As Color = Color.Black

    Private _TextAlign As eTextAlign = eTextAlign.Center

#End Region

#Region "DICHIARAZIONE PROPRIETA CUSTOM DEL CONTROLLO"

    ''' <summary>
    ''' indica il valore corrente da visualizzare nella progress bar
    ''' </summary>
    Public Property Value() As Decimal
        Get
            ' The setter clamps into MinimumValue..MaximumValue, so 150 with a maximum of 100
            ' stores 100. OnMinimum or OnMaximum is raised here whenever the stored value sits at
            ' that limit. ValueChanged is raised on every set, even when the value is unchanged.
            Return _Value
        End Get
        Set(ValueSet As Decimal)
            'setta il valore precedente
            _LastValue = _Value
            'controlla valore da assegnare
            If ValueSet <= _MaximumValue And ValueSet >= _MinimumValue Then
                'setta il nuovo valore se non supera quelli di massimo e minimo
                _Value = ValueSet
            Else
                'Nel caso in cui il valore passato sia minore allora diverra uguale al valore minimo
                If ValueSet < _MinimumValue Then _Value = _MinimumValue
                'Nel caso in cui il valore passato sia maggiore allora diverra uguale al valore massimo
                If ValueSet > _MaximumValue Then _Value = _MaximumValue
            End If
            'se il valore coincide con quello minimo allora si scatena l'evento OnMinimum
            If _Value = _MinimumValue Then RaiseEvent OnMinimum(Me)
            'se il valore coincide con quello massimo allora si scatena l'evento OnMaximum
            If _Value = _MaximumValue Then RaiseEvent OnMaximum(Me)
            'se si cambia il valore a runtime/desig-time scatena evento ValueChanged
            RaiseEvent ValueChanged(Me, _Value, _LastValue)
            _LastValue = _Value
            'disegna il controllo
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' indica il valore massimo della progress bar
    ''' </summary>
    Public Property MaximumValue() As Integer
        Get
            Return CInt(_MaximumValue)
        End Get
        Set(ValueSet As Integer)
            ' The current Value is not re-clamped here. This must not be zero, because OnPaint
            ' and the percentage text divide by it.
            _MaximumValue = ValueSet
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' indica il valore minimo della progress bar
    ''' </summary>
    Public Property MinimumValue() As Integer
        Get
            Return CInt(_MinimumValue)
        End Get
        Set(ValueSet As Integer)
            ' Used only for clamping and the OnMinimum event; bar length and percentage are
            ' measured from zero, not from this value.
            _MinimumValue = ValueSet
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' indica il colore di background del controllo
    ''' </summary>
    Public Overrides Property BackColor() As Color
        Get
            Return _ColorBackground
        End Get
        Set(ValueSet As Color)
            _ColorBackground = ValueSet
            MyBase.BackColor = _ColorBackground
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' indica il colore del progresso corrente della barra
    ''' </summary>
    Public Property ColorProgress() As Color
        Get
            Return _ColorProgress
        End Get
        Set(ValueSet As Color)
            _ColorProgress = ValueSet
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' indica lo stile da applicare alla progress bar
    ''' </summary>
    Public Property Style() As eStyle
        Get
            Return _Style
        End Get
        Set(ValueSet As eStyle)
            _Style = ValueSet
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' indica se la progress bar è posizionata orizzontalmente o verticalmente
    ''' </summary>
    Public Property StyleAlign() As eStyleAlign
        Get
            Return _StyleAlign
        End Get
        Set(ValueSet As eStyleAlign)
            _StyleAlign = ValueSet
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' indica la visualizzazione del valore in percentuale sotto forma di stringa all'interno della progress bar
    ''' </summary>
    Public Property ShowValue() As Boolean
        Get
            Return _ShowValue
        End Get
        Set(ValueSet As Boolean)
            _ShowValue = ValueSet
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' indica il numero di cifre decimali da visualizzare per il percorso di lavoro
    ''' </summary>
    Public Property DecimalValueNumber() As Short
        Get
            Return _DecimalValueNumber
        End Get
        Set(ValueSet As Short)
            ' Math.Round on a Decimal accepts only 0 to 28 decimals, so values outside that
            ' range are clamped here instead of throwing when the text is painted.
            If ValueSet >= 0 And ValueSet <= 28 Then
                _DecimalValueNumber = ValueSet
            ElseIf ValueSet < 0 Then
                _DecimalValueNumber = 0
            ElseIf ValueSet > 28 Then
                _DecimalValueNumber = 28
            End If
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' indica lo spessore del bordo da visualizzare
    ''' </summary>
    Public Property BorderWidth() As Integer
        Get
            Return _BorderWidth
        End Get
        Set(ValueSet As Integer)
            'controlla se lo spessore del bordo non varchi l'altezza minima e la larghezza minima
            If ValueSet <= Me.Height AndAlso ValueSet <= Me.Width Then
                _BorderWidth = ValueSet
            Else
                _BorderWidth = 1
            End If
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' indica il valore del bordo di colore
    ''' </summary>
    Public Property BorderColor() As Color
        Get
            Return _BorderColor
        End Get
        Set(ValueSet As Color)
            _BorderColor = ValueSet
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' indica la posizione della stringa della percentuale di progresso
    ''' </summary>
    Public Property TextAlign() As eTextAlign
        Get
            Return _TextAlign
        End Get
        Set(ValueSet As eTextAlign)
            _TextAlign = ValueSet
            Me.Invalidate()
        End Set
    End Property

#End Region

#Region "COSTRUTTORE"

    ''' <summary>
    ''' costruttore del controllo
    ''' </summary>
    Public Sub New()
        ' DoubleBuffered makes each repaint, which happens on every Value change, go through
        ' an off-screen buffer.
        MyBase.New()
        'inizializza i componenti del controllo
        InitializeComponent()
        'setta proprietà per eileminazione sfarfallamento
        Me.DoubleBuffered = True
    End Sub

#End Region

#Region "DICHIARAZIONE METODI PER DISEGNARE LA BARRA DI PROGRESSO"

    ''' <summary>
    ''' disegna la barra di progresso in orizzontale
    ''' </summary>
    ''' <param name="g">controllo Graphics in cui disegnare</param>
    ''' <param name="_Lunghezza">lunghezza della barra di progresso</param>
    Private Sub DrawHorizontalStyle(g As System.Drawing.Graphics, _Lunghezza As Integer)
        Dim RectGradient As Rectangle
        Dim BrushGradient As Drawing2D.LinearGradientBrush = Nothing
        Select Case _Style
            Case eStyle.Flat
                ' The bar starts at the left edge and fills the full height; its length in
                ' pixels comes from OnPaint.
                Using BrushProgress As New SolidBrush(_ColorProgress)
                    g.FillRectangle(BrushProgress, 0, 0, _Lunghezza, Me.ClientSize.Height)
                End Using
            Case eStyle.Glossy
                g.FillRectangle(New SolidBrush(_ColorProgress), 0, 0, _Lunghezza, Me.ClientSize.Height)
                'disegna gradiente lucido
                RectGradient = New Rectangle(0, 0, Me.Width, Me.Height)
                ' The highlight goes from 120-alpha white at the top to transparent at the
                ' bottom. It spans the whole control and is drawn after the bar, so it covers
                ' both the bar and the empty track.
                BrushGradient = New Drawing2D.LinearGradientBrush _
                                                (RectGradient _
                                                , Color.FromArgb(120, 255, 255, 255) _
                                                , Color.Transparent _
                                                , Drawing2D.LinearGradientMode.Vertical)
                g.FillRectangle(BrushGradient, RectGradient)
            Case eStyle.Dark
                g.FillRectangle(New SolidBrush(_ColorProgress), 0, 0, _Lunghezza, Me.ClientSize.Height)
                'disegna gradiente scuro
                If _Lunghezza > 0 Then
                    ' This is reached only when the bar has width, because a
                    ' LinearGradientBrush over a zero-width rectangle throws.
                    RectGradient = New Rectangle(0, 0, _Lunghezza, Me.Height)
                    ' The shading blends from 100-alpha black at the top into the progress
                    ' colour at the bottom. It is limited to the filled part.
                    BrushGradient = New Drawing2D.LinearGradientBrush _
                                                    (RectGradient _
                                                    , Color.FromArgb(100, 0, 0, 0) _
                                                    , _ColorProgress _
                                                    , Drawing2D.LinearGradientMode.Vertical)
                    g.FillRectangle(BrushGradient, RectGradient)
                End If
            Case eStyle.Xbox
                'disegna il gradiente Xbox
                RectGradient = New Rectangle(0, 0, Me.Width, Me.Height)
                ' The background gradient is painted first and the bar is painted over it;
                ' swapping the order would hide the bar.
                BrushGradient = New Drawing2D.LinearGradientBrush _
                                                (RectGradient _
                                                , Color.FromArgb(80, 0, 0, 0) _
                                                , Me.BackColor _
                                                , Drawing2D.LinearGradientMode.Vertical)
                g.FillRectangle(BrushGradient, RectGradient)
                'disegna la progress bar
                g.FillRectangle(New SolidBrush(_ColorProgress), 0, 0, _Lunghezza, Me.ClientSize.Height)
        End Select
        'controlla se è gradiente
        If BrushGradient IsNot Nothing Then
            'libera le risorse
            BrushGradient.Dispose()
            BrushGradient = Nothing
        End If
    End Sub

    ''' <summary>
    ''' disegna la barra di progresso in verticale
    ''' </summary>
    ''' <param name="g">controllo Graphics in cui disegnare</param>
    ''' <param name="_Altezza">altezza della barra di progresso</param>
    Private Sub DrawVerticalStyle(g As System.Drawing.Graphics, _Altezza As Integer)
        Dim RectGradient As Rectangle
        Dim BrushGradient As Drawing2D.LinearGradientBrush = Nothing
        Select Case _Style
            Case eStyle.Flat
                ' A vertical bar grows upward from the bottom. With Height 80 at 50%, _Altezza
                ' is 40 and the fill starts at y = 40.
                g.FillRectangle(New SolidBrush(_ColorProgress), 0, Height - _Altezza, Width, Height)
            Case eStyle.Glossy
                g.FillRectangle(New SolidBrush(_ColorProgress), 0, Height - _Altezza, Width, Height)

                'disegna gradiente lucido
                RectGradient = New Rectangle(0, 0, Me.Width, Me.Height)
                BrushGradient = New Drawing2D.LinearGradientBrush _
                                                (RectGradient _
                                                , Color.FromArgb(120, 255, 255, 255) _
                                                , Color.Transparent _
                                                , Drawing2D.LinearGradientMode.Vertical)
                g.FillRectangle(BrushGradient, RectGradient)
            Case eStyle.Dark
                g.FillRectangle(New SolidBrush(_ColorProgress), 0, Height - _Altezza, Width, Height)
                'disegna gradiente scuro
                RectGradient = New Rectangle(0, 0, Me.Width, Me.Height)
                ' Unlike the horizontal Dark style, this shading spans the whole control
                ' rather than only the filled part.
                BrushGradient = New Drawing2D.LinearGradientBrush _
                                                (RectGradient _
                                                , Color.FromArgb(100, 0, 0, 0) _
                                                , Color.Transparent _
                                                , Drawing2D.LinearGradientMode.Vertical)
                g.FillRectangle(BrushGradient, RectGradient)
            Case eStyle.Xbox
                'disegna il gradiente Xbox
                RectGradient = New Rectangle(0, 0, Me.Width, Me.Height)
                BrushGradient = New Drawing2D.LinearGradientBrush _
                                                (RectGradient _
                                                , Color.FromArgb(80, 0, 0, 0) _
                                                , Me.BackColor _
                                                , Drawing2D.LinearGradientMode.Vertical)
                g.FillRectangle(BrushGradient, RectGradient)
                'disegna la progress bar
                g.FillRectangle(New SolidBrush(_ColorProgress), 0, Height - _Altezza, Width, Height)
        End Select
        'controlla se è gradiente
        If BrushGradient IsNot Nothing Then
            'libera le risorse
            BrushGradient.Dispose()
            BrushGradient = Nothing
        End If
    End Sub

    ''' <summary>
    ''' disegna il bordo
    ''' </summary>
    ''' <param name="g">controllo Graphics in cui disegnare il bordo</param>
    Private Sub DrawBorder(g As System.Drawing.Graphics)
        ' A pen stroke is centred on its line, so the lines are offset by half the width to
        ' keep the stroke inside the control. With width 4 the lines sit at 2 and the stroke
        ' covers 0 to 4.
        Dim Pen As New Pen(_BorderColor, _BorderWidth)
        Dim BorderSize As Decimal = (_BorderWidth / 2)
        g.DrawLine(Pen, 0, BorderSize, Width, BorderSize)
        g.DrawLine(Pen, BorderSize, 0, BorderSize, Height)
        g.DrawLine(Pen, Width - BorderSize, 0, Width - BorderSize, Height)
        g.DrawLine(Pen, 0, Height - BorderSize, Width, Height - BorderSize)
        'libera spazio
        Pen.Dispose()
        Pen = Nothing
    End Sub

    ''' <summary>
    ''' disegna la stringa che visualizza la percentuale di progresso della progress bar
    ''' </summary>
    ''' <param name="g">controllo Graphics in cui disegnare lo stringa</param>
    Private Sub DrawStringValue(g As System.Drawing.Graphics)
        ' The percentage is taken against MaximumValue only. Value 33.333 with maximum 100 and
        ' 1 decimal gives "33.3 %". Math.Round rounds half to even, so 12.5 with 0 decimals
        ' gives "12 %".
        Dim ValueTxt As String = Math.Round((_Value / _MaximumValue) * 100, _DecimalValueNumber).ToString + " %"
        Dim YPos As Integer = 0
        Dim XPos As Integer = 0
        Select Case _TextAlign
            Case eTextAlign.Left
                ' This centres the text vertically: with Height 30 and a 14-pixel font, YPos
                ' is 8.
                YPos = (Height / 2) - (Font.Height / 2)
                XPos = 2
            Case eTextAlign.Center
                YPos = (Height / 2) - (Font.Height / 2)
                ' Measuring with Integer.MaxValue as the width keeps the text on one line, so
                ' the width is that of the whole string.
                XPos = (Width / 2) - (g.MeasureString(ValueTxt, Font, Integer.MaxValue).Width / 2)
            Case eTextAlign.Right
                YPos = (Height / 2) - (Font.Height / 2)
                XPos = Width - (g.MeasureString(ValueTxt, Font, Integer.MaxValue).Width) - 2
        End Select
        'disegna la stringa della percentuale
        Using BrushText As New SolidBrush(ForeColor)
            g.DrawString(ValueTxt, Font, BrushText, XPos, YPos)
        End Using
    End Sub

#End Region

#Region "DICHIARAZIONE DEGLI EVENTI CUSTOM DEL CONTROLLO"

    ''' <summary>
    ''' evento generato quando il valore della progressbar cambia
    ''' </summary>
    Public Event ValueChanged(sender As Object, NewValue As Decimal, OldValue As Decimal)

    ''' <summary>
    ''' evento generato quando il valore della progressbar raggiunge il valore minimo
    ''' </summary>
    Public Event OnMinimum(sender As Object)

    ''' <summary>
    ''' evento generato quando il valore della progressbar raggiunge il valore massimo
    ''' </summary>
    Public Event OnMaximum(sender As Object)

#End Region

#Region "DICHIARAZIONE DEGLI EVENTI STANDARD DEL CONTROLLO"

    ''' <summary>
    ''' evento generato quando si disegna il controllo
    ''' </summary>
    ''' <param name="e">argomenti del controllo da disegnare</param>
    Protected Overrides Sub OnPaint(e As System.Windows.Forms.PaintEventArgs)
        ' Paint order matters: bar first, then events, then the border over the bar, then the
        ' text over the border, then the disabled overlay over everything. OnMinimum and
        ' OnMaximum are raised by the Value setter, not on each repaint.
        MyBase.OnPaint(e)
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality
        e.Graphics.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
        e.Graphics.TextRenderingHint = Drawing.Text.TextRenderingHint.ClearTypeGridFit
        e.Graphics.CompositingQuality = Drawing2D.CompositingQuality.HighQuality
        e.Graphics.PixelOffsetMode = Drawing2D.PixelOffsetMode.HighQuality
        'controlla se il valore è compreso nel limite di valore
        If _IndeterminateState Then
            DrawIndeterminate(e.Graphics)
        ElseIf _Value >= 0 And _Value <= _MaximumValue Then
            'controlla come allineare la barra
            Select Case _StyleAlign
                ' The bar is drawn only while Value is between zero and MaximumValue; a Value
                ' left above a lowered maximum draws no bar.
                Case eStyleAlign.Horizontal
                    ' With Value 25, maximum 100 and Width 200, the bar is 50 pixels. The
                    ' Decimal result is converted with CInt, which rounds half to even.
                    Dim LunghezzaBarra As Decimal = (_Value * Width / _MaximumValue)
                    If LunghezzaBarra >= 0 AndAlso _Value >= 0 Then DrawHorizontalStyle(e.Graphics, CInt(LunghezzaBarra))
                Case eStyleAlign.Vertical
                    Dim LunghezzaBarra As Decimal = (_Value * Height / _MaximumValue)
                    If LunghezzaBarra >= 0 AndAlso _Value >= 0 Then DrawVerticalStyle(e.Graphics, CInt(LunghezzaBarra))
            End Select
        End If

        'controlla se il valore è cambiato durante il cambio di impostazioni
        If CInt(_Value) <> CInt(_LastValue) Then
            'innesca evento che dichiara il cambio di valore
            RaiseEvent ValueChanged(Me, _Value, _LastValue)
            ' This runs after the check so the next paint does not raise the event again. Only
            ' integer parts are compared, so 10.2 to 10.4 raises nothing here.
            _LastValue = _Value
        End If
        'disegna il bordo
        If _BorderWidth > 0 Then DrawBorder(e.Graphics)
        'controlla se la progress bar è disegnata orizzontalmente 
        'e se lo stringa con la percentuale va visualizzata
        If _ShowValue AndAlso _StyleAlign = eStyleAlign.Horizontal Then
            'disegna la stringa che visualizza il valore della percentuale
            DrawStringValue(e.Graphics)
        End If
        'controlla se il controllo è disabilitato
        If Not Enabled Then
            'disegna un rettangolo semitrasparente sopra il controllo
            e.Graphics.FillRectangle(New SolidBrush(Color.FromArgb(200, 161, 161, 161)), 0, 0, Width, Height)
        End If
    End Sub

    ''' <summary>
    ''' evento generato quando si cambia la dimenzione del controllo
    ''' </summary>
    ''' <param name="e">argomenti del controllo</param>
    Protected Overrides Sub OnSizeChanged(e As System.EventArgs)
        MyBase.OnSizeChanged(e)
        ' Bar length, border position and text position all depend on Width and Height.
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' evento generato quando il controllo cambia il suo stato di abilitazione
    ''' </summary>
    ''' <param name="e">argomenti del controllo</param>
    Protected Overrides Sub OnEnabledChanged(e As System.EventArgs)
        MyBase.OnEnabledChanged(e)
        ' A repaint is needed so the grey overlay for the disabled state appears or
        ' disappears.
        Me.Invalidate()
    End Sub

#End Region

End Class
