' Shows an on-screen keyboard in a form and lets the user edit a borrowed text control with it. On
' the first paint the target control is moved into this form, resized, given a fitted font and
' focused. Enter hands it back with the new text, Esc hands it back with its old text, and either
' one closes the form. GetCharsArray supplies the key labels, and PaintAll turns them into a
' parallel array of rectangles; mouse and physical key input are hit-tested against both. Presses
' flow through OnButtonDown, OnButtonPressed and OnButtonUp, which draw feedback, send keystrokes
' for on-screen presses, run a repeat timer and raise the matching public events.
Imports System.Windows.Forms

Public Class FormKeyboard
    Inherits FormBaseBlur

    ''' <summary>
    ''' Layout currently shown; GetCharsArray picks the rows from it. LETTERS_LOWERCASE must stay
    ''' first, because OnKeyDown tests for it by comparing the mode's integer value with 0.
    ''' </summary>
    Private Enum eKeybMode As Byte
        LETTERS_LOWERCASE
        LETTERS_UPPERCASE
        DIGITS
    End Enum

    ''' <summary>
    ''' Icons drawn by DrawButtonImage for the special keys whose labels start with "@[".
    ''' </summary>
    Private Enum eButtonImages As Byte
        SHIFT
        DEL
        ESC
        NUM
        SPACE
        ENTER
    End Enum

    Private Delegate Sub FormBackImageChangeDelegate(ByRef new_bk_image As Image)

    ''' <summary>
    ''' Text drawn on the Esc key and the mode-switch key; each gets its own font fitted to the
    ''' whole key.
    ''' </summary>
    Private Const ESC_STRING As String = "Esc"
    Private Const NUMSYM_STRING As String = "12#"

    ''' <summary>
    ''' Used as a multiplier for the gaps and inside w_rect_min; the real number of keys in each row
    ''' comes from GetCharsArray.
    ''' </summary>
    Private Const MAX_BUTTONS_PER_LINE = 10
    ''' <summary>
    ''' Auto-repeat timing in milliseconds: the first repeat waits REPEAT_KEY_PRESSED_INTERVAL, and
    ''' later repeats come every REPEAT_KEY_PRESSED_FAST.
    ''' </summary>
    Private Const REPEAT_KEY_PRESSED_INTERVAL As Integer = 500
    Private Const REPEAT_KEY_PRESSED_FAST As Integer = 30

    ''' <summary>
    ''' Jagged arrays kept parallel: rect_array(r)(c) is the screen rectangle of the key labelled
    ''' char_array(r)(c). PaintAll rebuilds both, so rect_array stays Nothing until the first paint
    ''' and mouse input is ignored until then.
    ''' </summary>
    Private rect_array()() As Rectangle
    Private char_array()() As String

    ''' <summary>
    ''' Row and column of the key being held; -1 in both means no key is held. Release handlers use
    ''' these to find the key to release, and OnPaint skips the keyboard while they are set.
    ''' </summary>
    Private m_selectedRect_Riga As Integer = -1
    Private m_selectedRect_Colonna As Integer = -1
    ''' <summary>
    ''' Number of key rows. GetCharsArray sizes char_array with it, while OnMouseDown tests rows 0
    ''' to 3 explicitly.
    ''' </summary>
    Private m_righe As Integer = 4
    ''' <summary>
    ''' Cached font for single-character labels, created on first use from the single-key size and
    ''' cleared on resize so that it is fitted again.
    ''' </summary>
    Private m_font As Font = Nothing
    ''' <summary>
    ''' Set by the first press and cleared on release, so a second mouse down, or a repeated
    ''' physical KeyDown while a key is held, is ignored.
    ''' </summary>
    Private m_isKeyDown As Boolean = False
    ''' <summary>
    ''' Repeat timer for a held on-screen key; Nothing when no repeat is running.
    ''' </summary>
    Private WithEvents m_timerPress As Timer = Nothing

    ''' <summary>
    ''' Control being edited. Its parent is captured in the constructor, before DrawTextBox moves it
    ''' into this form, so that ResetTextBox can return it there.
    ''' </summary>
    Private m_TargetObject As Control = Nothing
    Private m_TargetObject_Parent As Control = Nothing

    ''' <summary>
    ''' Snapshot of the target's size, place, font, text, dock and multiline state, taken by
    ''' DrawTextBox and restored by ResetTextBox; the text is put back only on Esc.
    ''' </summary>
    Private m_Target_Original_Size As Size
    Private m_Target_Original_Location As Point
    Private m_Target_Original_Font As Font = Nothing
    Private m_Target_Original_Multiline As Boolean = False
    Private m_Target_Original_Text As String = String.Empty
    Private m_Target_Original_Dock As DockStyle = DockStyle.None


    ''' <summary>
    ''' virtualPress is True for presses on the on-screen keys, whether made with the mouse or
    ''' repeated by the timer, and False for physical key presses. When a physical key has no
    ''' matching on-screen key, ButtonPressed carries row and column -1 and an empty rectangle.
    ''' </summary>
    Public Event ButtonDown(ByVal sender As Object, ByVal row As Integer, ByVal column As Integer, ByVal rect As Rectangle, ByVal buttonstring As String, ByVal virtualPress As Boolean)
    Public Event ButtonPressed(ByVal sender As Object, ByVal row As Integer, ByVal column As Integer, ByVal rect As Rectangle, ByVal buttonstring As String, ByVal virtualPress As Boolean)
    Public Event ButtonUp(ByVal sender As Object, ByVal row As Integer, ByVal column As Integer, ByVal rect As Rectangle, ByVal buttonstring As String, ByVal virtualPress As Boolean)

    ''' <summary>
    ''' Starts lowercase; the constructor may switch it to uppercase or to digits.
    ''' </summary>
    Private m_KeybMode As eKeybMode = eKeybMode.LETTERS_LOWERCASE

#Region "Properties"

    ''' <summary>
    ''' Side of the square that GetButtonPath draws each corner arc in, so the corner radius is half
    ''' this value; a change shows at the next repaint.
    ''' </summary>
    Private m_ArcPixels As Integer = 20
    Public Property ArcPixels() As Integer
        Get
            Return m_ArcPixels
        End Get
        Set(ByVal value As Integer)
            m_ArcPixels = value
        End Set
    End Property

    ''' <summary>
    ''' Top and bottom colours of the vertical gradient on every key except Enter, which uses a
    ''' fixed blue gradient.
    ''' </summary>
    Private m_ButtonColorFrom As Color = SystemColors.Control
    Public Property ButtonColorFrom() As Color
        Get
            Return m_ButtonColorFrom
        End Get
        Set(ByVal value As Color)
            m_ButtonColorFrom = value
        End Set
    End Property

    Private m_ButtonColorTo As Color = Color.Gray
    Public Property ButtonColorTo() As Color
        Get
            Return m_ButtonColorTo
        End Get
        Set(ByVal value As Color)
            m_ButtonColorTo = value
        End Set
    End Property

    ''' <summary>
    ''' Outline colour of the keys, drawn 2 pixels wide.
    ''' </summary>
    Private m_ButtonPenColor As Color = Color.DimGray
    Public Property ButtonPenColor() As Color
        Get
            Return m_ButtonPenColor
        End Get
        Set(ByVal value As Color)
            m_ButtonPenColor = value
        End Set
    End Property

    ''' <summary>
    ''' Outline and gradient colours of the rounded backdrop that DrawTextBoxRectangle draws behind
    ''' the edited control.
    ''' </summary>
    Private m_TextBoxBackPenColor As Color = Color.Black
    Public Property TextBoxBackPenColor() As Color
        Get
            Return m_TextBoxBackPenColor
        End Get
        Set(ByVal value As Color)
            m_TextBoxBackPenColor = value
        End Set
    End Property

    Private m_TextBoxBackColorFrom As Color = SystemColors.Control
    Public Property TextBoxBackColorFrom() As Color
        Get
            Return m_TextBoxBackColorFrom
        End Get
        Set(ByVal value As Color)
            m_TextBoxBackColorFrom = value
        End Set
    End Property


    Private m_TextBoxBackColorTo As Color = Color.Gray
    Public Property TextBoxBackColorTo() As Color
        Get
            Return m_TextBoxBackColorTo
        End Get
        Set(ByVal value As Color)
            m_TextBoxBackColorTo = value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' Horizontal gap between keys, in proportion to the form width. With Width 1000 it is
    ''' 10*1000/1680 = 5.95, rounded to 6 by the conversion to Integer.
    ''' </summary>
    Private ReadOnly Property OffsetX() As Integer
        Get
            Return MAX_BUTTONS_PER_LINE * Me.Width / 1680
        End Get
    End Property

    ''' <summary>
    ''' Vertical gap between key rows. With Height 600 it is 10*600/1050 = 5.71, rounded to 6.
    ''' </summary>
    Private ReadOnly Property OffsetY() As Integer
        Get
            Return MAX_BUTTONS_PER_LINE * Me.Height / 1050
        End Get
    End Property

    ''' <summary>
    ''' Keys start one gap in from the left edge.
    ''' </summary>
    Private ReadOnly Property StartX() As Decimal
        Get
            Return OffsetX
        End Get
    End Property

    ''' <summary>
    ''' The keyboard fills the lower half of the form, and the text area sits in the upper half.
    ''' </summary>
    Private ReadOnly Property StartY() As Decimal
        Get
            Return Me.Height / 2
        End Get
    End Property

    ''' <summary>
    ''' Key height is the lower half minus one gap per row, split among the rows. With Height 600
    ''' and OffsetY 6 it is (600 - 300 - 24) / 4 = 69.
    ''' </summary>
    Private ReadOnly Property h_rect_min() As Integer
        Get
            Return CInt((Me.Height - StartY - CDec(OffsetY * m_righe)) / CDec(m_righe))
        End Get
    End Property

    ''' <summary>
    ''' Width of one key unit: what remains after StartX and ten gaps plus one pixel, divided by 11.
    ''' With Width 1000 and OffsetX 6 it is (1000 - 6 - 61) / 11 = 84.8, rounded to 85. The wide
    ''' keys in PaintAll are multiples of it.
    ''' </summary>
    Private ReadOnly Property w_rect_min() As Integer
        Get
            Return CInt((Me.Width - StartX - CDec(OffsetX * MAX_BUTTONS_PER_LINE + 1)) / 11)
        End Get
    End Property

    ''' <summary>
    ''' Captures the target and its current parent, then picks the starting mode. Caps Lock being on
    ''' gives uppercase. Digits mode is chosen for either text box type whose content type is not
    ''' Text, and it overrides the Caps Lock choice.
    ''' </summary>
    Public Sub New(ByRef _target As Control)
        Me.m_TargetObject = _target
        Me.m_TargetObject_Parent = m_TargetObject.Parent
        If Control.IsKeyLocked(Keys.CapsLock) Then
            m_KeybMode = eKeybMode.LETTERS_UPPERCASE
        End If
        If TypeOf _target Is SYTextBox Then
            If Not CType(_target, SYTextBox).ContentType = SYTextBox.enContentType.Text Then
                m_KeybMode = eKeybMode.DIGITS
            End If
        ElseIf TypeOf _target Is SYMaskedTextBox Then
            If Not CType(_target, SYMaskedTextBox).ContentType = SYMaskedTextBox.enContentType.Text Then
                m_KeybMode = eKeybMode.DIGITS
            End If

        End If

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' While a key is held, none of the keyboard is repainted here; the press and release handlers
    ''' draw straight to the window instead. Otherwise every key is rebuilt and drawn, then the text
    ''' area, which on the first paint also takes in the target control.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)

        If m_selectedRect_Riga = -1 And m_selectedRect_Colonna = -1 Then
            PaintAll(e.Graphics)
            DrawTextBox(e.Graphics)

        End If
    End Sub

    ''' <summary>
    ''' Dropping the cached label font makes DrawButtonString fit a new one to the resized keys at
    ''' the next paint.
    ''' </summary>
    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        m_font = Nothing
    End Sub

    ''' <summary>
    ''' Hit-tests a left click against rect_array. The row comes from the Y span of each row's first
    ''' key, and the column from the first key in that row whose X span holds the click. A click in
    ''' a gap between keys selects nothing and raises nothing, but still sets m_isKeyDown until the
    ''' button is released. A hit raises ButtonDown and then ButtonPressed as an on-screen press.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)

        If e.Button = Windows.Forms.MouseButtons.Left Then
            MyBase.OnMouseDown(e)

            If Not m_isKeyDown Then
                m_isKeyDown = True
                m_selectedRect_Riga = -1

                m_selectedRect_Colonna = -1


                If rect_array IsNot Nothing Then
                    Dim y As Integer = e.Y
                    ' Only four rows are checked, matching the four rows that GetCharsArray
                    ' builds.
                    If y >= rect_array(0)(0).Y AndAlso y <= (rect_array(0)(0).Y + rect_array(0)(0).Height) Then
                        m_selectedRect_Riga = 0
                    ElseIf y >= rect_array(1)(0).Y AndAlso y <= (rect_array(1)(0).Y + rect_array(1)(0).Height) Then
                        m_selectedRect_Riga = 1
                    ElseIf y >= rect_array(2)(0).Y AndAlso y <= (rect_array(2)(0).Y + rect_array(2)(0).Height) Then
                        m_selectedRect_Riga = 2
                    ElseIf y >= rect_array(3)(0).Y AndAlso y <= (rect_array(3)(0).Y + rect_array(3)(0).Height) Then
                        m_selectedRect_Riga = 3
                    End If
                    If m_selectedRect_Riga > -1 Then
                        For p As Integer = 0 To rect_array(m_selectedRect_Riga).Length - 1
                            If (e.X >= rect_array(m_selectedRect_Riga)(p).X) And (e.X <= (rect_array(m_selectedRect_Riga)(p).X + rect_array(m_selectedRect_Riga)(p).Width)) Then
                                m_selectedRect_Colonna = p
                                Exit For
                            End If
                        Next
                    End If
                    If (m_selectedRect_Riga > -1) And (m_selectedRect_Colonna > -1) Then
                        Me.OnButtonDown(Me, m_selectedRect_Riga, m_selectedRect_Colonna, rect_array(m_selectedRect_Riga)(m_selectedRect_Colonna), char_array(m_selectedRect_Riga)(m_selectedRect_Colonna), True)
                        Me.OnButtonPressed(Me, m_selectedRect_Riga, m_selectedRect_Colonna, rect_array(m_selectedRect_Riga)(m_selectedRect_Colonna), char_array(m_selectedRect_Riga)(m_selectedRect_Colonna), True)
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Releases the key that OnMouseDown selected, if there is one, then clears the selection and
    ''' the held flag. The flag is cleared even when no key was hit, which ends the hold started by
    ''' a click in a gap.
    ''' </summary>
    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            MyBase.OnMouseUp(e)
            If m_selectedRect_Colonna > -1 Then
                Me.OnButtonUp(Me, m_selectedRect_Riga, m_selectedRect_Colonna, rect_array(m_selectedRect_Riga)(m_selectedRect_Colonna), char_array(m_selectedRect_Riga)(m_selectedRect_Colonna), True)
            End If
            m_selectedRect_Riga = -1
            m_selectedRect_Colonna = -1
            m_isKeyDown = False
        End If
    End Sub

    ''' <summary>
    ''' Maps a physical key to a key label. When that label is on the current layout, it selects the
    ''' key and raises ButtonDown and ButtonPressed as a non-virtual press. Repeated KeyDown events
    ''' while a key is held are ignored because of m_isKeyDown.
    ''' </summary>
    Protected Overrides Sub OnKeyDown(ByVal e As KeyEventArgs)
        MyBase.OnKeyDown(e)
        Debug.Print(e.KeyCode.ToString)

        If Not m_isKeyDown Then
            m_isKeyDown = True
            m_selectedRect_Riga = -1

            m_selectedRect_Colonna = -1

            If rect_array IsNot Nothing Then
                Dim riga As Integer = -1
                Dim colonna As Integer = -1
                Dim buttonToPress As String = String.Empty
                ' Special keys map to the tags used in GetCharsArray. CapsLock maps to a tag that
                ' no layout contains, so it always takes the not-found path below.
                Select Case e.KeyCode
                    Case Keys.Enter
                        buttonToPress = "@[ENTER]"
                    Case Keys.Back
                        buttonToPress = "@[DEL]"
                    Case Keys.Escape
                        buttonToPress = "@[ESC]"
                    Case Keys.ShiftKey
                        buttonToPress = "@[SHIFT]"
                    Case Keys.CapsLock
                        buttonToPress = "@[BLOC_MAIUSC]"
                    Case Keys.Space
                        buttonToPress = "@[SPACE]"
                    Case Keys.Menu
                        buttonToPress = "@[NUM]"
                    ' With Shift held, these keys become a colon and a semicolon. Colon exists
                    ' only on the digits layout and semicolon on none, so in other cases they take
                    ' the not-found path.
                    Case Keys.OemPeriod
                        If (e.Modifiers And Keys.Shift) <> 0 Then
                            buttonToPress = ":"
                        Else
                            buttonToPress = "."
                        End If
                    Case Keys.Oemcomma
                        If (e.Modifiers And Keys.Shift) <> 0 Then
                            buttonToPress = ";"
                        Else
                            buttonToPress = ","
                        End If

                    Case Else
                        ' In lowercase mode 32 is added to the key value, which turns an uppercase
                        ' letter code into its lowercase one: the A key gives 65, and 65 + 32 = 97
                        ' is "a". The other modes use the value unchanged, so letters match
                        ' uppercase labels and the digit keys match "0" to "9".
                        If CInt(m_KeybMode) = 0 Then
                            buttonToPress = ChrW(e.KeyValue + 32)
                        Else
                            buttonToPress = Chr(e.KeyValue)
                        End If

                End Select
                ' Scans rows from top to bottom and keys from left to right, and the first match
                ' wins. The inner Exit For leaves only the column loop, so the row loop checks the
                ' found indexes to stop as well.
                If Not String.IsNullOrEmpty(buttonToPress) Then
                    For p As Integer = 0 To char_array.Length - 1
                        For c As Integer = 0 To char_array(p).Length - 1
                            If char_array(p)(c) = buttonToPress Then
                                riga = p
                                colonna = c
                                Exit For
                            End If
                        Next
                        If riga > -1 And colonna > -1 Then
                            Exit For
                        End If
                    Next
                End If

                ' A match becomes the held key so that OnKeyUp can release it. With no match,
                ' ButtonPressed is still raised, with row and column -1 and an empty rectangle. No
                ' selection is recorded in that case, so OnKeyUp raises no ButtonUp for it.
                If riga > -1 And colonna > -1 Then
                    m_selectedRect_Riga = riga
                    m_selectedRect_Colonna = colonna
                    OnButtonDown(Me, riga, colonna, rect_array(riga)(colonna), buttonToPress, False)
                    OnButtonPressed(Me, riga, colonna, rect_array(riga)(colonna), buttonToPress, False)
                Else
                    OnButtonPressed(Me, -1, -1, New Rectangle, buttonToPress, False)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Raises ButtonUp for the key selected by OnKeyDown as a non-virtual release, then clears the
    ''' selection and the held flag whichever key was released.
    ''' </summary>
    Protected Overrides Sub OnKeyUp(ByVal e As KeyEventArgs)
        MyBase.OnKeyUp(e)
        If m_selectedRect_Colonna > -1 Then
            Me.OnButtonUp(Me, m_selectedRect_Riga, m_selectedRect_Colonna, rect_array(m_selectedRect_Riga)(m_selectedRect_Colonna), char_array(m_selectedRect_Riga)(m_selectedRect_Colonna), False)
        End If
        m_selectedRect_Riga = -1
        m_selectedRect_Colonna = -1
        m_isKeyDown = False
    End Sub

    ''' <summary>
    ''' Rebuilds both arrays for the current mode and draws every key. The first pass sizes each key
    ''' and adds up the row's width in key units (cc). The second pass places the keys from left to
    ''' right with OffsetX between them, each row lower than the previous one by h_rect_min +
    ''' OffsetY, starting at StartY.
    ''' </summary>
    Private Sub PaintAll(ByRef g As System.Drawing.Graphics)
        char_array = GetCharsArray()

        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim tmpX As Integer = StartX
        Dim tmpY As Integer = StartY
        If rect_array IsNot Nothing Then
            rect_array = Nothing
        End If
        ReDim rect_array(char_array.Length - 1)
        Dim cc As Integer = 0
        For r As Integer = 0 To rect_array.Length - 1
            ReDim rect_array(r)(char_array(r).Length - 1)
            cc = 0
            For c As Integer = 0 To rect_array(r).Length - 1
                Select Case char_array(r)(c)
                    Case "@[SHIFT]"
                        ' Wide keys cover several key units plus the gaps between them: Shift and
                        ' Del take 2 units and one gap, and Space takes 5 units and four gaps.
                        ' Enter takes 2 units with no gap.
                        rect_array(r)(c) = New Rectangle(0, 0, w_rect_min * 2 + OffsetX, h_rect_min)
                        cc += 2

                    Case "@[DEL]"
                        rect_array(r)(c) = New Rectangle(0, 0, w_rect_min * 2 + OffsetX, h_rect_min)
                        cc += 2
                    Case "@[SPACE]"
                        rect_array(r)(c) = New Rectangle(0, 0, w_rect_min * 5 + OffsetX * 4, h_rect_min)
                        cc += 5
                    Case "@[ENTER]"
                        rect_array(r)(c) = New Rectangle(0, 0, w_rect_min * 2, h_rect_min)
                        cc += 2
                    Case Else
                        rect_array(r)(c) = New Rectangle(0, 0, w_rect_min, h_rect_min)
                        cc += 1
                End Select
            Next
            ' The row's unit total sets its indent. With w_rect_min 85, OffsetX 6 and StartX 6, an
            ' 11-unit row starts at 6 and a 9-unit row at 6 + 85 + 6 = 97. Any other total, such
            ' as a 10-letter row, starts at 6 + 42.5, about half a key in.
            Select Case cc
                Case 9
                    tmpX = StartX + w_rect_min + OffsetX
                Case 11
                    tmpX = StartX
                Case Else
                    tmpX = StartX + (w_rect_min / 2)
            End Select

            ' Positions build on each other, so each key's X is the previous key's X plus that
            ' key's width plus one gap.
            For c As Integer = 0 To rect_array(r).Length - 1
                rect_array(r)(c).X = tmpX
                tmpX += (OffsetX + rect_array(r)(c).Width)
                rect_array(r)(c).Y = tmpY
            Next
            tmpY += (h_rect_min + OffsetY)
        Next


        For r As Integer = 0 To rect_array.Length - 1
            For c As Integer = 0 To rect_array(r).Length - 1
                DrawButton(g, r, c)
            Next
        Next

    End Sub

    ''' <summary>
    ''' Centres a label in its key using m_font, which is fitted once to the single-unit key with a
    ''' wide sample letter so that all single-character labels share one size.
    ''' </summary>
    Private Sub DrawButtonString(ByRef g As Graphics, ByRef rect As Rectangle, ByVal _str As String, ByVal _w_rect_min As Integer, ByVal _h_rect_min As Integer)

        If m_font Is Nothing Then m_font = CalculateFont(_h_rect_min, _w_rect_min, "W")

        Dim size As System.Drawing.SizeF = g.MeasureString(_str, m_font, rect.Width, StringFormat.GenericDefault)

        ' A label 20 pixels wide in an 85-pixel key starts 85/2 - 20/2 = 32.5 pixels in, which
        ' rounds to 32.
        Dim xx As Integer = rect.Width / 2 - size.Width / 2
        Dim yy As Integer = rect.Height / 2 - size.Height / 2
        g.DrawString(_str, m_font, Brushes.Black, rect.X + xx, rect.Y + yy)
        size = Nothing
    End Sub

    ''' <summary>
    ''' Draws the icon or fitted text of a special key. Icon shapes are scaled from quarters of the
    ''' key height and eighths of its width (twentieths for Space), placed around a point near the
    ''' key centre, and outlined with a pen whose width follows the label font size.
    ''' </summary>
    Private Sub DrawButtonImage(ByRef g As Graphics, ByRef rect As Rectangle, ByVal _image As eButtonImages)
        If m_font Is Nothing Then m_font = CalculateFont(h_rect_min, w_rect_min, "W")

        ' Dividing the font size by 12 keeps the stroke in proportion; a 36-pixel font gives a
        ' 3-pixel pen.
        Dim pen As New Pen(Color.Black, m_font.Size / 12)
        Dim points() As PointF = Nothing
        Select Case _image
            ' Up arrow: a triangle whose tip is 1.5 quarter-heights above the base line and four
            ' eighths wide, over a stem two eighths wide and one quarter-height tall.
            Case eButtonImages.SHIFT
                Dim hh As Decimal = rect.Width / 8
                Dim ll As Decimal = rect.Height / 4
                Dim x As Decimal = rect.X + rect.Width / 2
                Dim y As Decimal = rect.Y + rect.Height / 1.8
                ReDim points(6)

                points(0) = New PointF(x - (2 * hh), y)
                points(1) = New PointF(x, y - (ll * 1.5))
                points(2) = New PointF(x + (2 * hh), y)
                points(3) = New PointF(x + hh, y)
                points(4) = New PointF(x + hh, y + ll)
                points(5) = New PointF(x - hh, y + ll)
                points(6) = New PointF(x - hh, y)

                g.DrawPolygon(pen, points)
            Case eButtonImages.ESC

                ' Esc and the mode key get their own font fitted to the whole key instead of
                ' m_font, and that font is disposed once drawn.
                Dim f_esc As Font = CalculateFont(rect.Height, rect.Width, ESC_STRING)
                Dim size As System.Drawing.SizeF = g.MeasureString(ESC_STRING, f_esc, rect.Width, StringFormat.GenericDefault)

                Dim xx As Integer = rect.Width / 2 - size.Width / 2
                Dim yy As Integer = rect.Height / 2 - size.Height / 2
                g.DrawString(ESC_STRING, f_esc, Brushes.Black, rect.X + xx, rect.Y + yy)
                size = Nothing
                f_esc.Dispose()
                f_esc = Nothing
            Case eButtonImages.NUM

                Dim f_num As Font = CalculateFont(rect.Height, rect.Width, NUMSYM_STRING)
                Dim size As System.Drawing.SizeF = g.MeasureString(NUMSYM_STRING, f_num, rect.Width, StringFormat.GenericDefault)

                Dim xx As Integer = rect.Width / 2 - size.Width / 2
                Dim yy As Integer = rect.Height / 2 - size.Height / 2
                g.DrawString(NUMSYM_STRING, f_num, Brushes.Black, rect.X + xx, rect.Y + yy)
                size = Nothing
                f_num.Dispose()
                f_num = Nothing

            ' Left-pointing arrow: the tip is 2.5 eighths left of centre, the head reaches 1.3
            ' quarter-heights above and below the axis, and a shaft one quarter-height thick runs
            ' 2.5 eighths to the right.
            Case eButtonImages.DEL
                Dim hh As Decimal = rect.Width / 8
                Dim ll As Decimal = rect.Height / 4
                Dim x As Decimal = rect.X + rect.Width / 2
                Dim y As Decimal = rect.Y + rect.Height / 2
                ReDim points(6)

                points(0) = New PointF(x - (hh * 2.5), y)
                points(1) = New PointF(x + (hh * 0.1), y - (ll * 1.3))
                points(2) = New PointF(x, y - (ll * 0.5))
                points(3) = New PointF(x + (hh * 2.5), y - (ll * 0.5))
                points(4) = New PointF(x + (hh * 2.5), y + (ll * 0.5))
                points(5) = New PointF(x, y + (ll * 0.5))
                points(6) = New PointF(x + (hh * 0.1), y + (ll * 1.3))

                g.DrawPolygon(pen, points)
            ' Return arrow: a left-pointing head whose shaft runs right and turns up at its right
            ' end. It is drawn in white, on top of Enter's blue gradient.
            Case eButtonImages.ENTER
                Dim hh As Decimal = rect.Width / 8
                Dim ll As Decimal = rect.Height / 4
                Dim x As Decimal = rect.X + rect.Width / 2.2
                Dim y As Decimal = rect.Y + rect.Height / 1.8
                ReDim points(8)

                points(0) = New PointF(x - (hh * 2.5), y)
                points(1) = New PointF(x, y - (ll * 1.3))
                points(2) = New PointF(x, y - (ll * 0.5))
                points(3) = New PointF(x + (2 * hh), y - (ll * 0.5))
                points(4) = New PointF(x + (2 * hh), y - (ll * 1.3))
                points(5) = New PointF(x + (3 * hh), y - (ll * 1.3))
                points(6) = New PointF(x + (3 * hh), y + (ll * 0.5))
                points(7) = New PointF(x, y + (ll * 0.5))
                points(8) = New PointF(x, y + (ll * 1.3))
                pen.Color = Color.White
                g.DrawPolygon(pen, points)

            ' Open-topped bracket 11 twentieths wide, drawn on the space bar.
            Case eButtonImages.SPACE
                Dim hh As Decimal = rect.Width / 20
                Dim ll As Decimal = rect.Height / 4
                Dim x As Decimal = rect.X + rect.Width / 2
                Dim y As Decimal = rect.Y + rect.Height / 2
                ReDim points(7)

                points(0) = New PointF(x - (hh * 5.5), y - (ll * 0.8))
                points(1) = New PointF(x - (hh * 4.5), y - (ll * 0.8))
                points(2) = New PointF(x - (hh * 4.5), y)
                points(3) = New PointF(x + (hh * 4.5), y)
                points(4) = New PointF(x + (hh * 4.5), y - (ll * 0.8))
                points(5) = New PointF(x + (hh * 5.5), y - (ll * 0.8))
                points(6) = New PointF(x + (hh * 5.5), y + ll)
                points(7) = New PointF(x - (hh * 5.5), y + ll)
                g.DrawPolygon(pen, points)
        End Select
        points = Nothing
        pen.Dispose()
        pen = Nothing
    End Sub


    ''' <summary>
    ''' Redraws one key from scratch: the rounded path, the vertical gradient fill, a 2-pixel
    ''' outline and then the label. Refreshing char_array first makes the label match the current
    ''' mode. Drawing the key this way also paints over the dark overlay left by
    ''' DrawButtonSelectionOnly.
    ''' </summary>
    Private Sub DrawButton(ByRef g As System.Drawing.Graphics, ByVal riga As Integer, ByVal colonna As Integer)
        Dim rect As Rectangle = rect_array(riga)(colonna)
        Dim path As Drawing2D.GraphicsPath = Me.GetButtonPath(rect)

        Dim _brush As Drawing2D.LinearGradientBrush = Nothing
        char_array = GetCharsArray()

        Select Case char_array(riga)(colonna)
            Case "@[ENTER]"
                _brush = New System.Drawing.Drawing2D.LinearGradientBrush(
                        rect, Color.FromArgb(255, 111, 150, 233), Color.FromArgb(255, 36, 99, 222), Drawing2D.LinearGradientMode.Vertical)

            Case Else
                _brush = New System.Drawing.Drawing2D.LinearGradientBrush(
                        rect, m_ButtonColorFrom, m_ButtonColorTo, Drawing2D.LinearGradientMode.Vertical)

        End Select

        g.FillPath(_brush, path)
        _brush.Dispose()
        _brush = Nothing
        Dim _pen As New Pen(m_ButtonPenColor, 2)
        g.DrawPath(_pen, path)
        _pen.Dispose()
        _pen = Nothing
        path.Dispose()
        path = Nothing

        ' Only tags that start with "@[" are icons, so the plain "@" key on the digits layout is
        ' drawn as text.
        If Not char_array(riga)(colonna).StartsWith("@[") Then
            DrawButtonString(g, rect_array(riga)(colonna), char_array(riga)(colonna), w_rect_min, h_rect_min)
        Else
            Select Case char_array(riga)(colonna)
                Case "@[SHIFT]"
                    DrawButtonImage(g, rect_array(riga)(colonna), eButtonImages.SHIFT)
                Case "@[DEL]"
                    DrawButtonImage(g, rect_array(riga)(colonna), eButtonImages.DEL)

                Case "@[ESC]"

                    DrawButtonImage(g, rect_array(riga)(colonna), eButtonImages.ESC)

                Case "@[NUM]"

                    DrawButtonImage(g, rect_array(riga)(colonna), eButtonImages.NUM)

                Case "@[SPACE]"

                    DrawButtonImage(g, rect_array(riga)(colonna), eButtonImages.SPACE)
                Case "@[ENTER]"
                    DrawButtonImage(g, rect_array(riga)(colonna), eButtonImages.ENTER)

            End Select
        End If

    End Sub

    ''' <summary>
    ''' Darkens a held key by filling its rounded path with black at alpha 128 (about half opacity)
    ''' over whatever is already drawn there.
    ''' </summary>
    Private Sub DrawButtonSelectionOnly(ByRef g As System.Drawing.Graphics, ByVal riga As Integer, ByVal colonna As Integer)
        Dim path As Drawing2D.GraphicsPath = Me.GetButtonPath(rect_array(riga)(colonna))
        Dim _brush As New SolidBrush(Color.FromArgb(128, 0, 0, 0))
        g.FillPath(_brush, path)
        _brush.Dispose()
        _brush = Nothing
        path.Dispose()
        path = Nothing

    End Sub

    ''' <summary>
    ''' Builds a clockwise rounded rectangle: four straight edges inset by m_ArcPixels, joined by
    ''' quarter arcs drawn in m_ArcPixels-sized squares at each corner. The path connects each added
    ''' segment to the end of the previous one, which fills the short runs between edge ends and arc
    ''' ends. The caller owns the returned path and disposes of it.
    ''' </summary>
    Private Function GetButtonPath(ByRef rect As Rectangle) As Drawing2D.GraphicsPath
        Dim points(7) As PointF

        points(0) = New PointF(rect.X + m_ArcPixels, rect.Y)
        points(1) = New PointF(rect.X + rect.Width - m_ArcPixels, rect.Y)
        points(2) = New PointF(rect.X + rect.Width, rect.Y + m_ArcPixels)
        points(3) = New PointF(rect.X + rect.Width, rect.Y + rect.Height - m_ArcPixels)
        points(4) = New PointF(rect.X + rect.Width - m_ArcPixels, rect.Y + rect.Height)
        points(5) = New PointF(rect.X + m_ArcPixels, rect.Y + rect.Height)
        points(6) = New PointF(rect.X, rect.Y + rect.Height - m_ArcPixels)
        points(7) = New PointF(rect.X, rect.Y + m_ArcPixels)


        Dim path As New Drawing2D.GraphicsPath
        path.AddLine(points(0), points(1))
        ' Angles run clockwise from the positive x axis: 270 to 360 is the top-right corner, 0 to
        ' 90 the bottom-right, 90 to 180 the bottom-left and 180 to 270 the top-left.
        path.AddArc(rect.X + rect.Width - m_ArcPixels, rect.Y, m_ArcPixels, m_ArcPixels, 270, 90)
        path.AddLine(points(2), points(3))
        path.AddArc(rect.X + rect.Width - m_ArcPixels, rect.Y + rect.Height - m_ArcPixels, m_ArcPixels, m_ArcPixels, 360, 90)
        path.AddLine(points(4), points(5))
        path.AddArc(rect.X, rect.Y + rect.Height - m_ArcPixels, m_ArcPixels, m_ArcPixels, 90, 90)
        path.AddLine(points(6), points(7))
        path.AddArc(rect.X, rect.Y, m_ArcPixels, m_ArcPixels, 180, 90)
        path.CloseFigure()
        points = Nothing
        Return path
    End Function

    ''' <summary>
    ''' Builds the outline of a drop shadow for rect, measured in units of Width/20 and Height/16
    ''' like the text area. It reaches half a unit past the right and bottom edges and stays inside
    ''' rect elsewhere, so only those two sides show around the backdrop drawn over it.
    ''' </summary>
    Private Function GetShadowPath(ByRef rect As Rectangle) As Drawing2D.GraphicsPath
        Dim W_UNIT As Decimal = Me.Width / 20
        Dim h_UNIT As Decimal = Me.Height / 16
        Dim points(9) As PointF

        points(0) = New PointF(rect.X + rect.Width - W_UNIT / 2, rect.Y + h_UNIT / 2)
        points(1) = New PointF(rect.X + rect.Width + W_UNIT / 2, rect.Y + h_UNIT)

        points(2) = New PointF(rect.X + rect.Width + W_UNIT / 2, rect.Y + (3 * h_UNIT))
        points(3) = New PointF(rect.X + rect.Width - W_UNIT, rect.Y + rect.Height + h_UNIT / 2)

        points(4) = New PointF(rect.X + W_UNIT, rect.Y + rect.Height + h_UNIT / 2)
        points(5) = New PointF(rect.X + W_UNIT / 2, rect.Y + rect.Height - h_UNIT / 2)
        points(6) = New PointF(rect.X + W_UNIT, rect.Y + rect.Height - h_UNIT / 2)

        points(7) = New PointF(rect.X + rect.Width - W_UNIT, rect.Y + rect.Height - h_UNIT / 2)
        points(8) = New PointF(rect.X + rect.Width - W_UNIT / 2, rect.Y + (3 * h_UNIT))
        points(9) = New PointF(rect.X + rect.Width - W_UNIT / 2, rect.Y + h_UNIT)

        Dim path As New Drawing2D.GraphicsPath

        path.AddArc(points(0).X, points(0).Y, points(1).X - points(0).X, points(1).Y - points(0).Y, 270, 90)
        path.AddLine(points(1), points(2))

        path.AddArc(points(3).X, points(2).Y, points(2).X - points(3).X, points(3).Y - points(2).Y, 0, 90)
        path.AddLine(points(3), points(4))

        path.AddArc(points(5).X, points(5).Y, points(4).X - points(5).X, points(4).Y - points(5).Y, 90, 90)

        path.AddLine(points(5), points(7))
        path.AddArc(points(7).X, points(8).Y, points(8).X - points(7).X, points(7).Y - points(8).Y, 0, 90)


        path.AddLine(points(8), points(0))
        path.CloseFigure()
        points = Nothing
        Return path
    End Function

    ''' <summary>
    ''' Builds the four label rows for the current mode and keyboard layout, replacing the previous
    ''' array. Labels starting with "@[" are special keys that PaintAll, DrawButton, OnKeyDown and
    ''' the press handlers recognise by exact text, so these tags must stay identical everywhere.
    ''' The unit totals of the rows set their indents in PaintAll; for the Querty letters the totals
    ''' are 10, 9, 11 and 11.
    ''' </summary>
    Private Function GetCharsArray() As String()()
        If char_array IsNot Nothing Then
            char_array = Nothing
        End If
        ReDim char_array(m_righe - 1)
        Select Case m_KeybMode
            Case eKeybMode.DIGITS
                char_array(0) = {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9"}
                char_array(1) = {"!", "@", "_", "$", "%", "&", "*", "?", "/"}
                char_array(2) = {"@[SHIFT]", """", "'", "(", ")", "-", "+", ":", "@[DEL]"}
                char_array(3) = {"@[ESC]", "@[NUM]", ".", "@[SPACE]", ",", "@[ENTER]"}

            Case eKeybMode.LETTERS_LOWERCASE
                Select Case Common.KeyboardLayout
                    Case Common.enKeyboardLayout.Querty
                        char_array(0) = {"q", "w", "e", "r", "t", "y", "u", "i", "o", "p"}
                        char_array(1) = {"a", "s", "d", "f", "g", "h", "j", "k", "l"}
                        char_array(2) = {"@[SHIFT]", "z", "x", "c", "v", "b", "n", "m", "@[DEL]"}
                        char_array(3) = {"@[ESC]", "@[NUM]", ".", "@[SPACE]", ",", "@[ENTER]"}

                    Case Common.enKeyboardLayout.Azerty
                        char_array(0) = {"a", "z", "e", "r", "t", "y", "u", "i", "o", "p"}
                        char_array(1) = {"q", "s", "d", "f", "g", "h", "j", "k", "l", "m"}
                        char_array(2) = {"@[SHIFT]", "w", "x", "c", "v", "b", "n", "@[DEL]"}
                        char_array(3) = {"@[ESC]", "@[NUM]", ".", "@[SPACE]", ",", "@[ENTER]"}
                End Select

            Case eKeybMode.LETTERS_UPPERCASE
                Select Case Common.KeyboardLayout
                    Case Common.enKeyboardLayout.Querty
                        char_array(0) = {"Q", "W", "E", "R", "T", "Y", "U", "I", "O", "P"}
                        char_array(1) = {"A", "S", "D", "F", "G", "H", "J", "K", "L"}
                        char_array(2) = {"@[SHIFT]", "Z", "X", "C", "V", "B", "N", "M", "@[DEL]"}
                        char_array(3) = {"@[ESC]", "@[NUM]", ".", "@[SPACE]", ",", "@[ENTER]"}

                    Case Common.enKeyboardLayout.Azerty
                        char_array(0) = {"A", "Z", "E", "R", "T", "Y", "U", "I", "O", "P"}
                        char_array(1) = {"Q", "S", "D", "F", "G", "H", "J", "K", "L", "M"}
                        char_array(2) = {"@[SHIFT]", "W", "X", "C", "V", "B", "N", "@[DEL]"}
                        char_array(3) = {"@[ESC]", "@[NUM]", ".", "@[SPACE]", ",", "@[ENTER]"}
                End Select
        End Select

        Return char_array
    End Function

    ''' <summary>
    ''' Finds the largest pixel size of the form's font family at which str fits the given box. The
    ''' size grows by 1, starting from 1, until the measured text reaches the box height or width,
    ''' and the size just before that is returned. For example, if size 40 is the first to reach the
    ''' height, a size-39 font is returned. Each trial font is disposed at once, and the caller owns
    ''' the returned font.
    ''' </summary>
    Private Function CalculateFont(ByVal rect_h As Integer, ByVal rect_w As Integer, ByVal str As String) As Font
        Dim f As Font
        f = Me.Font
        Dim _size As Single = 0
        Dim _font As Font = Nothing

        ' Measuring needs a Graphics for the form's window, so reading Handle here creates the
        ' window handle if it does not exist yet.
        Dim g As Graphics = Graphics.FromHwnd(Me.Handle)

        Dim tmpSize As SizeF
        Do
            _size += 1
            _font = New Font(Me.Font.FontFamily, _size, FontStyle.Regular, GraphicsUnit.Pixel)
            tmpSize = g.MeasureString(str, _font, New SizeF(rect_w, rect_h), StringFormat.GenericDefault)

            If _font IsNot Nothing Then
                _font.Dispose()
                _font = Nothing
            End If


        Loop Until tmpSize.Height >= rect_h Or tmpSize.Width >= rect_w
        f = New Font(Me.Font.FontFamily, _size - 1, FontStyle.Regular, GraphicsUnit.Pixel)

        g.Dispose()
        g = Nothing
        Return f
    End Function

    ''' <summary>
    ''' Sends a key-down for the given key code through the Win32 keybd_event call. The input goes
    ''' to whichever control has focus, normally the target that DrawTextBox moved in and focused.
    ''' </summary>
    Private Sub PressKey(ByVal m_key As Integer)
        User32.keybd_event(m_key, 0, User32.eKeyEvents.KEYEVENTF_KEYDOWN, 0)
    End Sub

    ''' <summary>
    ''' Sends the matching key-up; the second argument is 10 in uppercase mode and 0 otherwise.
    ''' </summary>
    Private Sub ReleaseKey(ByVal m_key As Integer)
        User32.keybd_event(m_key, CInt(IIf(m_KeybMode = eKeybMode.LETTERS_UPPERCASE, 10, 0)), User32.eKeyEvents.KEYEVENTF_KEYUP, 0)
    End Sub


    ''' <summary>
    ''' Starts auto-repeat for a held on-screen key, replacing any timer that is already running.
    ''' </summary>
    Private Sub StartPressedTimer()
        If m_timerPress IsNot Nothing Then
            StopPressedTimer()
        End If
        m_timerPress = New Timer
        m_timerPress.Interval = REPEAT_KEY_PRESSED_INTERVAL
        AddHandler m_timerPress.Tick, AddressOf _timerPressed_Tick
        m_timerPress.Enabled = True
    End Sub

    ''' <summary>
    ''' While the key is still held, repeats the press through OnButtonPressed, which sends another
    ''' key-down. It also shortens the interval, so repeats after the first come every 30 ms.
    ''' OnButtonPressed starts no new timer here because one is already active.
    ''' </summary>
    Private Sub _timerPressed_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If m_isKeyDown AndAlso ((m_selectedRect_Riga > -1) And (m_selectedRect_Colonna > -1)) Then
            OnButtonPressed(Me, m_selectedRect_Riga, m_selectedRect_Colonna, rect_array(m_selectedRect_Riga)(m_selectedRect_Colonna), char_array(m_selectedRect_Riga)(m_selectedRect_Colonna), True)
            m_timerPress.Interval = REPEAT_KEY_PRESSED_FAST
        End If
    End Sub

    ''' <summary>
    ''' Stops, unhooks and disposes the timer; does nothing when no timer exists.
    ''' </summary>
    Private Sub StopPressedTimer()
        If m_timerPress IsNot Nothing Then
            m_timerPress.Stop()
            RemoveHandler m_timerPress.Tick, AddressOf _timerPressed_Tick
            m_timerPress.Dispose()
            m_timerPress = Nothing
        End If
    End Sub

    Private Function isTimerPressedActive() As Boolean
        Return (m_timerPress IsNot Nothing)
    End Function

    ''' <summary>
    ''' Returns the character code of the first character of str in upper case, which for letters
    ''' and digits equals the key code that keybd_event takes; "a" gives 65.
    ''' </summary>
    Private Function KeyFromString(ByVal str As String) As Integer
        Return Asc(str.ToUpper)
    End Function

    ''' <summary>
    ''' Draws the text area backdrop and, the first time only, moves the target control into this
    ''' form on top of it. It saves the target's font, place, size, text and dock, undocks it, sizes
    ''' it to 16 by 2 units, gives it a font fitted to that size and centres it on the backdrop. It
    ''' then adds and focuses the target so that sent keystrokes reach it. Adding it here takes it
    ''' out of its original parent, which ResetTextBox undoes.
    ''' </summary>
    Public Sub DrawTextBox(ByRef g As Graphics)
        DrawTextBoxRectangle(g)
        Dim W_UNIT As Decimal = Me.Width / 20
        Dim h_UNIT As Decimal = Me.Height / 16
        If Not Me.Controls.Contains(m_TargetObject) Then
            With m_TargetObject
                m_Target_Original_Font = .Font
                m_Target_Original_Location = .Location
                m_Target_Original_Size = .Size
                m_Target_Original_Text = .Text
                m_Target_Original_Dock = .Dock
                .Dock = DockStyle.None

                ' Multiline is switched on while the size and font are applied and switched off
                ' afterwards. For Text content the caret goes to the end; for other content types
                ' the whole text is selected, so the first keystroke replaces it.
                If TypeOf m_TargetObject Is SYTextBox Then
                    m_Target_Original_Multiline = CType(m_TargetObject, SYTextBox).Multiline
                    CType(m_TargetObject, SYTextBox).Multiline = True
                    If CType(m_TargetObject, SYTextBox).ContentType = SYTextBox.enContentType.Text Then
                        CType(m_TargetObject, SYTextBox).SelectionStart = .Text.Length
                        CType(m_TargetObject, SYTextBox).SelectionLength = 0
                    Else
                        CType(m_TargetObject, SYTextBox).SelectionStart = 0
                        CType(m_TargetObject, SYTextBox).SelectionLength = .Text.Length
                    End If


                    CType(m_TargetObject, SYTextBox).ScrollToCaret()

                    .Size = New Size(W_UNIT * 16, h_UNIT * 2)

                    .Font = CalculateFont(m_TargetObject.Height, m_TargetObject.Width, "W")
                    CType(m_TargetObject, SYTextBox).Multiline = False
                    ' Example with Width 1000 and Height 800: both units are 50, the control is
                    ' 800 by 100, and it lands at (500 - 400, 200 - 50) = (100, 150), centred on
                    ' the backdrop's vertical middle at 4 units.
                    .Location = New Point(Me.Width / 2 - (.Width / 2), h_UNIT * 4 - (m_TargetObject.Height / 2))

                ElseIf TypeOf m_TargetObject Is SYMaskedTextBox Then
                    ' The masked box keeps its selection collapsed at the start, and its Multiline
                    ' is saved and then set off without being switched on first.
                    m_Target_Original_Multiline = CType(m_TargetObject, SYMaskedTextBox).Multiline
                    CType(m_TargetObject, SYMaskedTextBox).SelectionStart = 0
                    CType(m_TargetObject, SYMaskedTextBox).SelectionLength = 0
                    CType(m_TargetObject, SYMaskedTextBox).ScrollToCaret()
                    .Size = New Size(W_UNIT * 16, h_UNIT * 2)
                    .Font = CalculateFont(m_TargetObject.Height, m_TargetObject.Width, "W")
                    CType(m_TargetObject, SYMaskedTextBox).Multiline = False
                    .Location = New Point(Me.Width / 2 - (.Width / 2), h_UNIT * 4 - (m_TargetObject.Height / 2))
                End If

                Me.Controls.Add(m_TargetObject)
                m_TargetObject.Focus()
            End With
        End If
    End Sub

    ''' <summary>
    ''' Paints the area behind the edited control: a rounded rectangle from (1, 2) to (19, 6) in
    ''' units of Width/20 and Height/16. Under it is a shadow filled from black at its bottom-right
    ''' inner corner to fully transparent at its outline.
    ''' </summary>
    Private Sub DrawTextBoxRectangle(ByRef g As Graphics)
        Dim W_UNIT As Decimal = Me.Width / 20
        Dim h_UNIT As Decimal = Me.Height / 16

        Dim rect As New Rectangle(W_UNIT, h_UNIT * 2, W_UNIT * 18, h_UNIT * 4)

        Dim path_SH As Drawing2D.GraphicsPath = Me.GetShadowPath(rect)

        Dim shadowBrush As System.Drawing.Brush = New Drawing2D.PathGradientBrush(path_SH)

        CType(shadowBrush, Drawing2D.PathGradientBrush).CenterPoint = New Point(rect.X + rect.Width - W_UNIT / 2, rect.Y + rect.Height - h_UNIT / 2)
        CType(shadowBrush, Drawing2D.PathGradientBrush).CenterColor = Color.Black
        CType(shadowBrush, Drawing2D.PathGradientBrush).SurroundColors = New Color() {Color.FromArgb(0, 0, 0, 0)}
        g.FillPath(shadowBrush, path_SH)


        Dim path_TB As Drawing2D.GraphicsPath = GetButtonPath(rect)

        shadowBrush.Dispose()
        ' The same variable now holds the backdrop's gradient brush; the shadow brush was disposed
        ' just above.
        shadowBrush = New System.Drawing.Drawing2D.LinearGradientBrush(rect, TextBoxBackColorFrom, TextBoxBackColorTo, Drawing2D.LinearGradientMode.Vertical)

        g.FillPath(shadowBrush, path_TB)

        Dim _pen As New Pen(TextBoxBackPenColor, 2)

        g.DrawPath(_pen, path_TB)

        path_TB.Dispose()
        path_TB = Nothing

        path_SH.Dispose()
        path_SH = Nothing

        _pen.Dispose()
        _pen = Nothing
        shadowBrush.Dispose()
        shadowBrush = Nothing
        rect = Nothing
    End Sub

    ''' <summary>
    ''' Hands the target back. It removes the target from this form and restores its size, location,
    ''' font, dock and multiline state. The original text comes back only when AlsoText is True. The
    ''' selection is collapsed to the start, and the target is re-added on top of its original
    ''' parent; if it had no parent, it is left without one.
    ''' </summary>
    Private Sub ResetTextBox(ByVal AlsoText As Boolean)

        Me.Controls.Remove(m_TargetObject)
        With m_TargetObject
            .Size = m_Target_Original_Size
            .Location = m_Target_Original_Location
            ' The font in use was created by CalculateFont in DrawTextBox, so it is disposed once
            ' the original is back, unless it is that same original object.
            Dim fittedFont As Font = .Font
            .Font = m_Target_Original_Font
            If (TypeOf m_TargetObject Is SYTextBox OrElse TypeOf m_TargetObject Is SYMaskedTextBox) AndAlso fittedFont IsNot m_Target_Original_Font Then fittedFont.Dispose()
            .Dock = m_Target_Original_Dock
            If TypeOf m_TargetObject Is SYTextBox Then

                CType(m_TargetObject, SYTextBox).Multiline = m_Target_Original_Multiline
                If AlsoText Then
                    CType(m_TargetObject, SYTextBox).Text = m_Target_Original_Text
                End If


                CType(m_TargetObject, SYTextBox).SelectionLength = 0
                CType(m_TargetObject, SYTextBox).SelectionStart = 0


            ElseIf TypeOf m_TargetObject Is SYMaskedTextBox Then
                CType(m_TargetObject, SYMaskedTextBox).Multiline = m_Target_Original_Multiline
                If AlsoText Then
                    CType(m_TargetObject, SYMaskedTextBox).Text = m_Target_Original_Text
                End If


                CType(m_TargetObject, SYMaskedTextBox).SelectionLength = 0
                CType(m_TargetObject, SYMaskedTextBox).SelectionStart = 0

            End If
            If m_TargetObject_Parent IsNot Nothing Then
                m_TargetObject_Parent.Controls.Add(m_TargetObject)
                m_TargetObject.BringToFront()
            End If
        End With
    End Sub


    ''' <summary>
    ''' Shows the key as held by darkening it directly on the window, outside OnPaint, then raises
    ''' ButtonDown.
    ''' </summary>
    Protected Overridable Sub OnButtonDown(ByVal sender As Object, ByVal row As Integer, ByVal column As Integer, ByVal rect As Rectangle, ByVal buttonstring As String, ByVal virtualPress As Boolean)
        Dim g As Graphics = Graphics.FromHwnd(Me.Handle)
        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        DrawButtonSelectionOnly(g, row, column)


        g.Dispose()
        g = Nothing


        RaiseEvent ButtonDown(sender, row, column, rect, buttonstring, virtualPress)
    End Sub

    ''' <summary>
    ''' Acts on a press. For on-screen presses it sends key-downs for the key; physical presses only
    ''' switch modes and raise the event. All keys except the three mode keys, Esc and Enter also
    ''' start the repeat timer when none is running. ButtonPressed is raised last, after any mode
    ''' change.
    ''' </summary>
    Protected Overridable Sub OnButtonPressed(ByVal sender As Object, ByVal row As Integer, ByVal column As Integer, ByVal rect As Rectangle, ByVal buttonstring As String, ByVal virtualPress As Boolean)

        Dim toStartTimer As Boolean = True
        Select Case buttonstring
            ' Sets the mode to the opposite of the current Caps Lock state, read before the
            ' toggle, and for an on-screen press sends code 20 down and up. The new layout is
            ' drawn by OnButtonUp.
            Case "@[SHIFT]"
                toStartTimer = False
                If Control.IsKeyLocked(Keys.CapsLock) Then
                    m_KeybMode = eKeybMode.LETTERS_LOWERCASE
                Else
                    m_KeybMode = eKeybMode.LETTERS_UPPERCASE
                End If
                If virtualPress Then
                    PressKey(20)
                    ReleaseKey(20)
                End If

            ' In this class this tag arrives only from OnKeyDown, with row -1 and no later
            ' ButtonUp, so the new layout is painted here at once.
            Case "@[BLOC_MAIUSC]"
                toStartTimer = False
                If Control.IsKeyLocked(Keys.CapsLock) Then
                    m_KeybMode = eKeybMode.LETTERS_LOWERCASE
                Else
                    m_KeybMode = eKeybMode.LETTERS_UPPERCASE
                End If
                If virtualPress Then
                    PressKey(20)
                    ReleaseKey(20)
                End If
                Dim g As Graphics = Graphics.FromHwnd(Me.Handle)
                g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
                g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

                PaintAll(g)

                g.Dispose()
                g = Nothing

            ' Switches between the digits layout and letters, using the Caps Lock state to choose
            ' the letter case, and rebuilds the labels. Invalidate queues a full repaint, and
            ' OnButtonUp also repaints.
            Case "@[NUM]"
                toStartTimer = False
                If m_KeybMode = eKeybMode.DIGITS Then
                    If Control.IsKeyLocked(Keys.CapsLock) Then
                        m_KeybMode = eKeybMode.LETTERS_UPPERCASE
                    Else
                        m_KeybMode = eKeybMode.LETTERS_LOWERCASE
                    End If
                Else
                    m_KeybMode = eKeybMode.DIGITS
                End If

                char_array = GetCharsArray()
                Me.Invalidate()

            ' These symbols are sent with code 16 held before the symbol's own code, and
            ' OnButtonUp releases them in reverse order. Several codes are shared with the
            ' unshifted group below: ":" sends 16 and then 190, while "." sends 190 alone.
            Case "!", """", "$", "%", "&", "/", "(", ")", "*", "?", "_", ":"
                If virtualPress Then
                    PressKey(16)
                    Select Case buttonstring
                        Case "!"
                            PressKey(49)
                        Case """"
                            PressKey(50)
                        Case "$"
                            PressKey(52)
                        Case "%"
                            PressKey(53)
                        Case "&"
                            PressKey(54)
                        Case "/"
                            PressKey(55)
                        Case "("
                            PressKey(56)
                        Case ")"
                            PressKey(57)
                        Case "*"
                            PressKey(187)
                        Case "?"
                            PressKey(219)
                        Case "_"
                            PressKey(189)
                        Case ":"
                            PressKey(190)
                    End Select

                End If



            ' "@" is sent by holding codes 17 and 18 and then sending 192; OnButtonUp releases
            ' 192, then 18, then 17.
            Case "@"
                If virtualPress Then
                    PressKey(17)
                    PressKey(18)
                    Select Case buttonstring

                        Case "@"
                            PressKey(192)

                    End Select

                End If

            ' These symbols are sent with no extra held key.
            Case "'", "-", "+", ",", "."
                If virtualPress Then
                    Select Case buttonstring

                        Case "'"
                            PressKey(219)
                        Case "-"
                            PressKey(189)
                        Case "+"
                            PressKey(107)
                        Case ","
                            PressKey(188)
                        Case "."
                            PressKey(190)
                    End Select

                End If

            ' Del and Space keep repeating through the timer, and their key codes are released in
            ' OnButtonUp.
            Case "@[DEL]"
                If virtualPress Then
                    PressKey(8)
                End If

            Case "@[SPACE]"
                If virtualPress Then
                    PressKey(32)
                End If

            ' Esc and Enter send nothing and do not repeat; OnButtonUp hands back the target and
            ' closes the form.
            Case "@[ESC]", "@[ENTER]"
                toStartTimer = False

            ' Letters and digits send the upper-case character code of their label.
            Case Else
                If virtualPress Then
                    PressKey(KeyFromString(buttonstring))
                End If
        End Select
        ' Only on-screen presses repeat; a physical key held down is already ignored after its
        ' first KeyDown.
        If virtualPress And toStartTimer And Not isTimerPressedActive() Then
            StartPressedTimer()
        End If
        RaiseEvent ButtonPressed(sender, row, column, rect, buttonstring, virtualPress)
    End Sub

    ''' <summary>
    ''' Finishes a press. It stops the repeat, sends the key-ups matching OnButtonPressed for
    ''' on-screen presses, redraws the key without its overlay and raises ButtonUp. Esc and Enter
    ''' hand the target back, restoring its text only for Esc, and close the form only after
    ''' ButtonUp has been raised, so handlers still run while the form is open.
    ''' </summary>
    Protected Overridable Sub OnButtonUp(ByVal sender As Object, ByVal row As Integer, ByVal column As Integer, ByVal rect As Rectangle, ByVal buttonstring As String, ByVal virtualPress As Boolean)
        If virtualPress Then
            StopPressedTimer()
        End If

        Dim g As Graphics = Graphics.FromHwnd(Me.Handle)
        g.TextRenderingHint = System.Drawing.Text.TextRenderingHint.AntiAlias
        g.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias

        Dim toResetTextBox As Boolean = False

        Select Case buttonstring
            ' Shift and the mode key change the layout, so every key is rebuilt and redrawn.
            Case "@[SHIFT]", "@[NUM]"
                PaintAll(g)

            Case "@[ESC]"
                ResetTextBox(True)
                toResetTextBox = True
            Case "@[DEL]"
                If virtualPress Then
                    ReleaseKey(8)

                End If
            Case "@[SPACE]"
                If virtualPress Then
                    ReleaseKey(32)
                End If
            Case "@[ENTER]"
                ResetTextBox(False)
                toResetTextBox = True
            Case "!", """", "$", "%", "&", "/", "(", ")", "*", "?", "_", ":"
                If virtualPress Then

                    Select Case buttonstring

                        Case "!"
                            ReleaseKey(49)
                        Case """"
                            ReleaseKey(50)
                        Case "$"
                            ReleaseKey(52)
                        Case "%"
                            ReleaseKey(53)
                        Case "&"
                            ReleaseKey(54)
                        Case "/"
                            ReleaseKey(55)
                        Case "("
                            ReleaseKey(56)
                        Case ")"
                            ReleaseKey(57)
                        Case "*"
                            ReleaseKey(187)
                        Case "?"
                            ReleaseKey(219)
                        Case "_"
                            ReleaseKey(189)
                        Case ":"
                            ReleaseKey(190)

                    End Select
                    ' Code 16 is released after the symbol's own code, the reverse of the press
                    ' order.
                    ReleaseKey(16)
                End If

            Case "@"
                If virtualPress Then
                    Select Case buttonstring
                        Case "@"
                            ReleaseKey(192)
                    End Select
                    ReleaseKey(18)
                    ReleaseKey(17)
                End If

            Case "'", "-", "+", ",", "."
                If virtualPress Then
                    Select Case buttonstring
                        Case "'"
                            ReleaseKey(219)
                        Case "-"
                            ReleaseKey(189)
                        Case "+"
                            ReleaseKey(107)
                        Case ","
                            ReleaseKey(188)
                        Case "."
                            ReleaseKey(190)
                    End Select

                End If

            ' Letters and digits release the same code that KeyFromString gave on the press.
            Case Else
                If virtualPress Then
                    ReleaseKey(KeyFromString(buttonstring))
                End If
        End Select
        ' Redraws the released key, covering its overlay. After a rebuild the indexes still point
        ' at the same key, because every layout keeps Shift at row 2 column 0 and the mode key at
        ' row 3 column 1.
        DrawButton(g, row, column)

        g.Dispose()
        g = Nothing

        RaiseEvent ButtonUp(sender, row, column, rect, buttonstring, virtualPress)

        If toResetTextBox Then
            Me.Close()
        End If
    End Sub
End Class
