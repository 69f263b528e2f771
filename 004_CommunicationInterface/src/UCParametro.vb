' Shows one named parameter taken from each answer a ClassScale raises, and keeps the recent
' values with their matching default-value names in two parallel history lists. OnGotAnswer does
' the work: it takes only every Nth answer, where N is the interception factor, pulls out the
' value through the parser or keeps the whole answer in Complete Rx mode, then appends to the
' history and updates the labels. The owning FormMonitor drives the control through its events:
' Pause stops updates, Play resumes them, and Previous and Next move through the stored history
' while paused, as do the control's own buttons.
Imports System.Windows.Forms

Public Class UCParametro

    Private WithEvents _Scale As ClassScale = Nothing
    ''' <summary>
    ''' _Valore and _DefaultValue hold the last value taken and the name of its default entry. In
    ''' Complete Rx mode _DefaultValue is not reassigned, so it keeps whatever it held before.
    ''' </summary>
    Private _Parametro As String = String.Empty, _Valore As String = String.Empty, _DefaultValue As String = String.Empty
    ''' <summary>
    ''' _History and _HistoryDefault are appended to together and trimmed by the same amount, so one
    ''' index points to the same answer in both lists.
    ''' </summary>
    Private _History As New List(Of String)
    Private _HistoryDefault As New List(Of String)
    ''' <summary>
    ''' -1 means no entry has been stored yet. With an empty history, neither navigation method can
    ''' pass its bounds check.
    ''' </summary>
    Private _CurrentIndex As Integer = -1
    Private WithEvents _FormFather As FormMonitor = Nothing
    Private _InPause As Boolean = False
    Private Const HISTORY_DEPTH As Integer = 1000
    ''' <summary>
    ''' _NRx counts incoming answers. _InterceptionFactor decides which of them get processed, and 1
    ''' means every answer.
    ''' </summary>
    Private _NRx As Integer = 0
    Private _InterceptionFactor As Integer = 1
    Private _IsCompleteRx As Boolean = False

    '=======================================================================
    Public Property FormFather() As FormMonitor
        '=======================================================================
        Get
            Return _FormFather
        End Get
        Set(ByVal value As FormMonitor)
            _FormFather = value

        End Set
    End Property

    '=======================================================================
    Public Property MonitoringScale() As ClassScale
        '=======================================================================
        Get
            Return _Scale
        End Get
        Set(ByVal value As ClassScale)
            _Scale = value
        End Set
    End Property

    '=======================================================================
    Public Property Parametro() As String
        '=======================================================================

        Get
            Return _Parametro
        End Get
        Set(ByVal value As String)
            _Parametro = value
            lblNome.Text = _Parametro & ":"
        End Set
    End Property

    '=======================================================================
    Public Property IsCompleteRx() As Boolean
        '=======================================================================

        Get
            Return _IsCompleteRx
        End Get
        Set(ByVal value As Boolean)
            'cambio formato dell'UC per visualizzazione full length
            If value And Not _IsCompleteRx Then
                ' Going through the Parametro property also updates the label. The non-empty name
                ' also keeps OnGotAnswer from reporting "NO PARAMETER" in this mode.
                Parametro = "Complete Rx"
                ' Only switching the mode on widens the control. For example, 394 becomes 793.
                Me.Width = Me.Width * 2 + 5
            End If

            ' Setting the property back to False only clears the flag. The width and the name stay
            ' as they are.
            _IsCompleteRx = value
        End Set
    End Property

    '=======================================================================
    Public Sub NextInHistory()
        '=======================================================================

        If (_CurrentIndex + 1) < _History.Count And _InPause Then
            _CurrentIndex += 1

            If Not lblValore.Text = _History.Item(_CurrentIndex) Then
                lblValore.BackColor = Color.Red
            Else : lblValore.BackColor = Color.White
            End If

            lblValore.Text = _History.Item(_CurrentIndex)

            ' This checks the length before reading the defaults list, so that list cannot be
            ' indexed past its end even if it were shorter.
            If _HistoryDefault.Count > _CurrentIndex Then
                If Not Label1.Text = _HistoryDefault.Item(_CurrentIndex) Then
                    Label1.BackColor = Color.Red
                Else : Label1.BackColor = Color.White
                End If

                Label1.Text = _HistoryDefault.Item(_CurrentIndex)
            End If
        End If
    End Sub

    '=======================================================================
    Public Sub PreviousInHistory()
        '=======================================================================

        If (_CurrentIndex - 1) > -1 And _InPause Then
            _CurrentIndex -= 1

            If Not lblValore.Text = _History.Item(_CurrentIndex) Then
                lblValore.BackColor = Color.Red
            Else : lblValore.BackColor = Color.White
            End If

            lblValore.Text = _History.Item(_CurrentIndex)

            If _CurrentIndex < _HistoryDefault.Count Then
                If Not Label1.Text = _HistoryDefault.Item(_CurrentIndex) Then
                    Label1.BackColor = Color.Red
                Else : Label1.BackColor = Color.White
                End If

                Label1.Text = _HistoryDefault.Item(_CurrentIndex)
            End If
        End If
    End Sub

    '=======================================================================
    Private Sub cmdPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrev.Click
        '=======================================================================

        PreviousInHistory()

    End Sub

    '=======================================================================
    Private Sub cmdNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNext.Click
        '=======================================================================

        NextInHistory()

    End Sub

    '=======================================================================
    Private Sub OnGotAnswer(ByVal Scale As Object, ByVal Command As String, ByVal Answer As String, ByVal Parser As ClassParser) Handles _Scale.GotAnswer
        '=======================================================================

        _NRx += 1

        ' With a factor of 3, answers 3, 6, 9 and so on are processed and the others are only
        ' counted. While paused, every answer is ignored, so the history stops growing.
        If _NRx Mod _InterceptionFactor = 0 And Not _InPause Then

            Dim AddToHistory As Boolean = False

            If Not String.IsNullOrEmpty(_Parametro) Then
                If _IsCompleteRx Then
                    _Valore = Answer
                    AddToHistory = True
                Else
                    If Not _Scale.Parser Is Nothing Then
                        ' The -1 argument is passed through to GetCommand unchanged. The With
                        ' block reads the Value and the default list of the parameter whose name
                        ' is held in _Parametro.
                        With Parser.GetCommand(Command, -1).GetParameter(_Parametro)
                            _Valore = .Value

                            If .DefaultValuesList.Count > 0 Then

                                ' The current value is matched against the default list, and the
                                ' name of the matching entry is what gets shown in Label1.
                                Dim DefaultVal As ClassParser.ClassParameterDefaultValue = .GetDefaultValueByValue(.Value)
                                ' When no default entry matches, _DefaultValue is cleared.
                                If Not DefaultVal Is Nothing Then _DefaultValue = DefaultVal.Name Else _DefaultValue = ""

                            Else
                                _DefaultValue = ""
                            End If

                            AddToHistory = True
                        End With
                    Else
                        ' Error texts are displayed but never added to history, because
                        ' AddToHistory stays False.
                        _Valore = "NO PARSER"

                    End If

                End If
            Else
                _Valore = "NO PARAMETER"

            End If

            If AddToHistory Then
                _History.Add(_Valore)
                _HistoryDefault.Add(_DefaultValue)

                ' This caps both lists at HISTORY_DEPTH by removing their oldest entries. For
                ' example, at 1001 entries the single entry at index 0 is removed.
                If _History.Count > HISTORY_DEPTH Then
                    _History.RemoveRange(0, _History.Count - HISTORY_DEPTH)
                    _HistoryDefault.RemoveRange(0, _HistoryDefault.Count - HISTORY_DEPTH)
                End If

                ' This keeps the navigation position on the newest entry, so Previous after Pause
                ' starts from the value that was on screen.
                If Not _InPause Then _CurrentIndex = _History.Count - 1

            End If

            If Not _InPause Then
                lblValore.Text = _Valore
                Label1.Text = _DefaultValue
            End If

        End If

        ' When the counter reaches HISTORY_DEPTH, it is set to 1 so that it stays bounded. This
        ' also shifts which later answers pass the modulo test.
        If _NRx = HISTORY_DEPTH Then _NRx = 1
    End Sub

    '=======================================================================
    Private Sub ParentPressedPrevious(sender As FormMonitor) Handles _FormFather.PressedPrevious
        '=======================================================================

        PreviousInHistory()

    End Sub

    '=======================================================================
    Private Sub ParentPressedNext(sender As FormMonitor) Handles _FormFather.PressedNext
        '=======================================================================

        NextInHistory()

    End Sub

    '=======================================================================
    Private Sub ParentPressedPlay(sender As FormMonitor) Handles _FormFather.PressedPlay
        '=======================================================================

        _InPause = False
        ' Only lblValore's highlight is reset. Label1 keeps any red it was given during navigation
        ' until the next navigation step.
        lblValore.BackColor = Color.White

    End Sub

    '=======================================================================
    Private Sub ParentPressedPause(sender As FormMonitor) Handles _FormFather.PressedPause
        '=======================================================================

        _InPause = True

    End Sub

    '=======================================================================
    Private Sub InterceptFactorChanged(sender As FormMonitor, NewFactor As Integer) Handles _FormFather.InterceptFactorChanged
        '=======================================================================

        _InterceptionFactor = NewFactor

    End Sub


End Class
