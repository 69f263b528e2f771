''' <summary> Gives back the memory that released images and documents held. </summary>
Public Class clsMemory

    Public Shared Sub ReleaseMemory()
        GC.Collect()
        GC.WaitForPendingFinalizers()
        GC.Collect()
    End Sub

End Class
