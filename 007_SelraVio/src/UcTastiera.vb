' Implements an on-screen keyboard control whose SYButton keys sit in two panels, the main
' pnlKeyboard and the alternate pnlKeyboardSpecial, and turns their clicks into events carrying
' the typed character or a delete or enter signal. On load every key in both panels is wired to
' one dispatcher, KeyPressed, plus mouse-down and mouse-up handlers that drive auto-repeat through
' the TButtonPress timer. Setting a property restyles the keys: inner margin and round shape walk
' every panel, while case and keyboard type rewrite captions or enable only the keys that layout
' allows. Repeat state lives in the press flag, press time and current-button fields, set on
' mouse-down and cleared on mouse-up.
Imports System.ComponentModel
Partial Public Class UcTastiera
    Inherits System.Windows.Forms.UserControl

#Region " TYPE DECLARATION "
    ''' <summary>
    ''' Selects which keys AggiornaTipoTastiera enables; only AlphaNumericFull leaves the change key
    ''' and the special panel usable.
    ''' </summary>
    Enum eKeyboardType
        AlphaNumericFull = 0
        Numeric = 1
        NumericOnlyInteger = 2
        AlphanumericBase = 3
    End Enum

    Public Delegate Sub KeyboardButtonDeletePressedEventHandler(ByVal sender As Object)
    Public Delegate Sub KeyboardButtonEnterPressedEventHandler(ByVal sender As Object)
    Public Delegate Sub KeyboardButtonPressedEventHandler(ByVal sender As Object, ByVal key As Char)
#End Region

