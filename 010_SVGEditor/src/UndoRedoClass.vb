''' <summary> The states of a document to step back (Undo) and forth (Redo) through. </summary>
Public Class UndoRedoClass(Of T)

    Private ReadOnly _Undo As New Stack(Of T)
    Private ReadOnly _Redo As New Stack(Of T)
    Private _Current As T

    Public Event UndoHappened As EventHandler(Of UndoRedoEventArgs)
    Public Event RedoHappened As EventHandler(Of UndoRedoEventArgs)

    ''' <summary> Makes the item the current state; what was current can be undone to, and redo is lost. </summary>
    Public Sub AddItem(item As T)
        If _HasCurrent Then _Undo.Push(_Current)
        _Current = item
        _HasCurrent = True
        _Redo.Clear()
    End Sub

    Private _HasCurrent As Boolean = False

    Public ReadOnly Property CanUndo As Boolean
        Get
            Return _Undo.Count > 0
        End Get
    End Property

    Public ReadOnly Property CanRedo As Boolean
        Get
            Return _Redo.Count > 0
        End Get
    End Property

    ''' <summary> The state before the current one (which can then be redone). </summary>
    Public Function Undo() As T
        _Redo.Push(_Current)
        _Current = _Undo.Pop()
        RaiseEvent UndoHappened(Me, New UndoRedoEventArgs(_Current))
        Return _Current
    End Function

    Public Function Redo() As T
        _Undo.Push(_Current)
        _Current = _Redo.Pop()
        RaiseEvent RedoHappened(Me, New UndoRedoEventArgs(_Current))
        Return _Current
    End Function

    Public Sub Clear()
        _Undo.Clear()
        _Redo.Clear()
        _Current = Nothing
        _HasCurrent = False
    End Sub

End Class
