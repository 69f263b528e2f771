''' <summary>
''' Enables double buffering and the composited window style on a standard DataGridView to reduce
''' flicker while it paints. The paint styles are applied in OnCreateControl after the base creation
''' logic runs, and CreateParams adds the composited extended style only when the reported OS
''' version is at least 6.1.
''' </summary>
Public Class DatagridViewOptimized
    Inherits DataGridView


    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        Me.DoubleBuffered = True
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.SupportsTransparentBackColor, True)
        UpdateStyles()
    End Sub
    Protected Overrides ReadOnly Property CreateParams As System.Windows.Forms.CreateParams
        Get
            If Environment.OSVersion.Version.Major >= 6 Then
                If Environment.OSVersion.Version >= New Version(6, 1) Then
                    Dim parameters As System.Windows.Forms.CreateParams = MyBase.CreateParams
                    parameters.ExStyle = parameters.ExStyle Or &H2000000 ' WS_EX_COMPOSITED
                    Return parameters
                End If
            End If
            Return MyBase.CreateParams
        End Get
    End Property


End Class
