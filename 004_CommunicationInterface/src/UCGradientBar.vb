' Animates an indeterminate progress band on a PictureBox: a timer moves a bright strip across the
' control and each paint draws it as two gradients fading out to either side. Setting Enabled to
' True creates and starts the timer and puts the band at its start; setting it to False stops and
' drops the timer. Each tick moves the band 10 pixels and repaints, and the band wraps back to the
' left once it has fully passed the right edge.
Imports System.Drawing.Drawing2D
Public Class UCGradientBar
    Inherits PictureBox

#Region "Property"

    <System.ComponentModel.DescriptionAttribute("Sets the backcolor of the control")> _
    Public Property GradientBackColor() As Color = Color.MidnightBlue

    <System.ComponentModel.DescriptionAttribute("Sets the forecolor of the control")> _
    Public Property GradientForeColor() As Color = Color.White

    <System.ComponentModel.DescriptionAttribute("Sets the lenght of gradient both left and right sides")> _
    Public Property GradientLenght() As Integer = 300

    <System.ComponentModel.DescriptionAttribute("Sets the refresh speed of the control")> _
    Public Property Speed() As Integer = 20

    <System.ComponentModel.DescriptionAttribute("Sets the refresh speed of the control")> _
    Public Property Enabled() As Boolean
        Get
            Return _Enabled
        End Get
        Set(ByVal value As Boolean)
            _Enabled = value
            If value Then
                Enable()
            Else
                Disable()
            End If
        End Set
    End Property
    Private _Enabled As Boolean = True
    Private _CanPerform As Boolean = False

#End Region

#Region "Component"

    Private _Position As Integer = 0
    Private WithEvents _Timer As Timer = Nothing

    Private Sub Enable()

        If _Timer Is Nothing Then
            _Timer = New Timer
        End If

        _CanPerform = True
        ' Starting at GradientLenght puts the left fade fully inside the control, with its
        ' transparent end at x = 0.
        _Position = _GradientLenght

        _Timer.Interval = _Speed
        _Timer.Enabled = True
        _Timer.Start()

    End Sub

    Private Sub Disable()

        If _Timer IsNot Nothing Then
            _Timer.Stop()
            _Timer.Enabled = False
            ' Clearing the WithEvents field also detaches the Tick handler; the next Enable builds
            ' a new timer.
            _Timer = Nothing
        End If

    End Sub

    Private Sub _Timer_Tick(sender As Object, e As EventArgs) Handles _Timer.Tick
        ' _CanPerform skips a tick that arrives while a refresh is still running.
        If _CanPerform Then
            _CanPerform = False
            RefreshControl()
            _CanPerform = True
        End If
    End Sub

#End Region

#Region "Construction"

    Private Sub UCGradientBar_Paint(sender As Object, e As PaintEventArgs) Handles Me.Paint
        Me.DoubleBuffered = True

        e.Graphics.Clear(GradientBackColor)

        ' Each brush rectangle starts one pixel outside the filled area and is one pixel wider, so
        ' the fill never reaches the point where the gradient repeats; the left strip runs from
        ' transparent to GradientForeColor and ends at _Position, and the right strip mirrors it
        ' from _Position.
        Dim _GradientLeft As New LinearGradientBrush(New Rectangle(_Position - (_GradientLenght + 1), 0, _GradientLenght + 1, Me.Height), Color.Transparent, GradientForeColor, LinearGradientMode.Horizontal)
        e.Graphics.FillRectangle(_GradientLeft, New Rectangle(_Position - _GradientLenght, 0, _GradientLenght, Me.Height))
        _GradientLeft.Dispose()

        Dim _GradientRight As New LinearGradientBrush(New Rectangle(_Position - 1, 0, _GradientLenght + 1, Me.Height), Me.GradientForeColor, Color.Transparent, LinearGradientMode.Horizontal)
        e.Graphics.FillRectangle(_GradientRight, New Rectangle(_Position, 0, _GradientLenght, Me.Height))
        _GradientRight.Dispose()

    End Sub

    Private Sub RefreshControl()
        ' Speed is re-read on every tick, so a change applies without a restart. Example with
        ' width 500 and GradientLenght 300: positions run 310, 320 up to 800, then reset to -300
        ' and advance to -290, so the band re-enters from the left.
        _Timer.Interval = _Speed

        If _Position >= Me.Width + _GradientLenght Then
            _Position = -_GradientLenght
        End If

        _Position += 10
        Me.Refresh()
    End Sub

#End Region

End Class
