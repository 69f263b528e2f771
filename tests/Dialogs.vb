''' <summary> Answers a modal dialog of the program the way a user would, once it is open. </summary>
Public Module Dialogs

    Public Sub WhenOpen(Of T As Form)(answer As Action(Of T), Optional which As Func(Of T, Boolean) = Nothing)
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim open As T = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) which Is Nothing OrElse which(f))
                                   If open Is Nothing OrElse Not open.Visible Then Return
                                   timer.Stop()
                                   timer.Dispose()
                                   answer(open)
                               End Sub
        timer.Start()
    End Sub

    ''' <summary> Answers the next message box with the button of that text, or with its first button. </summary>
    Public Sub WhenMessageBox(Optional button As String = Nothing, Optional seen As Action = Nothing)
        WhenOpen(Of Form)(Sub(box)
                              If seen IsNot Nothing Then seen()
                              box.Controls.OfType(Of Button)().First(Function(b) button Is Nothing OrElse b.Text.Replace("&", "") = button).PerformClick()
                          End Sub, Function(f) f.GetType().Name.Contains("MessageBox"))
    End Sub

    Public Function Find(Of T As Control)(parent As Control, name As String) As T
        Return DirectCast(parent.Controls.Find(name, True).First(), T)
    End Function

End Module

''' <summary> What a user's mouse or keyboard makes a control of the program raise. </summary>
Public Module Simulate

    Public Sub Raise(control As Control, method As String, e As EventArgs)
        Dim m As Reflection.MethodInfo = control.GetType().GetMethod(method, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Public, Nothing, {e.GetType()}, Nothing)
        m.Invoke(control, {e})
    End Sub

    <Runtime.CompilerServices.Extension()>
    Public Sub Raise(control As Control, method As String)
        Raise(control, method, EventArgs.Empty)
    End Sub

    Public Sub MouseUp(control As Control, x As Integer, y As Integer)
        Raise(control, "OnMouseUp", New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    ''' <summary> Types the text into the box as keystrokes that its KeyPress rules may refuse. </summary>
    Public Sub Type(box As TextBoxBase, text As String)
        For Each c As Char In text
            Dim e As New KeyPressEventArgs(c)
            Raise(box, "OnKeyPress", e)
            If Not e.Handled Then box.SelectedText = e.KeyChar
        Next
    End Sub

    ''' <summary> What the control paints on a bitmap of its size. </summary>
    Public Function Paint(control As Control) As Bitmap
        Dim bmp As New Bitmap(control.Width, control.Height)
        Using g As Graphics = Graphics.FromImage(bmp)
            Raise(control, "OnPaint", New PaintEventArgs(g, New Rectangle(0, 0, bmp.Width, bmp.Height)))
        End Using
        Return bmp
    End Function

End Module
