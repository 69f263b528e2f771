''' <summary>
''' Extends the tree view so that double buffering and resize redraw are turned on once the control
''' is created. On OS version 6.1 or later, CreateParams also adds an extra extended window style
''' while keeping the styles the base class set.
''' </summary>
Public Class TreeViewOptimized
    Inherits TreeView
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        MyBase.DoubleBuffered = True
        MyBase.SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor, True)
        MyBase.UpdateStyles()
    End Sub

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            ' The extra style is used only when the OS version is at least 6.1.
            If System.Environment.OSVersion.Version >= New Version(6, 1) Then
                Dim cp As CreateParams = MyBase.CreateParams
                cp.ExStyle = cp.ExStyle Or &H2000000
                Return cp
            Else
                Return MyBase.CreateParams
            End If
        End Get
    End Property
End Class
