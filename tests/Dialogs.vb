''' <summary> Answers a modal dialog of the program the way a user would, once it is open. </summary>
Public Module Dialogs

    Public Sub WhenOpen(Of T As Form)(answer As Action(Of T))
        Dim timer As New Timer With {.Interval = 100}
        AddHandler timer.Tick, Sub()
                                   Dim open As T = Application.OpenForms.OfType(Of T)().FirstOrDefault()
                                   If open Is Nothing OrElse Not open.Visible Then Return
                                   timer.Stop()
                                   timer.Dispose()
                                   answer(open)
                               End Sub
        timer.Start()
    End Sub

    Public Function Find(Of T As Control)(parent As Control, name As String) As T
        Return DirectCast(parent.Controls.Find(name, True).First(), T)
    End Function

End Module
