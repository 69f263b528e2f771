Partial Public Class FlatProgressBar

    Private _IndeterminateState As Boolean = False
    ''' <summary> A quarter of the bar moves back and forth in place of the value while set. </summary>
    Private _IndeterminatePosition As Integer = 0
    Private _IndeterminateStep As Integer = 4
    Private WithEvents _IndeterminateTimer As New Timer With {.Interval = 30}

    ''' <summary>
    ''' True while the work's length is unknown: the bar shows a moving segment instead of the value.
    ''' </summary>
    Public Property IndeterminateState() As Boolean
        Get
            Return _IndeterminateState
        End Get
        Set(value As Boolean)
            _IndeterminateState = value
            _IndeterminatePosition = 0
            _IndeterminateStep = Math.Abs(_IndeterminateStep)
            _IndeterminateTimer.Enabled = value
            Me.Invalidate()
        End Set
    End Property

    Private Sub IndeterminateTimer_Tick(sender As Object, e As EventArgs) Handles _IndeterminateTimer.Tick
        Dim length As Integer = If(_StyleAlign = eStyleAlign.Horizontal, Width, Height)
        Dim segment As Integer = Math.Max(1, length \ 4)
        _IndeterminatePosition += _IndeterminateStep
        If _IndeterminatePosition <= 0 OrElse _IndeterminatePosition + segment >= length Then
            _IndeterminatePosition = Math.Max(0, Math.Min(_IndeterminatePosition, length - segment))
            _IndeterminateStep = -_IndeterminateStep
        End If
        Me.Invalidate()
    End Sub

    Private Sub DrawIndeterminate(g As Graphics)
        Using brush As New SolidBrush(_ColorProgress)
            If _StyleAlign = eStyleAlign.Horizontal Then
                g.FillRectangle(brush, _IndeterminatePosition, 0, Math.Max(1, Width \ 4), Me.ClientSize.Height)
            Else
                g.FillRectangle(brush, 0, Height - _IndeterminatePosition - Math.Max(1, Height \ 4), Me.ClientSize.Width, Math.Max(1, Height \ 4))
            End If
        End Using
    End Sub

End Class
