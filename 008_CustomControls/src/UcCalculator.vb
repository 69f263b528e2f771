' Implements a four-function calculator user control whose button handlers build a running history
' of operands and operators, then fold it left to right into a result. Digit and separator clicks
' grow the operand being typed through AddDisplayNumber. Operator clicks push that operand and the
' operator into the history and show the running total. The result button closes the history with
' a Total marker followed by the computed value. Boolean flags shared by all handlers decide
' whether the next digit starts a new operand, whether a repeated operator is ignored and whether
' input after a result starts over; RefreshDisplay redraws after each change.
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Public Class UcCalculator

#Region " PRIVATE VAR "

    ''' <summary>
    ''' Backed by Byte and stored boxed in _history next to Decimal operands, which is how Calculate
    ''' and HistoryToString tell operators from numbers; Total and Operation_Error act as markers
    ''' there rather than arithmetic.
    ''' </summary>
    Private Enum eOperationType As Byte
        None = 0
        Sum = 1
        Difference = 2
        Moltiplicator = 3
        Division = 4
        Total = 5
        Operation_Error = 6
    End Enum

    Private ReadOnly LED_ON_COLOR As Color = Color.DeepSkyBlue

    ''' <summary>
    ''' Drives which LED is lit; once it becomes Operation_Error only RestoreDefault sets it back,
    ''' so the error lasts until Cancel or the first digit after a result.
    ''' </summary>
    Private _operation As eOperationType = eOperationType.None
    Private _currentResult As Decimal = 0
    ''' <summary>
    ''' The operand being typed and also what the display shows, so the operator handlers overwrite
    ''' it with the running total.
    ''' </summary>
    Private _tempNumber As Decimal = 0
    Private _mustAddSeparator As Boolean = False
    ''' <summary>
    ''' Set after an operator so the next digit starts a fresh operand instead of extending the
    ''' running total shown.
    ''' </summary>
    Private _mustClear As Boolean = False
    ''' <summary>
    ''' Set after an operator press so pressing an operator again before any digit does not push the
    ''' same operand a second time.
    ''' </summary>
    Private _lockedOperation As Boolean = False
    ''' <summary>
    ''' Set by the result button; the next digit then discards everything, while the next operator
    ''' continues from the result.
    ''' </summary>
    Private _mustRestart As Boolean = False
    ''' <summary>
    ''' Holds alternating Decimal operands and eOperationType values, e.g. 5, Sum, 3, Total, 8 after
    ''' pressing 5 + 3 =.
    ''' </summary>
    Private _history As New List(Of Object)
    Private _showHistory As Boolean = False
    ''' <summary>
    ''' Kept so the previously chosen display font can be disposed once OnSizeChanged picks a new
    ''' size.
    ''' </summary>
    Private _displayFont As Font = Nothing

#End Region

#Region " PROPERTY "

    ''' <summary>
    ''' Recomputed from the history on each read; a division by zero here also switches the control
    ''' into the error state without redrawing it.
    ''' </summary>
    Public ReadOnly Property Total() As Decimal
        Get
            Return Calculate()
        End Get
    End Property

    <System.ComponentModel.Browsable(True)>
    Public Property ShowHistory As Boolean
        Get
            Return _showHistory
        End Get
        Set(value As Boolean)
            _showHistory = value
            ' Redraws at once so the history line appears or clears as soon as the property
            ' changes.
            RefreshDisplay()
        End Set
    End Property

#End Region

#Region " NEW "

    ''' <summary>
    ''' InitializeComponent must run first because the event wiring and the separator caption touch
    ''' designer-created buttons; RestoreDefault then shows the initial zero.
    ''' </summary>
    Sub New()
        InitializeComponent()
        InitializeEvents()
        btnDecimalSeparator.Text = Common.DecimalSeparator
        RestoreDefault()
    End Sub

    Private Sub InitializeEvents()
        For n As Integer = 0 To 9
            ' Looks up btn0 to btn9 among the panel's direct children only, and the (0) index
            ' throws if one is missing; DoubleClick goes to the same handler so a fast second tap
            ' reported as a double click still adds a digit.
            AddHandler TableLayoutPanelOptimized1.Controls.Find("btn" & n, False)(0).Click, AddressOf btnNumber_Click
            AddHandler TableLayoutPanelOptimized1.Controls.Find("btn" & n, False)(0).DoubleClick, AddressOf btnNumber_Click
        Next
    End Sub

#End Region

#Region " UTILITY "

    Private Sub RestoreDefault()
        _operation = eOperationType.None
        _currentResult = 0
        _tempNumber = 0
        _mustAddSeparator = False
        _history = New List(Of Object)
        RefreshDisplay()
    End Sub

    Public Sub AddDisplayNumber(value As String)
        Try
            ' A digit right after a result discards the whole previous calculation.
            If _mustRestart Then
                RestoreDefault()
            End If
            If _mustClear Then
                _tempNumber = 0
            End If
            If _mustAddSeparator Then
                ' Digits are appended as text and converted back to Decimal implicitly: 12 with
                ' "3" gives 123, and with the separator armed gives 12.3. A digit string too large
                ' for Decimal makes the conversion throw, which lands in the Catch.
                _tempNumber = _tempNumber & Common.DecimalSeparator & value
            Else
                _tempNumber = _tempNumber.ToString & value
            End If
        Catch ex As Exception
            _operation = eOperationType.Operation_Error
        End Try
        ' Cleared even after a failure, so an armed separator and a pending clear apply to one
        ' digit only.
        _mustAddSeparator = False
        _mustClear = False
        RefreshDisplay()
    End Sub

    Private Sub RefreshDisplay()
        ' All LEDs are reset first so that at most one is lit after the Select.
        lblErrorLed.Visible = False
        lblLedSum.BackColor = Color.Transparent
        lblLedDifference.BackColor = Color.Transparent
        lblLedMoltiplicator.BackColor = Color.Transparent
        lblLedDivision.BackColor = Color.Transparent
        Select Case _operation
            Case eOperationType.None
            Case eOperationType.Sum : lblLedSum.BackColor = LED_ON_COLOR
            Case eOperationType.Difference : lblLedDifference.BackColor = LED_ON_COLOR
            Case eOperationType.Moltiplicator : lblLedMoltiplicator.BackColor = LED_ON_COLOR
            Case eOperationType.Division : lblLedDivision.BackColor = LED_ON_COLOR
            Case eOperationType.Operation_Error : lblErrorLed.Visible = True
        End Select
        ' Parsed as (_operation = Operation_Error) = False; in the error state the display keeps
        ' its last text instead of showing _tempNumber.
        If _operation = eOperationType.Operation_Error = False Then
            lblDisplay.Text = _tempNumber
        End If
        If _showHistory Then
            lblHistory.Text = HistoryToString()
        Else
            lblHistory.Text = String.Empty
        End If
    End Sub

    Private Function Calculate() As Decimal
        Dim successiveOperation As eOperationType = eOperationType.None
        Dim res As Decimal = 0
        ' Folds the history strictly left to right with no operator precedence: 2, Sum, 3,
        ' Moltiplicator, 4 gives (2 + 3) × 4 = 20. The first operand seeds res and is skipped in
        ' the loop because no operator precedes it, and an operator with no number after it has no
        ' effect.
        If _history.Count > 0 Then
            If Common.isNumber(_history(0)) Then
                res = _history(0)
            End If
            Try
                For Each item As Object In _history
                    If TypeOf item Is eOperationType Then
                        successiveOperation = CByte(item)
                    ElseIf TypeOf item Is Decimal Then
                        Dim decItem As Decimal = item
                        Select Case successiveOperation
                            Case eOperationType.None
                            Case eOperationType.Sum : res += decItem
                            Case eOperationType.Difference : res -= decItem
                            Case eOperationType.Moltiplicator : res *= decItem
                            Case eOperationType.Division : res /= decItem
                            ' Stopping here keeps the value stored after the Total marker from
                            ' being folded in again, so a later call returns that same result.
                            Case eOperationType.Total, eOperationType.Operation_Error
                                Exit For
                        End Select
                    End If
                Next
            Catch ex As Exception
                ' Division by zero or Decimal overflow lands here; res keeps the partial value
                ' reached before the failing step.
                _operation = eOperationType.Operation_Error
            End Try
        End If
        Return res
    End Function

    Private Function HistoryToString() As String
        Dim res As String = String.Empty
        ' Turns 5, Sum, 3, Total, 8 into "5 + 3 = 8"; the space added after each item is trimmed
        ' at the end.
        For Each item As Object In _history
            If TypeOf item Is eOperationType Then
                Select Case CByte(item)
                    Case eOperationType.Sum : res &= "+ "
                    Case eOperationType.Difference : res &= "- "
                    Case eOperationType.Moltiplicator : res &= "x "
                    Case eOperationType.Division : res &= "/ "
                    Case eOperationType.Total : res &= "= "
                    Case eOperationType.Operation_Error : res &= "ERROR "
                End Select
            ElseIf TypeOf item Is Decimal Then
                res &= CDec(item) & " "
            End If
        Next
        res = res.Trim()
        Return res
    End Function

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' Double buffering and these styles reduce flicker on repaint and resize; UpdateStyles
        ' applies them to the already created window.
        DoubleBuffered = True
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.Selectable Or ControlStyles.SupportsTransparentBackColor, True)
        UpdateStyles()
    End Sub

    Protected Overrides ReadOnly Property CreateParams As CreateParams
        Get
            ' Adds the WS_EX_COMPOSITED extended style (0x02000000) so Windows paints this control
            ' and all its children off-screen in one pass, which cuts flicker while the button
            ' grid resizes. It is only added when the version is at least 6.1.
            If Environment.OSVersion.Version >= New Version(6, 1) Then
                Dim cp As CreateParams = MyBase.CreateParams
                cp.ExStyle = cp.ExStyle Or &H2000000
                Return cp
            Else
                Return MyBase.CreateParams
            End If
        End Get
    End Property

    Protected Overrides Sub OnSizeChanged(e As EventArgs)
        MyBase.OnSizeChanged(e)
        ' Picks the largest even size from 100 down to 2 at which twenty zeros fit within both the
        ' width and height of the display label, so a twenty-character number stays visible; if no
        ' size fits, the font is left unchanged.
        Using g As Graphics = lblDisplay.CreateGraphics
            Dim strToMeasure As String = "00000000000000000000"
            For n As Integer = 100 To 2 Step -2
                Using testFont As New Font(lblDisplay.Font.FontFamily, n, lblDisplay.Font.Style)
                    If g.MeasureString(strToMeasure, testFont).Width < lblDisplay.Width Then
                        If g.MeasureString(strToMeasure, testFont).Height < lblDisplay.Height Then
                            Dim oldFont As Font = _displayFont
                            ' testFont is disposed when its Using block ends, so a clone is kept;
                            ' the old font is disposed only after the label has switched away from
                            ' it.
                            _displayFont = CType(testFont.Clone, Font)
                            lblDisplay.Font = _displayFont
                            If oldFont IsNot Nothing Then oldFont.Dispose()
                            Exit For
                        End If
                    End If
                End Using
            Next
        End Using
    End Sub

#End Region

#Region " CONTROL EVENTS "

    Private Sub pnlDisplay_Paint(sender As Object, e As PaintEventArgs) Handles pnlDisplay.Paint
        ' Paints the display panel with a vertical gradient from dark grey at the top to black at
        ' the bottom.
        Using lg As New LinearGradientBrush(pnlDisplay.ClientRectangle, Color.FromArgb(80, 80, 80), Color.Black, LinearGradientMode.Vertical)
            e.Graphics.FillRectangle(lg, pnlDisplay.ClientRectangle)
        End Using
    End Sub

    Private Sub btnNumber_Click(sender As Object, e As EventArgs)
        ' Every digit button is expected to be a ButtonCorner whose caption is the digit to
        ' append.
        Dim btn As ButtonCorner = sender
        AddDisplayNumber(btn.Text)
        ' A new digit unlocks the operators so the next one pushes this operand, and it ends the
        ' after-result state.
        _lockedOperation = False
        _mustRestart = False

    End Sub

    Private Sub btnDecimalSeparator_Click(sender As Object, e As EventArgs) Handles btnDecimalSeparator.Click, btnDecimalSeparator.DoubleClick
        ' This only arms the separator. It is appended together with the next digit, and it is
        ' ignored if the operand being typed already contains one.
        If lblDisplay.Text.Contains(Common.DecimalSeparator) = False OrElse _mustClear Then
            ' Also allowed when _mustClear is set, because after an operator the display still
            ' shows the running total, whose separator belongs to the old operand.
            _mustAddSeparator = True
            _lockedOperation = False
            _mustRestart = False
        End If
    End Sub

    Private Sub btnPlus_Click(sender As Object, e As EventArgs) Handles btnPlus.Click
        ' Example: 5 + 3 + pushes 5, Sum, 3, Sum and shows 8 as the running total; pressing +
        ' again straight away is locked and only relights the LED.
        ContinueFromResult()
        If _lockedOperation = False Then
            _history.Add(_tempNumber)
            _history.Add(eOperationType.Sum)
            _tempNumber = Calculate()
            _mustClear = True
        End If
        _lockedOperation = True
        If _operation <> eOperationType.Operation_Error Then
            _operation = eOperationType.Sum
        End If
        RefreshDisplay()
    End Sub

    ''' <summary>
    ''' Same steps as btnPlus_Click with Difference; a locked press changes only _operation, so the
    ''' operator already in the history stays the one Calculate uses.
    ''' </summary>
    Private Sub btnMinus_Click(sender As Object, e As EventArgs) Handles btnMinus.Click
        ContinueFromResult()
        If _lockedOperation = False Then
            _history.Add(_tempNumber)
            _history.Add(eOperationType.Difference)
            _tempNumber = Calculate()
            _mustClear = True
        End If
        _lockedOperation = True
        If _operation <> eOperationType.Operation_Error Then
            _operation = eOperationType.Difference
        End If
        RefreshDisplay()
    End Sub

    ''' <summary>
    ''' Same steps as btnPlus_Click with Moltiplicator.
    ''' </summary>
    Private Sub btnMoltiplicator_Click(sender As Object, e As EventArgs) Handles btnMoltiplicator.Click
        ContinueFromResult()
        If _lockedOperation = False Then
            _history.Add(_tempNumber)
            _history.Add(eOperationType.Moltiplicator)
            _tempNumber = Calculate()
            _mustClear = True
        End If
        _lockedOperation = True
        If _operation <> eOperationType.Operation_Error Then
            _operation = eOperationType.Moltiplicator
        End If
        RefreshDisplay()
    End Sub

    ''' <summary>
    ''' Same steps with Division; a zero divisor is only met by Calculate when the next operator or
    ''' the result button pushes it, which then sets the error state.
    ''' </summary>
    Private Sub btnDivision_Click(sender As Object, e As EventArgs) Handles btnDivision.Click
        ContinueFromResult()
        If _lockedOperation = False Then
            _history.Add(_tempNumber)
            _history.Add(eOperationType.Division)
            _tempNumber = Calculate()
            _mustClear = True
        End If
        _lockedOperation = True
        If _operation <> eOperationType.Operation_Error Then
            _operation = eOperationType.Division
        End If
        RefreshDisplay()
    End Sub

    ''' <summary>
    ''' An operator right after "=" goes on from the result instead of losing it at the next digit.
    ''' </summary>
    Private Sub ContinueFromResult()
        ' Calculate stops at the Total marker and returns the stored result, e.g. 8, which the
        ' caller then pushes as the first item of a fresh history; after an error nothing is
        ' carried over.
        If _mustRestart AndAlso _operation <> eOperationType.Operation_Error Then
            _tempNumber = Calculate()
            _history = New List(Of Object)
            _lockedOperation = False
            _mustRestart = False
        End If
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        ' Clears operands, operator and history and redraws, which also leaves the error state.
        RestoreDefault()
    End Sub

    Private Sub btnResult_Click(sender As Object, e As EventArgs) Handles btnResult.Click
        If _operation <> eOperationType.None OrElse _operation <> eOperationType.Operation_Error Then
            ' Replays the pending operator's handler to push the last operand and update the
            ' running total; if operators are locked nothing more is pushed, so 5 + = uses only 5.
            Select Case _operation
                Case eOperationType.Sum : btnPlus_Click(Me, Nothing)
                Case eOperationType.Difference : btnMinus_Click(Me, Nothing)
                Case eOperationType.Moltiplicator : btnMoltiplicator_Click(Me, Nothing)
                Case eOperationType.Division : btnDivision_Click(Me, Nothing)
            End Select
        End If
        ' With no pending operator the typed number alone becomes the history; otherwise the
        ' operator just pushed at the end becomes the Total marker, turning 5, Sum, 3, Sum into 5,
        ' Sum, 3, Total.
        If _operation = eOperationType.None Then
            _history = New List(Of Object) From {_tempNumber, eOperationType.Total}
        ElseIf _history.Count > 0 Then
            _history(_history.Count - 1) = eOperationType.Total
        End If
        If _operation <> eOperationType.Operation_Error Then
            ' Appends the computed value after Total, giving 5, Sum, 3, Total, 8, and clears the
            ' pending operator.
            _history.Add(Calculate)
            _operation = eOperationType.None
        Else
            _history.Add(eOperationType.Operation_Error)
        End If
        _mustRestart = True
        RefreshDisplay()
    End Sub

#End Region

End Class
