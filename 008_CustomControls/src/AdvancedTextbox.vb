''' <summary>
''' A text box for text, whole numbers or decimal numbers: keys that don't fit the input type are
''' refused. In touch mode a click opens the on-screen picker or keyboard of 007.
''' </summary>
Public Class AdvancedTextbox
    Inherits TextBox

    Public Enum eInputType
        Text
        Number_Integer
        Number_Decimals
    End Enum

    Public Property InputType As eInputType = eInputType.Text

    ''' <summary> The most digits after the decimal separator; 0 leaves them free. </summary>
    Public Property Decimals As Integer = 0

    Public Property ConcatNumbers_MODE As Boolean = False

    Public Property TouchMode As Boolean = False

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(container As System.ComponentModel.IContainer)
        Me.New()
        container.Add(Me)
    End Sub

    Protected Overrides Sub OnKeyPress(e As KeyPressEventArgs)
        MyBase.OnKeyPress(e)
        If InputType = eInputType.Text OrElse Char.IsControl(e.KeyChar) Then Return
        ' The text as it would be with the key typed in place of the selection.
        Dim result As String = Me.Text.Remove(Me.SelectionStart, Me.SelectionLength).Insert(Me.SelectionStart, e.KeyChar)
        Dim separator As String = Common.DecimalSeparator
        Dim ok As Boolean
        If e.KeyChar = "-"c Then
            ok = result.IndexOf("-"c) = 0 AndAlso result.LastIndexOf("-"c) = 0
        ElseIf InputType = eInputType.Number_Decimals AndAlso e.KeyChar.ToString() = separator Then
            ok = result.IndexOf(separator) = result.LastIndexOf(separator)
        Else
            ok = Char.IsDigit(e.KeyChar)
        End If
        If ok AndAlso InputType = eInputType.Number_Decimals AndAlso Decimals > 0 AndAlso result.Contains(separator) Then
            ok = result.Length - result.IndexOf(separator) - separator.Length <= Decimals
        End If
        e.Handled = Not ok
    End Sub

    Protected Overrides Sub OnClick(e As EventArgs)
        MyBase.OnClick(e)
        If Not TouchMode Then Return
        If InputType = eInputType.Number_Integer Then
            Using picker As New SelraVio.FormSelectNumber()
                Dim value As Integer = 0
                Integer.TryParse(Me.Text, value)
                picker.Value = value
                If picker.ShowDialog() = DialogResult.OK Then Me.Text = picker.Value.ToString()
            End Using
        Else
            SelraVio.Common.ManageKeyboard(Me, Me.Parent)
        End If
    End Sub

End Class
