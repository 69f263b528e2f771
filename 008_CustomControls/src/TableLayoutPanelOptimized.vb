''' <summary> A double-buffered TableLayoutPanel. </summary>
Public Class TableLayoutPanelOptimized
    Inherits TableLayoutPanel

    Public Sub New()
        MyBase.New()
        Me.DoubleBuffered = True
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
    End Sub

    Public Sub New(container As System.ComponentModel.IContainer)
        Me.New()
        container.Add(Me)
    End Sub

End Class
