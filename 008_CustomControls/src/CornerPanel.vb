' Paints a panel-like control as a vertical gradient from BackgroundTop to BackgroundBottom inside
' a rounded outline obtained from Common.getRoundRectangle, leaving the rest transparent. Each
' property setter stores its value and invalidates, so OnPaint redraws; unlike ButtonCorner,
' Corner here changes only the painted shape and sets no Region.
Imports System.Drawing.Drawing2D
Public Class CornerPanel
#Region " Interfase con el usuario "
    ''' <summary>
    ''' A default corner size of 8 gives rounded corners without setting Corner.
    ''' </summary>
    Private _corner As Integer = 8
    Private _backgroundTop As Color = Color.WhiteSmoke
    Private _backgroundBottom As Color = Color.Gainsboro

    Public Property Corner() As Integer
        Get
            Return _corner
        End Get
        Set(ByVal value As Integer)
            _corner = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BackgroundTop() As Color
        Get
            Return _backgroundTop
        End Get
        Set(ByVal value As Color)
            _backgroundTop = value
            Me.Invalidate()
        End Set
    End Property
    Public Property BackgroundBottom() As Color
        Get
            Return _backgroundBottom
        End Get
        Set(ByVal value As Color)
            _backgroundBottom = value
            Me.Invalidate()
        End Set
    End Property
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        Me.DoubleBuffered = True
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or _
                                    ControlStyles.OptimizedDoubleBuffer Or _
                                    ControlStyles.SupportsTransparentBackColor Or _
                                    ControlStyles.ResizeRedraw, True)
        Me.UpdateStyles()
        ' Set after the styles, because a Transparent BackColor is accepted only once
        ' SupportsTransparentBackColor is on.
        Me.BackColor = Color.Transparent
    End Sub
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            If System.Environment.OSVersion.Version >= New Version(6, 1) Then
                Dim parameters As System.Windows.Forms.CreateParams = MyBase.CreateParams
                parameters.ExStyle = (parameters.ExStyle Or 33554432)
                Return parameters
            Else
                Return MyBase.CreateParams
            End If
        End Get
    End Property
#End Region

#Region " Dibujar "
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Skips painting at zero size, since a gradient brush cannot be built on an empty
        ' rectangle; MyBase.OnPaint is not called anywhere in this method, so Paint handlers do
        ' not run.
        If Me.ClientRectangle.Width <= 0 OrElse Me.ClientRectangle.Height <= 0 Then Return
        e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
        Using p As GraphicsPath = Common.getRoundRectangle(Me.ClientRectangle, Me._corner)
            Using br As New LinearGradientBrush(Me.ClientRectangle, Me._backgroundTop, Me._backgroundBottom, LinearGradientMode.Vertical)
                e.Graphics.FillPath(br, p)
            End Using
        End Using
    End Sub
#End Region
End Class
