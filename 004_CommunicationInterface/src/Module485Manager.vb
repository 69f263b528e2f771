''' <summary>
''' The RS-485 lines in use: scales on the same port (or address and port) share one manager.
''' </summary>
Public Module Module485Manager

    Private ReadOnly _Managers As New List(Of Class485ManagerInterface)

    ''' <summary> Joins the scale to the manager of its line, making the manager when the line is new. </summary>
    Public Sub ConnectScale(ByVal _interface As Class485Communication)
        SyncLock _Managers
            For Each manager As Class485ManagerInterface In _Managers
                If manager.CheckEqualsInterface(_interface) Then
                    If Not manager.Get485InterfacesList.Contains(_interface) Then manager.SetManager(_interface)
                    Return
                End If
            Next
            Dim newManager As New Class485ManagerInterface(_interface)
            _Managers.Add(newManager)
            newManager.SetManager(_interface)
        End SyncLock
    End Sub

End Module
