''' <summary>
''' Event data holding one read-only object set by the constructor.
''' </summary>
Public Class UndoRedoEventArgs
    Inherits EventArgs

    ReadOnly Property CurrentItem As Object

    Public Sub New(currentItem As Object)
        _CurrentItem = currentItem
    End Sub

End Class
