' Extends a text box so that its background colour reflects its state and, for numeric content
' types, typing is filtered. AggiornaBackColor picks among the read-only, error, focus and normal
' colours; it runs on focus changes, text changes, read-only changes and BackColor assignment.
' QueryValue turns the text into an SQL literal. The constructor registers the box with
' AddTouchScreenManagedControl, and DisableTouchSwitch removes it; clicks and balloon-tip messages
' act differently when TouchScreenMode is on.
Imports System.Security.Permissions

Public Class SYTextBox
    Private Const EM_SHOWBALLOONTIP As Integer = &H1503
    Private m_FocusBackColor As Color = Color.Yellow
    ''' <summary>
    ''' Captures the base colour at construction as the "normal" colour, which is the one shown when
    ''' no other state applies.
    ''' </summary>
    Private m_BackColor As Color = MyBase.BackColor
    Private m_ContentType As enContentType = enContentType.Text
    Private m_EnableFocusBackColor As Boolean = True
    Private m_ErrorColor As Color = Color.Salmon
    Enum enContentType As Byte
        Text = 1
        IntegerNumbers = 2
        DecimalNumbers = 3
        ' The types below, which 005 names, take any text, as Text does.
        Testo = 4
        All = 5
        Numeric = 6
        Alfanumeric = 7
        AlphaNumeric = 8
        TextAndNumber = 9
        ElementName = 10
    End Enum
    Public Property FocusBackColor() As Color
        Get
            Return m_FocusBackColor
        End Get
        Set(ByVal value As Color)
            m_FocusBackColor = value
        End Set
    End Property

    ''' <summary>
    ''' Shadows the base property: the getter returns the stored normal colour rather than the
    ''' colour on screen, and the setter reapplies the state colour at once.
    ''' </summary>
    Public Overloads Property BackColor() As Color
        Get
            Return m_BackColor
        End Get
        Set(ByVal value As Color)
            m_BackColor = value
            AggiornaBackColor()
        End Set
    End Property

    Public Property ContentType() As enContentType
        Get
            Return m_ContentType
        End Get
        Set(ByVal value As enContentType)
            m_ContentType = value
        End Set
    End Property

    Public Property EnableFocusBackColor() As Boolean
        Get
            Return m_EnableFocusBackColor
        End Get
        Set(ByVal value As Boolean)
            m_EnableFocusBackColor = value
        End Set
    End Property

    Public ReadOnly Property DecimalValue() As Decimal
        Get
            ' Decimal's Nothing is 0, so the value is 0 whenever the text fails to parse,
            ' including when it is empty.
            Dim d As Decimal = Nothing
            If Not Decimal.TryParse(DecimalString(Me.Text), d) Then d = Nothing
            Return d
        End Get
    End Property

    Public ReadOnly Property QueryValue As String
        Get
            Dim oRetVal As String = String.Empty
            ' Empty text becomes the unquoted SQL keyword NULL.
            If String.IsNullOrEmpty(Me.Text) Then
                oRetVal = "NULL"
            Else
                Select Case Me.ContentType
                    Case enContentType.IntegerNumbers, enContentType.DecimalNumbers
                        ' Decimal.ToString follows the current culture, so a comma separator is
                        ' swapped for a dot; text that does not parse yields "0".
                        oRetVal = Me.DecimalValue.ToString.Replace(",", ".")
                    Case Else
                        ' Every other content type is quoted, with inner single quotes doubled;
                        ' for example, it's becomes 'it''s'.
                        oRetVal = "'" & Me.Text.Replace("'", "''") & "'"
                End Select
            End If
            Return oRetVal
        End Get
    End Property

    Public Property ErrorColor() As Color
        Get
            Return m_ErrorColor
        End Get
        Set(ByVal value As Color)
            m_ErrorColor = value
        End Set
    End Property

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        AddTouchScreenManagedControl(Me)

    End Sub

    Private Sub AggiornaBackColor()
        Dim oIsError As Boolean = False

        ' Empty text and a lone "-" count as valid, so that a negative number can be typed without
        ' the box turning to the error colour.
        If Not String.IsNullOrEmpty(Me.Text) And Me.Text <> "-" Then
            Select Case Me.ContentType
                Case enContentType.IntegerNumbers, enContentType.DecimalNumbers
                    Dim dChk As Decimal = Nothing
                    If Not Decimal.TryParse(DecimalString(Me.Text), dChk) Then
                        oIsError = True
                    End If
            End Select
        End If

        ' Priority runs from read-only, to error, to focus, to normal; an invalid number keeps the
        ' error colour even while focused.
        If Me.ReadOnly Then
            MyBase.BackColor = SystemColors.Control
        ElseIf oIsError Then
            MyBase.BackColor = Me.m_ErrorColor
        ElseIf Me.Focused And m_EnableFocusBackColor Then
            MyBase.BackColor = m_FocusBackColor
        Else
            MyBase.BackColor = Me.m_BackColor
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
        MyBase.OnKeyPress(e)
        Dim oCanType As Boolean = True
        ' Backspace always passes.
        If e.KeyChar <> Chr(8) Then
            Select Case ContentType
                Case enContentType.IntegerNumbers, enContentType.DecimalNumbers
                    ' Both "." and "," act as the separator key: IntegerNumbers refuses them, and
                    ' DecimalNumbers rewrites the key to DecimalSeparator unless one is already
                    ' present.
                    If e.KeyChar = "." Or e.KeyChar = "," Then
                        Select Case ContentType
                            Case enContentType.IntegerNumbers
                                oCanType = False
                            Case enContentType.DecimalNumbers
                                If Me.Text.Contains(DecimalSeparator) Then
                                    oCanType = False
                                Else
                                    e.KeyChar = DecimalSeparator
                                End If
                        End Select
                    ElseIf e.KeyChar = "-" Then
                        ' A minus is allowed once, and only with the caret at position 0.
                        If Me.Text.Contains("-") Then
                            oCanType = False
                        ElseIf Me.SelectionStart > 0 Then
                            oCanType = False
                        End If
                    Else
                        ' Any other key must satisfy Char.IsNumber, so control keys other than
                        ' backspace are refused for numeric types.
                        If Not Char.IsNumber(e.KeyChar) Then
                            oCanType = False
                        End If
                    End If
            End Select
            If Not oCanType Then e.Handled = True
        End If
    End Sub

    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        AggiornaBackColor()
    End Sub

    Protected Overrides Sub OnReadOnlyChanged(ByVal e As System.EventArgs)
        MyBase.OnReadOnlyChanged(e)
        AggiornaBackColor()
    End Sub

    Sub SimulateMouseClick()
        ' Sends a synthetic left click through OnMouseClick, so the touch keyboard path runs
        ' without a real mouse.
        Me.OnMouseClick(New MouseEventArgs(Windows.Forms.MouseButtons.Left, 1, 0, 0, 0))
    End Sub

    Protected Overrides Sub OnMouseClick(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseClick(e)
        If TouchScreenMode Then ManageKeyboard(CType(Me, Object), CType(Me.Parent, Object))
    End Sub

    Public Sub DisableTouchSwitch()
        RemoveTouchScreenManagedControl(Me)
    End Sub

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' In touch mode, a password box swallows the edit control's balloon-tip message with a
        ' zero result; all other messages reach the base handler.
        If m.Msg = EM_SHOWBALLOONTIP Then
            If TouchScreenMode And (PasswordChar <> ControlChars.NullChar Or UseSystemPasswordChar) Then
                m.Result = IntPtr.Zero
                Return
            End If
        End If
        MyBase.WndProc(m)
    End Sub
End Class
