' An on-screen keyboard control that types into whichever TextBox, NumericUpDown or
' ToolStripTextBox is assigned to TargetControl. On Load every key label gets shared mouse and
' paint handlers. Pressing any key except close or shift starts TimerLabel, and its ticks insert
' or delete text in the target until the mouse is released, so a held key repeats. The shift key
' cycles three layouts by rewriting key captions, and insertion reads the first character of the
' pressed caption, so whatever lblShift_Click writes on a label is what gets typed. Show and Hide
' only change z-order, and the close key uses Hide before raising AskClosing.
Imports LanguageInterface

Public Class UCKeyboard

    ''' <summary>
    ''' Receives the keystrokes. Tick changes text only when this is a TextBox, NumericUpDown or
    ''' ToolStripTextBox; for any other object nothing is edited, and while it is Nothing Label_Down
    ''' does not start the timer at all.
    ''' </summary>
    Private _TargetControl As Object = Nothing
    ''' <summary>
    ''' Raised only by the close key, after the keyboard has already been sent behind its siblings;
    ''' the click's EventArgs is passed through unchanged.
    ''' </summary>
    Public Event AskClosing(ByVal sender As UCKeyboard, ByVal e As EventArgs)

    ''' <summary>
    ''' Current layout. lblShift_Click advances it before relabeling, so the first shift click from
    ''' this starting value shows the lowercase set.
    ''' </summary>
    Private _Visualizzazione As eVisualizzazioni = eVisualizzazioni.ALFANUMERICOMAIUSCOLO

    ''' <summary>
    ''' Key being held down: set in Label_Down, cleared in Label_Up, and Tick does nothing while it
    ''' is Nothing.
    ''' </summary>
    Private _PressedKey As Label = Nothing

    ''' <summary>
    ''' Drives auto-repeat. Label_Down starts it at 1 ms so the first character follows the press
    ''' almost at once; each tick then sets TIMER_INTERVAL_MS, so a held key repeats every 300 ms
    ''' until Label_Up stops it.
    ''' </summary>
    Private WithEvents TimerLabel As New Timer
    Private Const TIMER_INTERVAL_MS As Integer = 300
    ''' <summary>
    ''' ORIGINAL_FONT_SIZE and ORIGINAL_Label_WIDTH form one pair, a 14.25 font for a 52-wide key,
    ''' which NewFontSize scales from.
    ''' </summary>
    Private Const ORIGINAL_FONT_SIZE As Single = 14.25!
    Private Const ORIGINAL_Label_WIDTH As Single = 52

    ''' <summary>
    ''' One pressed flag shared by all keys and read by Label_Paint. Only the label that raised the
    ''' mouse event is invalidated, so that label is the one repainted with the pressed look.
    ''' </summary>
    Private Premuto As Boolean = False


#Region "Overload Shared"

    Public Property TargetControl() As Object
        Get
            Return _TargetControl
        End Get
        Set(ByVal Value As Object)
            _TargetControl = Value
        End Set
    End Property

    ''' <summary>
    ''' Scales the font linearly with Label1's width: a width of 104 gives 14.25 * 104 / 52 = 28.5,
    ''' a width of 26 gives 7.125.
    ''' </summary>
    Private ReadOnly Property NewFontSize() As Single
        Get
            Return ((ORIGINAL_FONT_SIZE * Label1.Width) / ORIGINAL_Label_WIDTH)
        End Get
    End Property

    ''' <summary>
    ''' Shadows Control.Show: the keyboard is only brought to the front of the z-order; Visible is
    ''' not touched.
    ''' </summary>
    Public Overloads Sub Show()

        Me.BringToFront()

    End Sub

    ''' <summary>
    ''' Shadows Control.Hide: the keyboard is only sent behind its siblings and Visible stays as it
    ''' was, so it remains shown wherever nothing covers it.
    ''' </summary>
    Public Overloads Sub Hide()

        Me.SendToBack()

    End Sub

    Public Overloads Sub ResizeTo(ByVal _NewDims As Size)

        Me.Size = _NewDims

    End Sub

#End Region

