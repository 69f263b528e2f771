Public Class TTextboxIP

    Public Property IP() As String
        Get
            Return String.Format("{0}.{1}.{2}.{3}", txt1.Text.Trim, txt2.Text.Trim, txt3.Text.Trim, txt4.Text.Trim)
        End Get
        Set(ByVal value As String)
            ' If the value has no dot, listVals stays empty and all four boxes get "0". Each part
            ' is checked on its own, so "10.x.300.5" gives 10, 0, 0, 5, and "192.168.1" sets the
            ' fourth box to "0".
            Dim listVals() As String = {}
            If value.Contains(".") Then listVals = value.Split("."c)
            txt1.Text = If(listVals.Length > 0 AndAlso isValidNumber(listVals(0)), Val(listVals(0)), "0")
            txt2.Text = If(listVals.Length > 1 AndAlso isValidNumber(listVals(1)), Val(listVals(1)), "0")
            txt3.Text = If(listVals.Length > 2 AndAlso isValidNumber(listVals(2)), Val(listVals(2)), "0")
            txt4.Text = If(listVals.Length > 3 AndAlso isValidNumber(listVals(3)), Val(listVals(3)), "0")
        End Set
    End Property

    Public Sub New()
        ' Chiamata necessaria per la progettazione
        InitializeComponent()

        ' Aggiungere le istruzioni di inizializzazione dopo la chiamata a InitializeComponent()
        txt1.AutoSize = False : txt2.AutoSize = False : txt3.AutoSize = False : txt4.AutoSize = False
    End Sub

    ''' <summary>
    ''' Parts that are not numeric, or too large for an Integer (CInt throws OverflowException),
    ''' return False instead of throwing. Other parts go to the range check below.
    ''' </summary>
    Private Function isValidNumber(ByVal value As String) As Boolean
        If IsNumeric(value) Then
            Try
                Return isValidNumber(CInt(value))
            Catch ex As OverflowException
                Return False
            End Try
        Else
            Return False
        End If
    End Function

    Private Function isValidNumber(ByVal number As Integer) As Boolean
        Return number >= 0 AndAlso number <= 255
    End Function

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()

        DoubleBuffered = True

        SetStyle(ControlStyles.SupportsTransparentBackColor Or _
            ControlStyles.OptimizedDoubleBuffer Or _
            ControlStyles.AllPaintingInWmPaint Or _
            ControlStyles.ResizeRedraw Or _
            ControlStyles.Selectable, True)

        UpdateStyles()
    End Sub

    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            ' &H2000000 is WS_EX_COMPOSITED, which paints child windows with double buffering to
            ' cut flicker. It is added only on Windows version 6.1 or later.
            If Environment.OSVersion.Version < New Version(6, 1) Then
                Return MyBase.CreateParams
            End If
            Dim lBaseParams As CreateParams = MyBase.CreateParams
            lBaseParams.ExStyle = lBaseParams.ExStyle Or &H2000000
            Return lBaseParams
        End Get
    End Property

    Protected Overrides Sub OnBackColorChanged(ByVal e As EventArgs)

        ' The children are updated before the base call, so BackColorChanged subscribers already
        ' see the new colour on every box.
        For Each ctr As Control In Me.Controls
            ctr.BackColor = Me.BackColor
        Next

        MyBase.OnBackColorChanged(e)
    End Sub

    Protected Overrides Sub OnForeColorChanged(ByVal e As EventArgs)

        For Each ctr As Control In Me.Controls
            ctr.ForeColor = Me.ForeColor
        Next

        MyBase.OnForeColorChanged(e)
    End Sub

    Protected Overrides Sub OnFontChanged(ByVal e As EventArgs)

        For Each ctr As Control In Me.Controls
            ctr.Font = Me.Font
        Next

        MyBase.OnFontChanged(e)
    End Sub

    Private Sub txt_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1.Enter, txt2.Enter, txt3.Enter, txt4.Enter
        Dim txt As TextBox = CType(sender, TextBox)
        With txt
            .SelectionStart = 0
            .SelectionLength = .Left
        End With
    End Sub

    ''' <summary>
    ''' Single clicks are handled here as well, so any click on a box runs the same selection as
    ''' entering it.
    ''' </summary>
    Private Sub txt_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt1.DoubleClick, txt2.DoubleClick, txt3.DoubleClick, txt4.DoubleClick, txt1.Click, txt2.Click, txt3.Click, txt4.Click
        txt_Enter(sender, e)
    End Sub

    Private Sub txt_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt1.KeyUp, txt2.KeyUp, txt3.KeyUp, txt4.KeyUp
        Dim txt As TextBox = CType(sender, TextBox)
        With txt
            ' On an empty box, Back or Delete moves focus back to the previous tab stop. Because
            ' wrap is False, focus stays put on the first box.
            If .Text.Length = 0 AndAlso (e.KeyCode = Keys.Back OrElse e.KeyCode = Keys.OemBackslash OrElse e.KeyCode = Keys.Delete) Then
                Me.SelectNextControl(txt, False, True, False, False)
                e.Handled = True
            ElseIf e.KeyCode = Keys.Space Then
                ' Space moves focus on to the next box, like typing the dot separator.
                Me.SelectNextControl(txt, True, True, False, False)
                e.Handled = True
            ' Once a box is full, its text is range checked, and a value such as "300" is cleared.
            ElseIf .Text.Length = .MaxLength Then

                If isValidNumber(.Text) Then

                Else
                    .Text = "" : .SelectionStart = 0 : .SelectionLength = .Left
                End If
                e.Handled = True
            End If
        End With
    End Sub

End Class
