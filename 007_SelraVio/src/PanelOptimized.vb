' A Panel that turns on double buffering, redraw on resize, transparent back colors and
' all-in-WM_PAINT painting to reduce flicker.
Imports System.ComponentModel
Imports System.Windows.Forms

#Region "CLASS PanelOptimized"
Public Class PanelOptimized
    Inherits Panel

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As IContainer)
        ' Runs this class's own parameterless constructor first, so the paint styles are set
        ' before joining the container.
        MyClass.New()

        If container IsNot Nothing Then
            container.Add(Me)
        End If
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        Me.DoubleBuffered = True
        Me.SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor Or _
                ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer, True)
        ' Applies the changed styles to the control.
        Me.UpdateStyles()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

End Class

#End Region
