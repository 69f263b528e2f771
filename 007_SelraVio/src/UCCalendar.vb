' A month-view calendar control that fills a grid of SYButton day cells, named by week row and
' weekday column, then tags the cells for today and for the selected date and colors every cell
' from the style properties. LoadDaysFromMonth is the hub: the constructors, the SelectedDate
' setter, a day click and the previous/next arrows all reach it, and it ends by calling
' RefreshTexts and then RefreshStyle. The month on display is held in _currentMonth and
' _currentYear, apart from _selectedDate, so browsing months leaves the selection unchanged. Only
' a day click raises SelectedDateChanged.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Public Class UCCalendar

    ''' <summary>
    ''' Month and year currently shown in the grid. DayClicked and the arrow handlers build their
    ''' dates from these, so they must stay in step with what LoadDaysFromMonth last drew.
    ''' </summary>
    Dim _currentMonth As Integer = Now.Month
    Dim _currentYear As Integer = Now.Year
    ''' <summary>
    ''' Seven weekday captions for lblD1 to lblD7, with Monday first. LoadDaysName replaces this
    ''' list as a whole.
    ''' </summary>
    Dim _daysListNames As New List(Of String)
    Dim _monthListNames As New List(Of String)

#Region "Properties"

    <Category("Values")>
    Dim _selectedDate As Date = Now
    ''' <summary>
    ''' Setting the date also moves the grid to that date's month and marks the cell as selected. No
    ''' SelectedDateChanged event is raised from here.
    ''' </summary>
    Public Property SelectedDate() As Date
        Get
            Return _selectedDate
        End Get
        Set(ByVal value As Date)
            _selectedDate = value
            LoadDaysFromMonth(_selectedDate)
        End Set
    End Property

    ''' <summary>
    ''' The setter pushes the image to the arrow control at once, so no later refresh is needed.
    ''' </summary>
    Dim _previousButtonImage As Image = My.Resources.left
    <Category("Styles")>
    Public Property PreviousButtonImage() As Image
        Get
            Return _previousButtonImage
        End Get
        Set(ByVal value As Image)
            _previousButtonImage = value
            imgPrev.Image = _previousButtonImage
        End Set
    End Property

    Dim _nextButtonImage As Image = My.Resources.right
    <Category("Styles")>
    Public Property NextButtonImage() As Image
        Get
            Return _nextButtonImage
        End Get
        Set(ByVal value As Image)
            _nextButtonImage = value
            imgNext.Image = _nextButtonImage
        End Set
    End Property

    ''' <summary>
    ''' Paints the month label and both arrow images, so the whole header band takes one color.
    ''' </summary>
    Dim _headersMonthColor As Color = Color.Gainsboro
    <Category("Styles")>
    Public Property HeadersMonthColor() As Color
        Get
            Return _headersMonthColor
        End Get
        Set(value As Color)
            _headersMonthColor = value
            lblMonth.BackColor = _headersMonthColor
            imgPrev.BackColor = _headersMonthColor
            imgNext.BackColor = _headersMonthColor
        End Set
    End Property

    Dim _headersMonthFontColor As Color = Color.Black
    <Category("Styles")>
    Public Property HeadersMonthFontColor() As Color
        Get
            Return _headersMonthFontColor
        End Get
        Set(value As Color)
            _headersMonthFontColor = value
            lblMonth.ForeColor = _headersMonthFontColor
        End Set
    End Property

    Dim _headersDayColor As Color = Color.Gainsboro
    <Category("Styles")>
    Public Property HeadersDayColor() As Color
        Get
            Return _headersDayColor
        End Get
        Set(value As Color)
            _headersDayColor = value
            lblD1.BackColor = _headersDayColor
            lblD2.BackColor = _headersDayColor
            lblD3.BackColor = _headersDayColor
            lblD4.BackColor = _headersDayColor
            lblD5.BackColor = _headersDayColor
            lblD6.BackColor = _headersDayColor
            lblD7.BackColor = _headersDayColor
        End Set
    End Property

    Dim _headersDayFontColor As Color = Color.Black
    <Category("Styles")>
    Public Property HeadersDayFontColor() As Color
        Get
            Return _headersDayFontColor
        End Get
        Set(value As Color)
            _headersDayFontColor = value
            lblD1.ForeColor = _headersDayFontColor
            lblD2.ForeColor = _headersDayFontColor
            lblD3.ForeColor = _headersDayFontColor
            lblD4.ForeColor = _headersDayFontColor
            lblD5.ForeColor = _headersDayFontColor
            lblD6.ForeColor = _headersDayFontColor
            lblD7.ForeColor = _headersDayFontColor
        End Set
    End Property

    ''' <summary>
    ''' The day-button colors are only stored by these setters. Each setter calls RefreshStyle,
    ''' which repaints every cell according to its Tag.
    ''' </summary>
    Dim _buttonDayColor As Color = Color.WhiteSmoke
    <Category("Styles")>
    Public Property ButtonDayColor() As Color
        Get
            Return _buttonDayColor
        End Get
        Set(value As Color)
            _buttonDayColor = value
            RefreshStyle()
        End Set
    End Property

    Dim _buttonDayFontColor As Color = Color.DimGray
    <Category("Styles")>
    Public Property ButtonDayFontColor() As Color
        Get
            Return _buttonDayFontColor
        End Get
        Set(value As Color)
            _buttonDayFontColor = value
            RefreshStyle()
        End Set
    End Property

    Dim _buttonDayFestColor As Color = Color.Azure
    <Category("Styles")>
    Public Property ButtonDayFestColor() As Color
        Get
            Return _buttonDayFestColor
        End Get
        Set(value As Color)
            _buttonDayFestColor = value
            RefreshStyle()
        End Set
    End Property

    Dim _buttonDayFestFontColor As Color = Color.DimGray
    <Category("Styles")>
    Public Property ButtonDayFestFontColor() As Color
        Get
            Return _buttonDayFestFontColor
        End Get
        Set(value As Color)
            _buttonDayFestFontColor = value
            RefreshStyle()
        End Set
    End Property

    Dim _buttonDaySelectedColor As Color = Color.Gold
    <Category("Styles")>
    Public Property ButtonDaySelectedColor() As Color
        Get
            Return _buttonDaySelectedColor
        End Get
        Set(value As Color)
            _buttonDaySelectedColor = value
            RefreshStyle()
        End Set
    End Property

    Dim _buttonTodayColor As Color = Color.WhiteSmoke
    <Category("Styles")>
    Public Property ButtonTodayColor() As Color
        Get
            Return _buttonTodayColor
        End Get
        Set(value As Color)
            _buttonTodayColor = value
            RefreshStyle()
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Shows today's month. _selectedDate already defaults to Now, so today's cell is tagged "S".
    ''' </summary>
    Sub New()
        InitializeComponent()
        InitializeDaysNames()
        InitializeMonthsNames()
        LoadDaysFromMonth(Now)
    End Sub

    Sub New(InitialDate As Date)
        InitializeComponent()

        InitializeDaysNames()
        InitializeMonthsNames()

        ' Goes through the property setter, which loads the month, so no direct LoadDaysFromMonth
        ' call is needed here.
        SelectedDate = InitialDate
    End Sub

    Private Sub LoadDaysFromMonth(ByVal _date As Date)

        ' Blanks every cell first so numbers from the previous month don't linger. RefreshStyle
        ' later disables the cells that stay blank.
        For Each c As Control In pnlDays.Controls
            If TypeOf c Is SYButton Then c.Text = String.Empty : c.Tag = ""
        Next

        Dim firstWeek As Integer = 0
        ' Always tries 31 days. For shorter months the Date constructor throws on the missing
        ' days, and the outer Catch skips them.
        For i As Integer = 1 To 31
            Try
                Dim d As New Date(_date.Year, _date.Month, i)
                ' Rows are counted from the week holding day 1. If day 1 is a Wednesday, then day
                ' 6 is a Monday one week later, so weekNum = 2 and the cell is "btnS2D1".
                If i = 1 Then firstWeek = GetWeekNumber(d)
                Dim weekNum As Integer = GetWeekNumber(d) - firstWeek + 1
                Dim buttonName As String = String.Empty
                Select Case d.DayOfWeek
                    Case DayOfWeek.Monday
                        buttonName = String.Format("btnS{0}D1", weekNum)
                    Case DayOfWeek.Tuesday
                        buttonName = String.Format("btnS{0}D2", weekNum)
                    Case DayOfWeek.Wednesday
                        buttonName = String.Format("btnS{0}D3", weekNum)
                    Case DayOfWeek.Thursday
                        buttonName = String.Format("btnS{0}D4", weekNum)
                    Case DayOfWeek.Friday
                        buttonName = String.Format("btnS{0}D5", weekNum)
                    Case DayOfWeek.Saturday
                        buttonName = String.Format("btnS{0}D6", weekNum)
                    Case DayOfWeek.Sunday
                        buttonName = String.Format("btnS{0}D7", weekNum)
                End Select

                Try
                    ' Find returns an empty array when no button has that name. Indexing it then
                    ' throws, and the inner Catch skips that day.
                    Dim sybtn As SYButton = pnlDays.Controls.Find(buttonName, False)(0)
                    sybtn.Text = i
                    sybtn.Tag = ""
                    If isEqualDay(d, Now) Then sybtn.Tag = "T"
                    ' This is set after the today tag, so when today is also the selected date,
                    ' "S" wins.
                    If isEqualDay(d, _selectedDate) Then sybtn.Tag = "S"
                Catch ex As Exception

                End Try

            Catch ex As Exception

            End Try
        Next

        ' Updated only after the grid is filled, so RefreshTexts shows the new month.
        _currentMonth = _date.Month
        _currentYear = _date.Year

        RefreshTexts()
        RefreshStyle()
    End Sub

    Private Function GetWeekNumber(_date As Date) As Integer
        Dim cal As System.Globalization.Calendar = System.Globalization.CultureInfo.CurrentCulture.Calendar
        ' Uses the current culture's calendar with weeks starting on Monday, matching the D1 =
        ' Monday column mapping. The numbers only need to be consistent within one month.
        Return cal.GetWeekOfYear(_date, System.Globalization.CalendarWeekRule.FirstDay, DayOfWeek.Monday)
    End Function

    ''' <summary>
    ''' Compares the date parts only, so the time of day in Now or _selectedDate is ignored.
    ''' </summary>
    Private Function isEqualDay(ByVal date1 As Date, ByVal date2 As Date) As Boolean
        Return (date1.Year = date2.Year) AndAlso (date1.Month = date2.Month) AndAlso (date1.Day = date2.Day)
    End Function

    Private Sub InitializeDaysNames()
        _daysListNames = New List(Of String)

        For i As Integer = 1 To 7
            ' With Monday as the first day, i = 1 gives Monday's abbreviated name, which lines up
            ' with lblD1 and the Monday cells.
            _daysListNames.Add(WeekdayName(i, True, FirstDayOfWeek.Monday))
        Next
    End Sub

    Private Sub InitializeMonthsNames()
        _monthListNames = New List(Of String)

        For i As Integer = 1 To 12
            ' Full month names from the current culture, indexed by month - 1 in RefreshTexts.
            _monthListNames.Add(MonthName(i, False))
        Next
    End Sub

    Public Sub LoadDaysName(days As List(Of String))
        ' Stores the caller's list itself. Changes the caller makes later to that list show up on
        ' the next refresh.
        _daysListNames = days
        RefreshTexts()
    End Sub

    Public Sub LoadMonthName(months As List(Of String))
        _monthListNames = months
        RefreshTexts()
    End Sub

    Private Sub RefreshTexts()

        For i As Integer = 1 To 7
            Try
                ' If the custom list has fewer than seven entries, the index throws and that label
                ' keeps its previous caption.
                Dim l As Label = pnlDays.Controls.Find("lblD" & i, False)(0)
                l.Text = _daysListNames(i - 1)
            Catch ex As Exception

            End Try
        Next

        ' A custom month list that is too short falls back to the culture month name instead of
        ' failing.
        If _currentMonth <= _monthListNames.Count Then
            lblMonth.Text = String.Format("{0} {1}", _monthListNames(_currentMonth - 1), _currentYear)
        Else
            lblMonth.Text = String.Format("{0} {1}", MonthName(_currentMonth, False), _currentYear)
        End If
    End Sub

    Private Sub ResizeFont()
        For Each c As Control In pnlDays.Controls
            If TypeOf c Is SYButton Then
                Dim s As SYButton = c
                ' Scales the font to a third of the cell height, so a 30-pixel button gets 9.9
                ' points. A zero height would give an invalid size, so 8 is used instead.
                Dim _size As Decimal = s.Height * 0.33
                Dim oldFont As Font = s.Font
                If _size > 0 Then
                    s.Font = New Font(s.Font.FontFamily, _size)
                Else
                    s.Font = New Font(s.Font.FontFamily, 8)
                End If
                ' The old font is disposed after it is replaced, unless it is the panel's font,
                ' which the buttons may still share.
                If oldFont IsNot pnlDays.Font Then oldFont.Dispose()
            End If
        Next
    End Sub

    Private Sub RefreshStyle()
        For Each c As Control In pnlDays.Controls
            If TypeOf c Is SYButton Then
                Dim s As SYButton = c
                Dim _typeDate As Char = Nothing
                ' Only the first character of the Tag counts. An empty or blank Tag leaves
                ' _typeDate at Nothing, so the cell gets the normal styling.
                If s.Tag IsNot Nothing AndAlso s.Tag.ToString.Trim.Length > 0 Then _typeDate = s.Tag.ToString()(0)
                Select Case _typeDate
                    Case "S"
                        s.ButtonColor = _buttonDaySelectedColor
                        s.isGradient = False
                    Case "T"
                        s.ButtonColor = _buttonTodayColor
                        ' Names containing "D7" are the Sunday column, which takes the fest
                        ' colors.
                        If s.Name.Contains("D7") Then
                            s.ForeColor = _buttonDayFestFontColor
                        Else
                            s.ForeColor = _buttonDayFontColor
                        End If
                    Case Else
                        If s.Name.Contains("D7") Then
                            s.ButtonColor = _buttonDayFestColor
                            s.ForeColor = _buttonDayFestFontColor
                        Else
                            s.ButtonColor = _buttonDayColor
                            s.ForeColor = _buttonDayFontColor
                        End If
                        s.isGradient = True
                End Select
                ' The border is 80% of the control's back color in each channel. The gradient end
                ' is 85% of the button color.
                s.ButtonBorderColor = DarkBrightness(Me.BackColor, 0.8)
                s.ButtonColorGradient = DarkBrightness(s.ButtonColor, 0.85)
                ' Cells without a day number are disabled, so DayClicked only receives buttons
                ' whose Text parses to a day.
                If s.Text.Trim.Length > 0 Then
                    s.Enabled = True
                Else
                    s.Enabled = False
                End If
            End If
        Next
    End Sub

    Private Function DarkBrightness(_color As Color, factor As Decimal) As Color
        ' Each RGB channel is scaled and alpha is kept. For example, R = 200 with factor 0.85
        ' gives 170. Factors at or below 1 keep channels within 0–255.
        Return Color.FromArgb(_color.A, Convert.ToInt32(_color.R * factor), Convert.ToInt32(_color.G * factor), Convert.ToInt32(_color.B * factor))
    End Function

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' Double buffering with user painting reduces flicker when the grid of cells repaints on
        ' resize.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or
     ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint, True)
        UpdateStyles()
        DoubleBuffered = True
    End Sub

    Protected Overrides Sub OnLoad(e As System.EventArgs)
        For Each c As Control In pnlDays.Controls
            If TypeOf c Is SYButton Then
                ' Click and DoubleClick both go to DayClicked, so a fast second click still
                ' selects a day. The handlers are attached once, at load.
                AddHandler c.Click, AddressOf DayClicked
                AddHandler c.DoubleClick, AddressOf DayClicked
            End If
        Next

        ' Sizes the fonts once the buttons have their final layout. OnSizeChanged repeats this
        ' whenever the control is resized.
        ResizeFont()
        MyBase.OnLoad(e)
    End Sub

    Protected Overrides Sub OnSizeChanged(e As EventArgs)
        ResizeFont()
        MyBase.OnSizeChanged(e)
    End Sub