#Region " VARIABLE LOCAL "
    ''' <summary>
    ''' Set by ButtonDown and cleared by ButtonUp; the timer tick repeats the key only while it is
    ''' true.
    ''' </summary>
    Private _isButtonDown As Boolean = False
    ''' <summary>
    ''' Moment of the current press, reset to MinValue on release; the tick measures held time from
    ''' it with DateDiff in seconds.
    ''' </summary>
    Private _ButtonDownTime As DateTime = Date.MinValue
    Private _Keyboard_InnerMargin As Integer = 0
    Private _Keyboard_IsRoundButton As Boolean = False
    ''' <summary>
    ''' Held time that must be exceeded before repeat speeds up. The tick compares it against a
    ''' whole number of seconds, so the default 0.2 is passed only once DateDiff reports at least 1:
    ''' 0 &gt; 0.2 is false, 1 &gt; 0.2 is true.
    ''' </summary>
    Private _KeyboardSpeedPressSeconds As Decimal = 0.2D
    Private _UpperCase As Boolean = True
    Private _KeyboardType As eKeyboardType = eKeyboardType.AlphaNumericFull
#End Region

    Public Sub New()
        InitializeComponent()
        ' UserPaint with double buffering lets the control draw itself without flicker,
        ' SupportsTransparentBackColor allows a transparent background, and UpdateStyles applies
        ' the new styles at once.
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer, True)
        Me.UpdateStyles()
    End Sub

#Region " PROPERTY "

    <Browsable(True)> _
    Public Property Keyboard_InnerMargin() As Integer
        Get
            Return _Keyboard_InnerMargin
        End Get
        Set(ByVal value As Integer)
            _Keyboard_InnerMargin = value
            UpdateInnerMargin()
        End Set
    End Property
    <Browsable(True)> _
    Public Property Keyboard_IsRoundButton() As Boolean
        Get
            Return _Keyboard_IsRoundButton
        End Get
        Set(ByVal value As Boolean)
            _Keyboard_IsRoundButton = value
            UpdateToundButton()
        End Set
    End Property
    Public Property Keyboard_SpeedPressSeconds() As Decimal
        Get
            Return _KeyboardSpeedPressSeconds
        End Get
        Set(ByVal value As Decimal)
            _KeyboardSpeedPressSeconds = value
        End Set
    End Property
    <Browsable(True)> _
    Public Property Keyboard_Maiusc() As Boolean
        Get
            Return _UpperCase
        End Get
        Set(ByVal value As Boolean)
            ' The field is stored before ChangeChar runs, and the shift key turns Silver while
            ' upper case is on so its state stays visible.
            _UpperCase = value
            ChangeChar(value)
            If value Then
                cmdMaiusc.ButtonColor = Color.Silver
            Else
                cmdMaiusc.ButtonColor = Color.WhiteSmoke
            End If

            ' Refresh repaints synchronously so every recaptioned key shows its new text
            ' immediately.
            Me.Refresh()
        End Set
    End Property
    <Browsable(True)> _
    Public Property Keyboard_Type() As eKeyboardType
        Get
            Return _KeyboardType
        End Get
        Set(ByVal value As eKeyboardType)
            _KeyboardType = value
            AggiornaTipoTastiera(_KeyboardType)
        End Set
    End Property

#End Region


#Region " ADDITIONAL EVENT "
#End Region

#Region " PRIVATE PROCEDURE "

    Private Sub UpdateInnerMargin()
        Dim gridMargin As New Padding
        gridMargin.All = _Keyboard_InnerMargin

        ' Every direct child of the control is cast to Panel here, so only panels may sit at the
        ' top level; the same margin goes on all four sides of every key in every panel.
        For Each pnl As Panel In Me.Controls
            For Each btn As Control In pnl.Controls
                If TypeOf btn Is SYButton Then
                    DirectCast(btn, SYButton).Margin = gridMargin
                End If
            Next
        Next

        Me.Invalidate()
    End Sub
    Private Sub UpdateToundButton()

        ' Same walk as UpdateInnerMargin, pushing the round-button flag to every key in every
        ' panel.
        For Each pnl As Panel In Me.Controls
            For Each btn As Control In pnl.Controls
                If TypeOf btn Is SYButton Then
                    DirectCast(btn, SYButton).isRoundButton = Keyboard_IsRoundButton
                End If
            Next
        Next

        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Keys are matched by name, so digit keys must keep names starting with btnNum to stay usable
    ''' in the numeric layouts.
    ''' </summary>
    Private Sub AggiornaTipoTastiera(ByVal type As eKeyboardType)
        For Each btn As Control In pnlKeyboard.Controls
            If TypeOf btn Is SYButton Then

                Select Case type
                    Case eKeyboardType.AlphaNumericFull
                        btn.Enabled = True

                    Case eKeyboardType.Numeric, eKeyboardType.NumericOnlyInteger
                        ' Only one decimal key is kept, chosen by Common.DecimalSeparator(): when
                        ' it returns "," btnVirgola stays enabled and btnPunto is disabled,
                        ' otherwise the reverse.
                        If btn.Name.StartsWith("btnNum") Or btn.Name = btnDelete1.Name Or btn.Name = btnEnter1.Name Or IIf(Common.DecimalSeparator() = ",", btn.Name = btnVirgola.Name, btn.Name = btnPunto.Name) Then
                            btn.Enabled = True
                        Else
                            btn.Enabled = False
                        End If
                        ' Integer mode runs the numeric rule first and then turns off both decimal
                        ' keys, whichever one that rule had just enabled.
                        If type = eKeyboardType.NumericOnlyInteger Then
                            If btn.Name = btnVirgola.Name Or btn.Name = btnPunto.Name Then
                                btn.Enabled = False
                            End If
                        End If

                    Case eKeyboardType.AlphanumericBase
                        If btn.Name = cmdChange1.Name Then
                            btn.Enabled = False
                        Else
                            btn.Enabled = True
                        End If

                End Select
                btn.Invalidate()
            End If
        Next

        ' The special panel is disabled before the switch and re-enabled only for the full layout,
        ' and pnlKeyboard is then brought forward so a type change never leaves the special panel
        ' on top.
        pnlKeyboardSpecial.Enabled = False
        Select Case type

            Case eKeyboardType.AlphaNumericFull
                cmdChange1.Enabled = True
                pnlKeyboardSpecial.Enabled = True

            Case Else
                cmdChange1.Enabled = False
                pnlKeyboardSpecial.Enabled = False
        End Select
        pnlKeyboard.BringToFront()
        Me.Invalidate()
    End Sub
    ''' <summary>
    ''' Recaptions main-panel keys for the chosen case; digit, delete, enter and change keys are
    ''' skipped so their captions never change.
    ''' </summary>
    Private Sub ChangeChar(ByVal Maiusc As Boolean)
        For Each btn As Control In pnlKeyboard.Controls
            If TypeOf btn Is SYButton Then
                Dim btn1 As SYButton = btn
                If Maiusc Then
                    If Not (btn1.Name.StartsWith("btnNum") Or btn1.Name = btnDelete1.Name Or btn1.Name = btnEnter1.Name Or btn1.Name = cmdChange1.Name) Then
                        btn1.Text = btn1.Text.ToUpper
                    End If
                    ' In upper case the comma and period keys become semicolon and colon with a
                    ' grey gradient, and lower case restores the punctuation and the blue
                    ' gradient, like a shift key.
                    If btn1.Name = btnVirgola.Name Then
                        btn1.Text = ";"
                        btn1.ButtonColor = System.Drawing.Color.WhiteSmoke
                        btn1.ButtonColorGradient = System.Drawing.Color.Silver
                    End If
                    If btn1.Name = btnPunto.Name Then
                        btn1.Text = ":"
                        btn1.ButtonColor = System.Drawing.Color.WhiteSmoke
                        btn1.ButtonColorGradient = System.Drawing.Color.Silver
                    End If

                Else

                    If Not (btn1.Name.StartsWith("btnNum") Or btn1.Name = btnDelete1.Name Or btn1.Name = btnEnter1.Name Or btn1.Name = cmdChange1.Name) Then
                        btn1.Text = btn1.Text.ToLower
                    End If
                    If btn1.Name = btnVirgola.Name Then
                        btn1.Text = ","
                        btn1.ButtonColor = System.Drawing.Color.Azure
                        btn1.ButtonColorGradient = System.Drawing.Color.LightSkyBlue
                    End If
                    If btn1.Name = btnPunto.Name Then
                        btn1.Text = "."
                        btn1.ButtonColor = System.Drawing.Color.Azure
                        btn1.ButtonColorGradient = System.Drawing.Color.LightSkyBlue
                    End If
                End If
                btn1.Invalidate()
            End If
        Next
    End Sub

#End Region

#Region " GESTIONE TASTI "
    ''' <summary>
    ''' Single dispatcher for every key in both panels: delete, space and enter are matched by name
    ''' across both panels, shift and panel switching are handled inside the control, and any other
    ''' key sends its caption.
    ''' </summary>
    Private Sub KeyPressed(ByVal sender As Object, ByVal e As EventArgs)
        Dim btn As SYButton = DirectCast(sender, SYButton)
        Select Case btn.Name
            Case btnDelete1.Name, btnDelete2.Name
                ' BUTTON DELETE PRESSED
                RaiseEvent KeyboardButtonDeletePressed(sender)
            Case btnSpace1.Name, btnSpace2.Name
                ' BUTTON SPACE
                RaiseEvent KeyboardButtonPressed(sender, Chr(32))
            Case btnEnter1.Name, btnEnter2.Name
                ' BUTTON ENTER
                RaiseEvent KeyboardButtonEnterPressed(sender)

            Case cmdMaiusc.Name
                ' MAIUSC / MINUSC
                Keyboard_Maiusc = Not Keyboard_Maiusc
            Case cmdChange1.Name
                ' The two change keys swap which panel lies on top, so only one layout is visible
                ' at a time.
                pnlKeyboardSpecial.BringToFront()
                pnlKeyboard.SendToBack()
            Case cmdChange2.Name
                pnlKeyboardSpecial.SendToBack()
                pnlKeyboard.BringToFront()

            Case Else
                ' Sends the first character of the caption, so letters arrive in whatever case
                ' ChangeChar last set.
                RaiseEvent KeyboardButtonPressed(sender, CChar(btn.Text))

        End Select

    End Sub


    ''' <summary>
    ''' Handlers are attached once at load, so keys added to either panel afterwards raise no
    ''' events. Click and DoubleClick both go to KeyPressed so a quick second tap also types.
    ''' </summary>
    Private Sub UcTastiera_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        For Each btn As Control In pnlKeyboard.Controls
            If TypeOf btn Is SYButton Then
                AddHandler btn.Click, AddressOf KeyPressed
                AddHandler btn.DoubleClick, AddressOf KeyPressed
                AddHandler btn.MouseDown, AddressOf ButtonDown
                AddHandler btn.MouseUp, AddressOf ButtonUp
            End If
        Next
        For Each btn As Control In pnlKeyboardSpecial.Controls
            If TypeOf btn Is SYButton Then
                AddHandler btn.Click, AddressOf KeyPressed
                AddHandler btn.DoubleClick, AddressOf KeyPressed
                AddHandler btn.MouseDown, AddressOf ButtonDown
                AddHandler btn.MouseUp, AddressOf ButtonUp
            End If
        Next

    End Sub

    Private Sub ButtonDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        _isButtonDown = True
        _CurrentButtonDown = CType(sender, SYButton)
        ' The press time lets the tick decide when to switch from the 200 ms rate to the 50 ms
        ' rate.
        _ButtonDownTime = Now

        ' Stopping first restarts the countdown, so each new press waits the full slow interval
        ' before its first repeat.
        TButtonPress.Enabled = False
        TButtonPress.Interval = 200
        If TButtonPress.Enabled = False Then
            TButtonPress.Enabled = True
        End If
    End Sub

    Private Sub ButtonUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Clearing the flag does not stop the timer here; the next tick sees it false, stops the
        ' timer and restores the slow interval.
        _isButtonDown = False
        _CurrentButtonDown = Nothing
        _ButtonDownTime = Date.MinValue
    End Sub

    Private Sub TButtonPress_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TButtonPress.Tick

        If _isButtonDown Then
            ' While held, each tick re-sends the key through KeyPressed with no event arguments,
            ' which the dispatcher never reads; repeats come every 200 ms until the held time
            ' exceeds Keyboard_SpeedPressSeconds, then every 50 ms.
            KeyPressed(_CurrentButtonDown, Nothing)
            Dim sec As Long = DateDiff(DateInterval.Second, _ButtonDownTime, Now)
            If New Decimal(sec) > _KeyboardSpeedPressSeconds Then
                TButtonPress.Interval = 50
            End If
        Else
            TButtonPress.Enabled = False
            TButtonPress.Interval = 200
        End If
    End Sub

#End Region


End Class
