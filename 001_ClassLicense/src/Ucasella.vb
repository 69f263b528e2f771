Imports System
Imports System.Windows.Forms

Public Class Ucasella
    Public Property Number() As Integer
        Get
            ' lblNum must hold integer text, or CInt throws.
            Return CInt(lblNum.Text)
        End Get
        Set(ByVal value As Integer)
            lblNum.Text = CStr(value)
        End Set
    End Property

    Public Property OnlyRead() As Boolean

        Get
            Return txt.ReadOnly
        End Get
        Set(ByVal value As Boolean)
            txt.ReadOnly = value
        End Set
    End Property


    Public Overrides Property Text() As String
        Get
            Return txt.Text
        End Get
        Set(ByVal value As String)
            txt.Text = value
        End Set
    End Property

    Public Property CellLenght() As Integer
        Get
            Return txt.MaxLength
        End Get
        Set(ByVal value As Integer)
            txt.MaxLength = value
        End Set
    End Property


    Private Sub txt_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txt.KeyPress

        If OnlyRead Then Exit Sub
        Select Case e.KeyChar
            Case vbBack
                ' Backspace in an empty cell moves focus to the previous tab stop, except in the
                ' cell numbered 1.
                If txt.TextLength = 0 And Number > 1 Then
                    Me.ParentForm.SelectNextControl(Me, False, True, True, True)
                End If
        End Select
    End Sub


    Private Sub txt_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txt.TextChanged
        If OnlyRead Then Exit Sub
        ' Filling the cell to MaxLength advances focus to the next tab stop, wrapping at the end.
        ' Read-only cells never move focus on their own.
        If txt.TextLength = txt.MaxLength Then
            Me.ParentForm.SelectNextControl(Me, True, True, True, True)
        End If
    End Sub
End Class
