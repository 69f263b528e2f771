''' <summary>
''' Tastiera Alfanumerica completa QWERTY multilinea
''' </summary>
Public Class SYUCTastieraMultilinea

    Public Property CasellaDiTesto() As TextBox
        Get
            Return txt_Box
        End Get
        Set(ByVal value As TextBox)
            txt_Box = value
        End Set
    End Property

    Public Property Tastiera() As UcTastiera
        Get
            Return UcTastiera1
        End Get
        Set(ByVal value As UcTastiera)
            ' The field is WithEvents, so the key handlers follow the new keyboard, but the new
            ' keyboard is not added to the layout.
            UcTastiera1 = value
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        MyBase.OnPaint(e)
        ' This runs on every repaint, so a change to Common.TouchScreenMode takes effect at the
        ' next paint.
        Showkeyboard(Common.TouchScreenMode)
    End Sub

    Public Sub Showkeyboard(ByVal Value As Boolean)
        If Value Then
            ' 263 matches the designer's row and keyboard height. Change them together.
            pnlLayout.RowStyles(1).Height = 263
        Else
            pnlLayout.RowStyles(1).Height = 0
        End If
    End Sub

    Private Sub UcTastiera1_KeyboardButtonDeletePressed(ByVal sender As Object) Handles UcTastiera1.KeyboardButtonDeletePressed
        Dim pos As Integer = txt_Box.SelectionStart

        'Controllo se ci sono caratteri selezionati
        If txt_Box.SelectedText.Length > 0 Then
            'Cancello i caratteri selezionati
            txt_Box.Text = txt_Box.Text.Remove(pos, txt_Box.SelectedText.Length)
            txt_Box.SelectionStart = pos - txt_Box.SelectedText.Length
        Else
            'Cancello il carattere precedente a pos
            If (pos > 1) Then
                ' Caret right after a line break: with "ab" & vbCrLf and pos 4, Chars(2) is Cr, so
                ' both characters go and the caret lands at 2.
                If txt_Box.Text.Chars(pos - 2).ToString.EndsWith(vbCr) Then
                    'se è un ritorno a capo lo tolgo tutto
                    txt_Box.Text = txt_Box.Text.Remove(pos - 2, 2)
                    txt_Box.SelectionStart = pos - 2
                Else
                    'se non è un ritorno a capo lo tolgo solo la lettera
                    txt_Box.Text = txt_Box.Text.Remove(pos - 1, 1)
                    txt_Box.SelectionStart = pos - 1
                End If
            ElseIf pos = 1 Then
                ' With one character before the caret, the two-back check cannot run. At pos 0
                ' nothing is deleted.
                txt_Box.Text = txt_Box.Text.Remove(pos - 1, 1)
                txt_Box.SelectionStart = pos - 1
            End If
        End If
    End Sub

    Private Sub UcTastiera1_KeyboardButtonEnterPressed(ByVal sender As Object) Handles UcTastiera1.KeyboardButtonEnterPressed
        Dim pos As Integer = txt_Box.SelectionStart

        'Controllo se ci sono caratteri selezionati
        If txt_Box.SelectedText.Length > 0 Then
            'Cancello i caratteri selezionati
            txt_Box.Text = txt_Box.Text.Remove(pos, txt_Box.SelectedText.Length)
            txt_Box.SelectionStart = pos - txt_Box.SelectedText.Length
        End If

        txt_Box.Text = txt_Box.Text.Insert(pos, vbCrLf)
        ' vbCrLf is two characters, which Delete removes as a pair.
        txt_Box.SelectionStart = pos + 2
    End Sub

    Private Sub UcTastiera1_KeyboardButtonPressed(ByVal sender As Object, ByVal key As Char) Handles UcTastiera1.KeyboardButtonPressed
        Dim pos As Integer = txt_Box.SelectionStart

        'Controllo se ci sono caratteri selezionati
        If txt_Box.SelectedText.Length > 0 Then
            'Cancello i caratteri selezionati
            txt_Box.Text = txt_Box.Text.Remove(pos, txt_Box.SelectedText.Length)
            txt_Box.SelectionStart = pos - txt_Box.SelectedText.Length
        End If

        txt_Box.Text = txt_Box.Text.Insert(pos, key.ToString)
        txt_Box.SelectionStart = pos + 1
    End Sub

End Class