#Region "Events"
    Public Event SelectedDateChanged(sender As UCCalendar, SelectedDate As Date)

    Private Sub DayClicked(sender As Object, e As EventArgs)
        ' Builds the date from the displayed month and the cell's day number. Reloading the same
        ' month moves the "S" tag to the clicked cell before the event is raised.
        Dim d As New Date(_currentYear, _currentMonth, CType(sender, SYButton).Text)
        _selectedDate = d
        LoadDaysFromMonth(_selectedDate)

        RaiseEvent SelectedDateChanged(Me, _selectedDate)
    End Sub

    Private Sub imgPrev_Click(sender As Object, e As EventArgs) Handles imgPrev.Click, imgPrev.DoubleClick
        ' Starts from day 1 so that AddMonths only changes the month. For example, January 2024
        ' goes to December 2023. The selected date is not changed.
        Dim d As New Date(_currentYear, _currentMonth, 1)
        LoadDaysFromMonth(d.AddMonths(-1))
    End Sub

    Private Sub imgNext_Click(sender As Object, e As EventArgs) Handles imgNext.Click, imgNext.DoubleClick
        Dim d As New Date(_currentYear, _currentMonth, 1)
        LoadDaysFromMonth(d.AddMonths(1))
    End Sub

#End Region


End Class
