''' <summary>
''' Recolours a masked text box from its state, in this order of priority: read-only gives
''' SystemColors.Control, numeric content that fails to parse gives ErrorColor, focus with the focus
''' colour enabled gives FocusBackColor, and otherwise the colour set through the shadowing
''' BackColor property is used. The recolouring runs on focus gain and loss, text and read-only
''' changes, and BackColor assignment. Setting FocusBackColor, ErrorColor, EnableFocusBackColor or
''' ContentType takes effect only at the next such event. For numeric content types, KeyPress
''' filters out non-numeric keys, and QueryValue turns the text into a SQL-style literal. The
''' constructor registers the control with Common, and a click in touch-screen mode hands it to
''' Common.ManageKeyboard.
''' </summary>
Public Class SYMaskedTextBox
    Inherits System.Windows.Forms.MaskedTextBox


    Private m_FocusBackColor As Color = Color.Yellow
    Public Property FocusBackColor() As Color
        Get
            Return m_FocusBackColor
        End Get
        Set(ByVal value As Color)
            m_FocusBackColor = value
        End Set
    End Property

    ''' <summary>
    ''' Holds the colour the caller asked for, while the colour actually shown is MyBase.BackColor.
    ''' Reading BackColor therefore returns this stored value, not the error or focus colour
    ''' currently displayed.
    ''' </summary>
    Private m_BackColor As Color = MyBase.BackColor
    Public Shadows Property BackColor() As Color
        Get
            Return m_BackColor
        End Get
        Set(ByVal value As Color)
            m_BackColor = value
            AggiornaBackColor()
        End Set
    End Property

    Public Enum enContentType As Byte
        Text = 1
        IntegerNumbers = 2
        DecimalNumbers = 3
        Time = 4
    End Enum

    Private m_ContentType As enContentType = enContentType.Text
    Public Shadows Property ContentType() As enContentType
        Get
            Return m_ContentType
        End Get
        Set(ByVal value As enContentType)
            m_ContentType = value
        End Set
    End Property

    Private m_EnableFocusBackColor As Boolean = True
    Public Property EnableFocusBackColor() As Boolean
        Get
            Return m_EnableFocusBackColor
        End Get
        Set(ByVal value As Boolean)
            m_EnableFocusBackColor = value
        End Set
    End Property

    ''' <summary>
    ''' Parses the text after Common.DecimalString using the current culture. Empty or unparsable
    ''' text yields 0, because Nothing for a Decimal is 0.
    ''' </summary>
    Public ReadOnly Property DecimalValue() As Decimal
        Get
            Dim temp As Decimal
            temp = Nothing
            If Decimal.TryParse(Common.DecimalString(Me.Text), temp) = False Then
                temp = Nothing
            End If
            Return temp
        End Get
    End Property

    Public ReadOnly Property QueryValue() As String
        Get
            Dim temp As String = String.Empty
            If String.IsNullOrEmpty(Text) Then
                temp = "NULL"
            Else
                Select Case ContentType
                    Case enContentType.Text, enContentType.Time
                        ' Quotes the text and doubles embedded single quotes, so it's becomes
                        ' 'it''s'.
                        temp = "'" & Me.Text.Replace("'", "''") & "'"
                    Case enContentType.DecimalNumbers, enContentType.IntegerNumbers
                        ' Formats with the current culture and then forces a dot, so 12,5 becomes
                        ' "12.5". Unparsable numeric text gives "0".
                        temp = DecimalValue.ToString().Replace(",", ".")
                End Select
            End If
            Return temp
        End Get
    End Property

    Dim m_ErrorColor As Color = Color.Salmon
    Public Property ErrorColor() As Color
        Get
            Return m_ErrorColor
        End Get
        Set(ByVal value As Color)
            m_ErrorColor = value
        End Set
    End Property

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Common.AddTouchScreenManagedControl(Me)

    End Sub

    Private Sub AggiornaBackColor()

        Dim BadValue As Boolean = False
        ' A lone "-" is exempt, so typing a leading minus does not flash the error colour. Colons
        ' are removed before parsing.
        If Not String.IsNullOrEmpty(Me.Text) And Me.Text <> "-" And (Me.ContentType = enContentType.IntegerNumbers Or Me.ContentType = enContentType.DecimalNumbers) Then
            Dim tmpResult As Decimal
            tmpResult = Nothing
            If Decimal.TryParse(Common.DecimalString(Me.Text.Replace(":", "")), tmpResult) = False Then
                BadValue = True
            End If
        End If

        ' Read-only overrides everything, then an invalid value, then focus.
        If Me.ReadOnly Then
            MyBase.BackColor = SystemColors.Control
        Else
            If BadValue Then
                MyBase.BackColor = m_ErrorColor
            Else
                If Me.Focused And m_EnableFocusBackColor Then
                    MyBase.BackColor = m_FocusBackColor
                Else
                    MyBase.BackColor = m_BackColor
                End If
            End If
        End If

    End Sub

    Protected Overrides Sub OnGotFocus(ByVal e As System.EventArgs)
        MyBase.OnGotFocus(e)
        AggiornaBackColor()
    End Sub

    Protected Overrides Sub OnLostFocus(ByVal e As System.EventArgs)
        MyBase.OnLostFocus(e)
        AggiornaBackColor()
    End Sub

    Protected Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        'Force the virtual keyboard to allow only numbers
        MyBase.OnKeyPress(e)

        Dim validkey As Boolean = True
        ' Backspace always passes. For numeric types, "." or "," is rejected for integers and
        ' accepted once for decimals, rewritten to Common.DecimalSeparator. A minus is accepted
        ' only when none is present and the caret is at position 0, and any other non-digit is
        ' rejected. Setting Handled drops the character.
        If e.KeyChar.ToString <> ControlChars.Back Then
            If Me.ContentType = enContentType.DecimalNumbers Or Me.ContentType = enContentType.IntegerNumbers Then
                If e.KeyChar = "." Or e.KeyChar = "," Then
                    Select Case Me.ContentType
                        Case enContentType.IntegerNumbers
                            validkey = False
                        Case enContentType.DecimalNumbers
                            If Me.Text.Contains(Common.DecimalSeparator) Then validkey = False Else e.KeyChar = Common.DecimalSeparator
                    End Select
                ElseIf e.KeyChar = "-" Then
                    If Me.Text.Contains("-") Then
                        validkey = False
                    ElseIf Me.SelectionStart > 0 Then
                        validkey = False
                    End If
                ElseIf Char.IsNumber(e.KeyChar) = False Then
                    validkey = False
                End If
            End If
            If validkey = False Then e.Handled = True
        End If
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As System.EventArgs)
        MyBase.OnTextChanged(e)
        AggiornaBackColor()
    End Sub

    Protected Overrides Sub OnReadOnlyChanged(ByVal e As System.EventArgs)
        MyBase.OnReadOnlyChanged(e)
        AggiornaBackColor()
    End Sub

    Public Sub SetTouchScreen(ByVal IsTouchScreen As Boolean)

    End Sub

    ''' <summary>
    ''' Runs after the base click handling, and passes both this control and its parent to
    ''' Common.ManageKeyboard.
    ''' </summary>
    Protected Overrides Sub OnMouseClick(e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseClick(e)
        If Common.TouchScreenMode Then
            'Mostro la tastiera dop che è stato premuto
            Common.ManageKeyboard(Me, Me.Parent)
        End If
    End Sub


End Class