#Region "Inizializzazione"

    ''' <summary>
    ''' The numeric values play no part in the cycle; lblShift_Click compares by name and sets the
    ''' order upper, lower, numeric, upper.
    ''' </summary>
    Private Enum eVisualizzazioni

        NUMERICO = -1
        ALFANUMERICOMAIUSCOLO = 0
        ALFANUMERICOMINUSCOLO = 1

    End Enum

    ''' <summary>
    ''' Attaches the same four handlers to all 39 numbered keys and to cancel, shift and close, so
    ''' every key shares the press animation and custom painting. AddHandler does not check for
    ''' duplicates, so this must run once; it is called from Load.
    ''' </summary>
    Private Sub AggiungiHandle()

        'Handle codificati manualmente per la gestione dell'animazione 
        AddHandler Label1.MouseDown, AddressOf Label_Down
        AddHandler Label2.MouseDown, AddressOf Label_Down
        AddHandler Label3.MouseDown, AddressOf Label_Down
        AddHandler Label4.MouseDown, AddressOf Label_Down
        AddHandler Label5.MouseDown, AddressOf Label_Down
        AddHandler Label6.MouseDown, AddressOf Label_Down
        AddHandler Label7.MouseDown, AddressOf Label_Down
        AddHandler Label8.MouseDown, AddressOf Label_Down
        AddHandler Label9.MouseDown, AddressOf Label_Down
        AddHandler Label10.MouseDown, AddressOf Label_Down
        AddHandler Label11.MouseDown, AddressOf Label_Down
        AddHandler Label12.MouseDown, AddressOf Label_Down
        AddHandler Label13.MouseDown, AddressOf Label_Down
        AddHandler Label14.MouseDown, AddressOf Label_Down
        AddHandler Label15.MouseDown, AddressOf Label_Down
        AddHandler Label16.MouseDown, AddressOf Label_Down
        AddHandler Label17.MouseDown, AddressOf Label_Down
        AddHandler Label18.MouseDown, AddressOf Label_Down
        AddHandler Label19.MouseDown, AddressOf Label_Down
        AddHandler Label20.MouseDown, AddressOf Label_Down
        AddHandler Label21.MouseDown, AddressOf Label_Down
        AddHandler Label22.MouseDown, AddressOf Label_Down
        AddHandler Label23.MouseDown, AddressOf Label_Down
        AddHandler Label24.MouseDown, AddressOf Label_Down
        AddHandler Label25.MouseDown, AddressOf Label_Down
        AddHandler Label26.MouseDown, AddressOf Label_Down
        AddHandler Label27.MouseDown, AddressOf Label_Down
        AddHandler Label28.MouseDown, AddressOf Label_Down
        AddHandler Label29.MouseDown, AddressOf Label_Down
        AddHandler Label30.MouseDown, AddressOf Label_Down
        AddHandler Label31.MouseDown, AddressOf Label_Down
        AddHandler Label32.MouseDown, AddressOf Label_Down
        AddHandler Label33.MouseDown, AddressOf Label_Down
        AddHandler Label34.MouseDown, AddressOf Label_Down
        AddHandler Label35.MouseDown, AddressOf Label_Down
        AddHandler Label36.MouseDown, AddressOf Label_Down
        AddHandler Label37.MouseDown, AddressOf Label_Down
        AddHandler Label38.MouseDown, AddressOf Label_Down
        AddHandler Label39.MouseDown, AddressOf Label_Down

        AddHandler Label1.MouseUp, AddressOf Label_Up
        AddHandler Label2.MouseUp, AddressOf Label_Up
        AddHandler Label3.MouseUp, AddressOf Label_Up
        AddHandler Label4.MouseUp, AddressOf Label_Up
        AddHandler Label5.MouseUp, AddressOf Label_Up
        AddHandler Label6.MouseUp, AddressOf Label_Up
        AddHandler Label7.MouseUp, AddressOf Label_Up
        AddHandler Label8.MouseUp, AddressOf Label_Up
        AddHandler Label9.MouseUp, AddressOf Label_Up
        AddHandler Label10.MouseUp, AddressOf Label_Up
        AddHandler Label11.MouseUp, AddressOf Label_Up
        AddHandler Label12.MouseUp, AddressOf Label_Up
        AddHandler Label13.MouseUp, AddressOf Label_Up
        AddHandler Label14.MouseUp, AddressOf Label_Up
        AddHandler Label15.MouseUp, AddressOf Label_Up
        AddHandler Label16.MouseUp, AddressOf Label_Up
        AddHandler Label17.MouseUp, AddressOf Label_Up
        AddHandler Label18.MouseUp, AddressOf Label_Up
        AddHandler Label19.MouseUp, AddressOf Label_Up
        AddHandler Label20.MouseUp, AddressOf Label_Up
        AddHandler Label21.MouseUp, AddressOf Label_Up
        AddHandler Label22.MouseUp, AddressOf Label_Up
        AddHandler Label23.MouseUp, AddressOf Label_Up
        AddHandler Label24.MouseUp, AddressOf Label_Up
        AddHandler Label25.MouseUp, AddressOf Label_Up
        AddHandler Label26.MouseUp, AddressOf Label_Up
        AddHandler Label27.MouseUp, AddressOf Label_Up
        AddHandler Label28.MouseUp, AddressOf Label_Up
        AddHandler Label29.MouseUp, AddressOf Label_Up
        AddHandler Label30.MouseUp, AddressOf Label_Up
        AddHandler Label31.MouseUp, AddressOf Label_Up
        AddHandler Label32.MouseUp, AddressOf Label_Up
        AddHandler Label33.MouseUp, AddressOf Label_Up
        AddHandler Label34.MouseUp, AddressOf Label_Up
        AddHandler Label35.MouseUp, AddressOf Label_Up
        AddHandler Label36.MouseUp, AddressOf Label_Up
        AddHandler Label37.MouseUp, AddressOf Label_Up
        AddHandler Label38.MouseUp, AddressOf Label_Up
        AddHandler Label39.MouseUp, AddressOf Label_Up

        AddHandler Label1.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label2.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label3.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label4.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label5.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label6.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label7.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label8.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label9.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label10.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label11.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label12.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label13.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label14.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label15.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label16.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label17.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label18.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label19.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label20.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label21.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label22.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label23.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label24.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label25.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label26.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label27.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label28.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label29.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label30.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label31.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label32.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label33.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label34.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label35.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label36.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label37.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label38.SizeChanged, AddressOf Label_SizeChanged
        AddHandler Label39.SizeChanged, AddressOf Label_SizeChanged

        AddHandler Label1.Paint, AddressOf Label_Paint
        AddHandler Label2.Paint, AddressOf Label_Paint
        AddHandler Label3.Paint, AddressOf Label_Paint
        AddHandler Label4.Paint, AddressOf Label_Paint
        AddHandler Label5.Paint, AddressOf Label_Paint
        AddHandler Label6.Paint, AddressOf Label_Paint
        AddHandler Label7.Paint, AddressOf Label_Paint
        AddHandler Label8.Paint, AddressOf Label_Paint
        AddHandler Label9.Paint, AddressOf Label_Paint
        AddHandler Label10.Paint, AddressOf Label_Paint
        AddHandler Label11.Paint, AddressOf Label_Paint
        AddHandler Label12.Paint, AddressOf Label_Paint
        AddHandler Label13.Paint, AddressOf Label_Paint
        AddHandler Label14.Paint, AddressOf Label_Paint
        AddHandler Label15.Paint, AddressOf Label_Paint
        AddHandler Label16.Paint, AddressOf Label_Paint
        AddHandler Label17.Paint, AddressOf Label_Paint
        AddHandler Label18.Paint, AddressOf Label_Paint
        AddHandler Label19.Paint, AddressOf Label_Paint
        AddHandler Label20.Paint, AddressOf Label_Paint
        AddHandler Label21.Paint, AddressOf Label_Paint
        AddHandler Label22.Paint, AddressOf Label_Paint
        AddHandler Label23.Paint, AddressOf Label_Paint
        AddHandler Label24.Paint, AddressOf Label_Paint
        AddHandler Label25.Paint, AddressOf Label_Paint
        AddHandler Label26.Paint, AddressOf Label_Paint
        AddHandler Label27.Paint, AddressOf Label_Paint
        AddHandler Label28.Paint, AddressOf Label_Paint
        AddHandler Label29.Paint, AddressOf Label_Paint
        AddHandler Label30.Paint, AddressOf Label_Paint
        AddHandler Label31.Paint, AddressOf Label_Paint
        AddHandler Label32.Paint, AddressOf Label_Paint
        AddHandler Label33.Paint, AddressOf Label_Paint
        AddHandler Label34.Paint, AddressOf Label_Paint
        AddHandler Label35.Paint, AddressOf Label_Paint
        AddHandler Label36.Paint, AddressOf Label_Paint
        AddHandler Label37.Paint, AddressOf Label_Paint
        AddHandler Label38.Paint, AddressOf Label_Paint
        AddHandler Label39.Paint, AddressOf Label_Paint

        ' The cancel key gets the same handlers as a character key; Tick tells it apart by Name
        ' and deletes instead of inserting.
        AddHandler lblCanc.MouseDown, AddressOf Label_Down
        AddHandler lblCanc.MouseUp, AddressOf Label_Up
        AddHandler lblCanc.SizeChanged, AddressOf Label_SizeChanged
        AddHandler lblCanc.Paint, AddressOf Label_Paint

        ' Shift and close get press and paint handlers too, but Label_Down and Label_Up skip the
        ' timer for them; their actions come from their Click handlers.
        AddHandler lblShift.MouseDown, AddressOf Label_Down
        AddHandler lblShift.MouseUp, AddressOf Label_Up
        AddHandler lblShift.SizeChanged, AddressOf Label_SizeChanged
        AddHandler lblShift.Paint, AddressOf Label_Paint

        AddHandler lblChiudi.MouseDown, AddressOf Label_Down
        AddHandler lblChiudi.MouseUp, AddressOf Label_Up
        AddHandler lblChiudi.SizeChanged, AddressOf Label_SizeChanged
        AddHandler lblChiudi.Paint, AddressOf Label_Paint

    End Sub

#End Region

#Region "Eventi"

    ''' <summary>
    ''' Advances the layout, then rewrites the captions of Label11 to Label38 and of lblShift.
    ''' Label1 to Label10 keep their captions in all three layouts.
    ''' </summary>
    Private Sub lblShift_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblShift.Click


        If _Visualizzazione = eVisualizzazioni.ALFANUMERICOMAIUSCOLO Then

            _Visualizzazione = eVisualizzazioni.ALFANUMERICOMINUSCOLO

        Else

            If _Visualizzazione = eVisualizzazioni.ALFANUMERICOMINUSCOLO Then

                _Visualizzazione = eVisualizzazioni.NUMERICO

            Else

                If _Visualizzazione = eVisualizzazioni.NUMERICO Then

                    _Visualizzazione = eVisualizzazioni.ALFANUMERICOMAIUSCOLO

                End If

            End If

        End If

        ' The caption set on lblShift names the layout the next click will show: "abc" here, "123"
        ' from lowercase, "ABC" from the symbol set.
        If _Visualizzazione = eVisualizzazioni.ALFANUMERICOMAIUSCOLO Then

            With Me
                .Label20.Text = "Q"
                .Label19.Text = "W"
                .Label18.Text = "E"
                .Label17.Text = "R"
                .Label16.Text = "T"
                .Label15.Text = "Y"
                .Label14.Text = "U"
                .Label13.Text = "I"
                .Label12.Text = "O"
                .Label11.Text = "P"

                .Label21.Text = "A"
                .Label22.Text = "S"
                .Label23.Text = "F"
                .Label24.Text = "D"
                .Label25.Text = "H"
                .Label26.Text = "G"
                .Label27.Text = "K"
                .Label28.Text = "J"
                .Label29.Text = "L"

                .Label38.Text = "Z"
                .Label37.Text = "X"
                .Label36.Text = "C"
                .Label35.Text = "V"
                .Label34.Text = "B"
                .Label33.Text = "N"
                .Label32.Text = "M"
                .Label31.Text = ","
                .Label30.Text = "."


                .lblShift.Text = "abc"
            End With

        Else

            If _Visualizzazione = eVisualizzazioni.ALFANUMERICOMINUSCOLO Then

                With Me
                    .Label20.Text = "q"
                    .Label19.Text = "w"
                    .Label18.Text = "e"
                    .Label17.Text = "r"
                    .Label16.Text = "t"
                    .Label15.Text = "y"
                    .Label14.Text = "u"
                    .Label13.Text = "i"
                    .Label12.Text = "o"
                    .Label11.Text = "p"

                    .Label21.Text = "a"
                    .Label22.Text = "s"
                    .Label23.Text = "f"
                    .Label24.Text = "d"
                    .Label25.Text = "h"
                    .Label26.Text = "g"
                    .Label27.Text = "k"
                    .Label28.Text = "j"
                    .Label29.Text = "l"

                    .Label38.Text = "z"
                    .Label37.Text = "x"
                    .Label36.Text = "c"
                    .Label35.Text = "v"
                    .Label34.Text = "b"
                    .Label33.Text = "n"
                    .Label32.Text = "m"
                    .Label31.Text = ","
                    .Label30.Text = "."

                    .lblShift.Text = "123"
                End With
            Else

                If _Visualizzazione = eVisualizzazioni.NUMERICO Then


                    With Me
                        .Label20.Text = "|"
                        .Label19.Text = "\"
                        .Label18.Text = "!"
                        ' Chr(34) yields the double-quote character.
                        .Label17.Text = Chr(34)
                        .Label16.Text = "£"
                        .Label15.Text = "$"
                        .Label14.Text = "%"
                        ' Tick inserts only the first character of a caption, so pressing this key
                        ' types a single "&".
                        .Label13.Text = "&&"
                        .Label12.Text = "/"
                        .Label11.Text = "("

                        .Label21.Text = ")"
                        .Label22.Text = "="
                        .Label23.Text = "?"
                        .Label24.Text = "'"
                        .Label25.Text = "^"
                        .Label26.Text = "["
                        .Label27.Text = "]"
                        .Label28.Text = "@"
                        .Label29.Text = "#"

                        .Label38.Text = "è"
                        .Label37.Text = "é"
                        .Label36.Text = "ò"
                        .Label35.Text = "à"
                        .Label34.Text = "ù"
                        .Label33.Text = "-"
                        .Label32.Text = "_"
                        .Label31.Text = ";"
                        .Label30.Text = ":"

                        .lblShift.Text = "ABC"

                    End With

                End If

            End If

        End If

    End Sub

#Region "Resizing Eventi"

#End Region

    ''' <summary>
    ''' Hide runs before the event, so AskClosing handlers see the keyboard already sent to the
    ''' back.
    ''' </summary>
    Private Sub Chiudi_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblChiudi.Click
        Me.Hide()

        RaiseEvent AskClosing(Me, e)

    End Sub

    ''' <summary>
    ''' Every key, close and shift included, repaints as pressed. Typing starts only when a target
    ''' is set and the key is neither close nor shift; a TextBox target that is disabled or
    ''' read-only stops it here, while other target types are not checked.
    ''' </summary>
    Private Sub Label_Down(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        'Cambio lo sfondo della Label e parte il Timer
        Premuto = True
        DirectCast(sender, Label).Invalidate()

        If _TargetControl IsNot Nothing And DirectCast(sender, Label).Name <> lblChiudi.Name And DirectCast(sender, Label).Name <> lblShift.Name Then
            'La verifica che sia il controllo a cui è associata la tastiera visualizzata è gia svolta dalla Form principale in quanto è il Target sender di questa
            'Che si aggiorni a seconda dela ListView selezionata 
            If TypeOf (_TargetControl) Is TextBox Then
                If DirectCast(Me._TargetControl, TextBox).Enabled = False Or DirectCast(Me._TargetControl, TextBox).ReadOnly = True Then
                    Exit Sub
                End If
            End If

            ' The 1 ms interval makes the first tick come right after the press; Tick then
            ' lengthens the interval to 300 ms for the repeats.
            _PressedKey = DirectCast(sender, Label)
            TimerLabel.Interval = 1
            TimerLabel.Start()


        End If


    End Sub

    ''' <summary>
    ''' Clears the pressed look, then under the same guard as Label_Down stops the repeat, forgets
    ''' the key and puts the interval back to 1 ms so the next press types at once again.
    ''' </summary>
    Private Sub Label_Up(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Premuto = False
        DirectCast(sender, Label).Invalidate()


        If _TargetControl IsNot Nothing And DirectCast(sender, Label).Name <> lblChiudi.Name And DirectCast(sender, Label).Name <> lblShift.Name Then

            If TypeOf (_TargetControl) Is TextBox Then
                If DirectCast(Me._TargetControl, TextBox).Enabled = False Or DirectCast(Me._TargetControl, TextBox).ReadOnly = True Then
                    Exit Sub
                End If
            End If


            TimerLabel.Stop()
            _PressedKey = Nothing
            TimerLabel.Interval = 1

        End If

    End Sub

    Private Sub Label_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

#Region "Gestione Timer"

    ''' <summary>
    ''' Applies the held key to the target once per tick, deleting for lblCanc and inserting the
    ''' first caption character for any other key, until Label_Up stops the timer.
    ''' </summary>
    Private Sub TimerLabel_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerLabel.Tick

        'Perchè lo Stop è asicnrono, a volte riparte anche senza ra
        TimerLabel.Interval = TIMER_INTERVAL_MS

        If _PressedKey IsNot Nothing Then

            ' Keys are told apart by Name, so the cancel, shift and close labels must keep names
            ' distinct from the others.
            If _PressedKey.Name = lblCanc.Name Then
                'gestione paritcolare per il cancella

                If TypeOf (_TargetControl) Is TextBox Then
                    With DirectCast(_TargetControl, TextBox)

                        ' Assigning Text moves the caret, so its position is saved here and
                        ' restored at the end. For "abc" with the caret at 2 and nothing selected,
                        ' index 1 is removed, giving "ac" with the caret at 1; with "bc" selected
                        ' from 1 the result is "a" with the caret at 1. With the caret at 0 and no
                        ' selection nothing is deleted.
                        Dim SelectionPos As Integer = .SelectionStart

                        If .SelectedText.Length > 0 Then
                            .Text = .Text.Remove(.SelectionStart, .SelectedText.Length)
                        Else
                            If .SelectionStart > 0 Then
                                'Elimino l'ultimo carattere
                                .Text = .Text.Remove(.SelectionStart - 1, 1)
                                SelectionPos -= 1

                            End If
                        End If

                        .SelectionStart = SelectionPos

                    End With
                ElseIf TypeOf (_TargetControl) Is NumericUpDown Then
                    ' Deletes the last character of the decimal text of Value: 123 becomes 12.
                    ' When only nothing or a lone minus sign would remain, as from 5 or -5, Value
                    ' is set to Minimum instead.
                    With DirectCast(_TargetControl, NumericUpDown)
                        If .Value.ToString.Length > 0 Then
                            Dim TestoCompleto As String = .Value.ToString.Substring(0, .Value.ToString.Length - 1)

                            If TestoCompleto = "" Or TestoCompleto = "-" Then
                                TestoCompleto = CStr(.Minimum)
                            End If

                            .Value = CDec(TestoCompleto)
                        End If

                    End With
                ElseIf TypeOf (_TargetControl) Is ToolStripTextBox Then

                    With DirectCast(_TargetControl, ToolStripTextBox)

                        Dim SelectionPos As Integer = .SelectionStart

                        If .SelectedText.Length > 0 Then
                            .Text = .Text.Remove(.SelectionStart, .SelectedText.Length)
                        Else
                            If .SelectionStart > 0 Then
                                'Elimino l'ultimo carattere
                                .Text = .Text.Remove(.SelectionStart - 1, 1)

                            End If
                        End If

                        .SelectionStart = SelectionPos

                    End With
                End If

            Else

                ' Only the first character of the key's caption is inserted, so a multi-character
                ' caption types a single character.
                If TypeOf (_TargetControl) Is TextBox Then

                    With DirectCast(_TargetControl, TextBox)

                        ' A selection is replaced by the typed character. SelectionPos is read
                        ' before the removal, so insertion starts where the selection began.
                        Dim SelectionPos As Integer = .SelectionStart
                        If .SelectedText.Length > 0 Then
                            .Text = .Text.Remove(.SelectionStart, .SelectedText.Length)

                        End If

                        'Se Textbox non focused e 0, vorrà dire che è stata selezionata da un'altra tastiera,
                        'quindi cambio la selectionPos per inserire l'ultimo carattere
                        If SelectionPos = 0 And (Not .Focused) Then
                            ' For example "ab" unfocused with the caret at 0 gets the new
                            ' character appended as "abX"; a focused box with the caret at 0 still
                            ' inserts at the front.
                            If .Text.Length > 0 Then
                                SelectionPos = .Text.Length
                            End If
                        End If

                        ' Length is checked after any selection was removed, so replacing a
                        ' selection in a full box still inserts; with no selection a full box gets
                        ' nothing inserted.
                        If .Text.Length < .MaxLength Then
                            .Text = .Text.Insert(SelectionPos, _PressedKey.Text(0))
                        End If

                        ' Places the caret just after the new character: inserting at 2 puts the
                        ' caret at 3.
                        .SelectionStart = SelectionPos + 1

                    End With
                ElseIf TypeOf (_TargetControl) Is NumericUpDown Then

                    With DirectCast(_TargetControl, NumericUpDown)

                        If .Value.ToString.Length > 0 Then
                            ' IsNumeric rejects letter and symbol captions, so only digit keys
                            ' change a NumericUpDown.
                            If IsNumeric(_PressedKey.Text(0)) Then
                                ' Digits are appended to the decimal text of Value, for example 12
                                ' and "3" give 123. A result outside Minimum..Maximum is not
                                ' assigned.
                                Dim NuovoValore As Decimal = CDec(.Value.ToString() & _PressedKey.Text(0))
                                If NuovoValore >= .Minimum And NuovoValore <= .Maximum Then
                                    .Value = NuovoValore
                                End If
                            End If
                        End If

                    End With
                ElseIf TypeOf (_TargetControl) Is ToolStripTextBox Then

                    With DirectCast(_TargetControl, ToolStripTextBox)

                        Dim SelectionPos As Integer = .SelectionStart

                        If SelectionPos = 0 And (Not .Focused) Then
                            If .Text.Length > 0 Then
                                SelectionPos = .Text.Length - 1
                            End If
                        End If

                        .Text = .Text.Insert(SelectionPos, _PressedKey.Text(0))

                        .SelectionStart = SelectionPos + 1

                    End With

                End If

            End If

        End If

    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Languages.SelectedLanguage.CercaControlli receives this control only when Languages is set.
    ''' The key handlers are attached here, so before Load the keys have neither the press animation
    ''' nor the custom painting.
    ''' </summary>
    Private Sub UCKeyboard_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Languages IsNot Nothing Then
            Languages.SelectedLanguage.CercaControlli(Me)
        End If
        AggiungiHandle()
    End Sub

    ''' <summary>
    ''' Paints each key completely: a vertical gradient over the whole client area, then the caption
    ''' centred by its measured size. Because the fill covers the label's own drawing, the caption
    ''' has to be drawn again here.
    ''' </summary>
    Private Sub Label_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)

        Dim g As Graphics = e.Graphics
        Dim lbl As Label = DirectCast(sender, Label)

        Dim SizeLabel As SizeF = e.Graphics.MeasureString(lbl.Text, lbl.Font)

        Dim BColor1, BColor2 As Color

        ' Shift, close, cancel and Label30 and Label31, which carry "." and "," or ":" and ";"
        ' depending on the layout, get the gray gradient; every other key gets the WhiteSmoke to
        ' LightBlue one.
        If lbl.Name <> lblShift.Name And lbl.Name <> lblChiudi.Name And lbl.Name <> lblCanc.Name And lbl.Name <> Label30.Name And lbl.Name <> Label31.Name Then
            BColor1 = Color.WhiteSmoke
            BColor2 = Color.LightBlue
        Else
            BColor1 = Color.DarkGray
            BColor2 = Color.Gray

        End If

        ' A pressed key swaps the gradient's start and end colours, so its darker colour moves to
        ' the top.
        If Premuto = True Then
            Using Br As New Drawing2D.LinearGradientBrush(lbl.ClientRectangle, BColor2, BColor1, Drawing2D.LinearGradientMode.Vertical)
                g.FillRectangle(Br, lbl.ClientRectangle)
            End Using
        Else
            Using Br As New Drawing2D.LinearGradientBrush(lbl.ClientRectangle, BColor1, BColor2, Drawing2D.LinearGradientMode.Vertical)
                g.FillRectangle(Br, lbl.ClientRectangle)
            End Using

        End If

        ' Centres the caption: on a key 52 wide with text measuring 12, x = 26 - 6 = 20; the same
        ' is done vertically with the heights.
        e.Graphics.DrawString(lbl.Text, lbl.Font, Brushes.Black, CSng((lbl.Width / 2) - (SizeLabel.Width / 2)), CSng((lbl.Height / 2) - (SizeLabel.Height / 2)))

        g = Nothing

    End Sub

End Class
