' A painted checkbox control that draws one of two images in a square at the left of its padded
' area, with its text to the right, and flips Checked on mouse-up. The constructor decodes both
' images from embedded base64 PNGs through Base64Encoder, and the properties can replace them.
' Setting Checked always repaints but raises CheckedChanged only when the value differs. A
' mouse-up that comes within DOUBLE_CLICK_TIMEOUT seconds of the previous one is ignored, and
' ChangeOnCheckClick decides whether only clicks inside the square toggle. The images are disposed
' when the handle is destroyed, except when the handle is being recreated.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

<System.Diagnostics.CodeAnalysis.SuppressMessage("Microsoft.Portability", "CA1903:UseOnlyApiFromTargetedFramework")> _
<DefaultEvent("CheckedChanged")> _
Partial Public Class CheckboxOptimized
    Inherits Control

    ''' <summary>
    ''' Imagem branco padrão.
    ''' </summary>
    Private Const DEFAULT_IMAGE_CHECK As String = "data:image/png;base64,iVBORw0KGgoAAAANSUhEUgAAAEAAAABACAMAAACdt4HsAAAAA3NCSVQICAjb4U/gAAAACXBIWXMAABG3AAARtwGaY1MrAAAAGXRFWHRTb2Z0d2FyZQB3d3cuaW5rc2NhcGUub3Jnm+48GgAAAUpQTFRF////AKqqGrOAK6qAJqqEIa2MJq6IJa6KJK2JJK6HJq2HJa6HJK2JJa6IJa6JJq6IJa6HJq6IJK6IJq6IJa6HJK+IJa6IJa6IJa6IJa6IJa6IJa6IJa6IJa6IJa6IJq6IJ6+JKK+JKbCKKrCLK7CLLLGMMbKPM7OPNLOQNLSQNbSRO7aUPreWQLiWRbqZSLubSbucS7ydTL2dTb2eTr2eWMGkWcGkXcOmXsOnYMSobMivbcmvbsmwcMqxcsuydMuzes22gtG7g9G7idO/i9TAmNnHmtrIm9rIndrJntvKodzMpN3NsuLVt+TYuOXYueXZwejdwujexurgx+rgyuviy+zjzOzj1/Dp2PDq2/Lr3PLs4fTv5PXw5fXx6Pby6ffz6vfz8Pr38vr48/v49Pv59fv59vz69/z7+Pz7+v38+/39/f7+/v//////BgrN1AAAAB50Uk5TAAMKDBsfPExOYmRocHSKjqSwtr7Ay9XY5ery+Pn+bfME6gAAAj9JREFUWMOtV1l72jAQFCEQB2xwbMyNmpY2pfeVpnfSpvdN0/u+27TN/P/XgpuCJEtGQswTWjz72aPRapcQBbKOW/LDWrNZC/2S62SJEeaLQYtyaAXFeV32nBd1qASdyJvToGcKdapEvZCZxF+o0lRUF1LpuQqdiEpOzc83qAYaeRV/sU210F6Uq1em2ihLtMwsUQMsJTOUqRHKie+nhhB0yLdNE7S5vcg1qDEarB8qdApUGP/SqTBydaY6XYLq/70s0ClR2D3/dQPO5ve7zOn+Vx88A/6VHTxjll6cINLnn/uF7bPMOorrX0ebf/oL/lzkqtywTha1+Uc/ANf4UHGQINDl914Dt4RYMKj/LU3+/ufAgz1CsJUljiZ/+SGw1U2EHeJqJrgHvFxJhl1S0uNfB94fkcRLxNfir+/g8wnZHz4JdfjnBQONEZIat+4elz115qtgoDFqpMmtH6F/MPHQsY8JA43QFBL0gbenhGcOvQFuU2UC/hMObwE/LnGhAy8kBmI+QRBx7x0AN5cZAz0GnnaV8obJbVz/CfR7o+V94NWKen98iZFW3zFC3FAYaGwkiZVjIS7HPzcGBjqZ5hBXephGQlz4je21VIs5iuM8FOJJb/Wb0kDj46woKLEQn4DNdI8H6pI2FCLFQExJUxXVoRBqAzFFVV3W167um/ACkfHFIsAzv9o47F5t1per/fVu3WDYtzj2TZZ1m2ffaNq3uvbNtnW7bz9wzGDksR+67Me+GQye9qPvDIZvs/H/LxtCm/1j3jkjAAAAAElFTkSuQmCC"

    ''' <summary>
    ''' Imagem preta padrão.
    ''' </summary>
    Private Const DEFAULT_IMAGE_STANDARD As String = "data:image/png;base64,iVBORw0KGgoAAAANSUhEUgAAAEAAAABACAYAAACqaXHeAAAACXBIWXMAABG3AAARtwGaY1MrAAAAIGNIUk0AAHolAACAgwAA+f8AAIDpAAB1MAAA6mAAADqYAAAXb5JfxUYAAAU0SURBVHja7Jv/ZyN5GMeHUsqxhOU4ynGU/QOOshzL/lSOYynlON5stcrqtuWIaLdWWo1q07SRVGXTY2uZEbtxUq4qN72obCXCViVyFV09qq1U0tUvq02f/eHmic9G2+um+Tpzbz6/JEzmeX0+M3m+SgCkMq+vAbQDeAbgJYCItkhYH4TP3QB+BfAjgDvlvr9yXbgVwDiARIGhxaxVDV5LrQMwATADSIkG9Pb2ktPpJL/fT+FwmLa2tmhra4tEnZyc5D9XVZUURSG73U49PT2FMCIAHgNorCUAJm23P/CNWq1WkmWZUqkU3VbxeJy8Xi+ZzWYRxD8AngJoqjaAHgAZvjGHw0Hr6+tULq2urpLNZhNBpLR3RcUBtACIiYaXYrdvqmg0SuPj4yKINwDuVgrAL3zcrVYrra2tUbW0uLhI/f394mPxQzkBNABwMvW5uTk6Pz+naiubzZLD4WAI5wCelANAk3bMCACtrKxQrWl+fl58JMZKCaAJwF8AqL+/n7a3t6lWFYlERAjOUgBo4J0fHBykvb09qnVtbm6KEEZuC8DJO18PxrOSyaQIoatYAD/zRWr52F+lcDjMAD4C+P5LAdwDcAyAVFWlepXX6xUdJtNNATSwk+PxeKjeNTExwRBe3hRAFzs5FxcXdQ8gnU6LQdX9/wJgApAGQOFwmPQiRVEYQEw74VcCGGHfXm+yWq0Mof0qACb28ZPJpO4ALC8vM4B3VwEw63X3WaOjowyh7TIAfwMoazxfbQUCAQYgFwJo5Te/npXJZBjAMfsFn7m8siyT3iWEzo9FABv16vIWk1YTHSMJwDcAqK+vj4ygdDrNAPYYQDsAcrlcZBQJGeaWvPMTCAQMA8DtdjOADokTHrFYzDAA/H4/A3gmcZ2usFqjZ4VCIQbwQgKwA4AymYxhAMRisXw9QWL//+TkxDAA4vE4A1iWOO1lJKVSKQbw9n8AXNw8OjoyDICNjQ0G8Iek1dTo4ODAMACi0SgD8EkA3gKoaHW32lJVlQG4JQCvAFS1yltp+Xw+BmCWtP4b8vv9hgEwPT3NAH6StA4LmpqaMgyAgYEBBtDMydBzAJTL5XRv/M7ODhv/XkyIRPSaDS6UkB2eEwGMAKD5+XndAxB6i9pFAPcAkMViMcrxz3CLnZgWj+itJFYoWZY/O/6FALoAkM1m06XxZ2dnYiqs9TIAjZwbiEajugPw+vXrfAh8XXH0KQCamJjQlfHHx8fif/+D6wB8pf0/6ipJ6vF42Pjfb9Ig0caNUdlstu6NTyQSYq/QdzftEXoDgGZmZur+6A8PDzOA51/SJHWXX4j17By5XK585ueqGYPr2uQecIxQjzUDoUMsDaC52EbJAc4Z1lOcEAwGxef+4W17hUcAUGdnJyUSiXoyngB0lKpbfI4vWsuZI+HYkzbNUtJ5ged8ca/XW1OGn56e0uzsrHjsO8o1MdKj/QDZ7Xba39+vuvHxeJyGhobEKO9huUdmWtlb7O7uJkVRqhbcFBz5VQDfVmpo6g6A3/jHx8bGKBgMVsTwXC5HPp9PjOw+aondxmqMzd3n/iIANDo6SoFAgA4PD8uSzJBlmSwWi7jry7edKC3F4GSD9tJ5J055OhwOCoVCtyq77+7u0tLSUuGIHAH4s5gJsUrMDrcB8PGLkpfZbCan00mKopCqqhSLxfKjsrzW1tZIVVVaWFigyclJMXwVX3BzYjKjloenTfhXstaNVezg9HsALwA8KsWYbCUBXDZp+kgbi3dr0WakYL3SvnuinaTmStzbpwEADvcSu+X05OYAAAAASUVORK5CYII="

    ''' <summary>
    ''' In seconds: a mouse-up that comes within 0.2 s of the previous one is ignored, so a double
    ''' click toggles once instead of twice.
    ''' </summary>
    Private Const DOUBLE_CLICK_TIMEOUT As Double = 0.2

    ''' <summary>
    ''' Starts at Date.MinValue so the first mouse-up always passes the timeout test.
    ''' </summary>
    Private _lastMouseUp As Date = Date.MinValue

    Private _checked As Boolean = False
    Private _imgCheck As Image = Nothing
    Private _imgStandard As Image = Nothing
    ''' <summary>
    ''' When True, only clicks inside the check square toggle the state; when False, a click
    ''' anywhere on the control does.
    ''' </summary>
    Private _changeOnCheck As Boolean = True

    Public Event CheckedChanged(sender As CheckboxOptimized)

    Public Property Checked As Boolean
        Get
            Return _checked
        End Get
        Set(ByVal value As Boolean)
            ' Compared before assigning, so setting the same value still repaints but raises no
            ' event.
            Dim chg As Boolean = (Me._checked <> value)

            Me._checked = value
            Invalidate()

            'Dispara evento
            If (chg) Then
                RaiseEvent CheckedChanged(Me)
            End If
        End Set
    End Property

    Public Property ImageCheck() As Image
        Get
            Return _imgCheck
        End Get
        Set(ByVal value As Image)
            Me._imgCheck = value
            Invalidate()
        End Set
    End Property

    Public Property ImageStandard() As Image
        Get
            Return _imgStandard
        End Get
        Set(ByVal value As Image)
            Me._imgStandard = value
            Invalidate()
        End Set
    End Property

    Public Property ChangeOnCheckClick As Boolean
        Get
            Return _changeOnCheck
        End Get
        Set(value As Boolean)
            _changeOnCheck = value
        End Set
    End Property

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        ' Inicializa imagem padrão
        _imgStandard = Base64Encoder.ConvertBASE64toImage(DEFAULT_IMAGE_STANDARD)
        _imgCheck = Base64Encoder.ConvertBASE64toImage(DEFAULT_IMAGE_CHECK)
    End Sub

    Private Function getRectangle() As Rectangle
        ' The control's area minus Padding on every side. For example, a 100x20 control with
        ' Padding 2 gives (2, 2, 96, 16). Padding larger than the control yields a negative width
        ' or height.
        Dim rect As New Rectangle(Me.Padding.Left,
                                  Me.Padding.Top,
                                  Me.Width - (Me.Padding.Left + Me.Padding.Right),
                                  Me.Height - (Me.Padding.Top + Me.Padding.Bottom))

        Return rect
    End Function

    Private Function getCheckRectangle() As Rectangle
        Dim rect As Rectangle = getRectangle()

        ' A square whose side is the padded height, anchored at the padded top-left, so the image
        ' stays square whatever the width. For example, 100x20 with Padding 2 gives (2, 2, 16,
        ' 16).
        getCheckRectangle = New Rectangle(rect.X, rect.Y, rect.Height, rect.Height)
    End Function

    Private Sub ChangeCheck()
        ' Goes through the Checked property so the repaint and the CheckedChanged logic both run.
        Me.Checked = Not _checked
    End Sub

    ''' <summary>
    ''' Activator.CreateInstance needs a public parameterless constructor on the runtime type. That
    ''' constructor decodes fresh default images, which the field copies below then replace.
    ''' </summary>
    Public Overridable Function Clone() As CheckboxOptimized
        ' A new control of the same type with this one's bounds, look and state, but with no handle
        ' or parent of its own yet; the clone refers to the same Image objects.
        Dim copy As CheckboxOptimized = DirectCast(Activator.CreateInstance(Me.GetType()), CheckboxOptimized)
        copy.Bounds = Bounds
        copy.Padding = Padding
        copy.Text = Text
        copy.Font = Font
        copy.ForeColor = ForeColor
        copy.Enabled = Enabled
        ' Fields are written directly, so the copy raises no CheckedChanged and queues no
        ' Invalidate.
        copy._checked = _checked
        copy._imgCheck = _imgCheck
        copy._imgStandard = _imgStandard
        copy._changeOnCheck = _changeOnCheck
        Return copy
    End Function

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()

        Me.DoubleBuffered = True

        ' AllPaintingInWmPaint skips the separate background-erase message and ResizeRedraw
        ' repaints the whole control on any resize, which together reduce flicker.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or _
                 ControlStyles.OptimizedDoubleBuffer Or _
                 ControlStyles.ResizeRedraw Or _
                 ControlStyles.SupportsTransparentBackColor, True)

        ' Applies the changed styles to the handle, which already exists when OnCreateControl
        ' runs.
        UpdateStyles()
    End Sub

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            ' Use double buffering
            If Environment.OSVersion.Version >= New Version(6, 1) Then
                ' Reached for version 6.1 or later, for example 6.1 or 10.0.
                Dim cp As CreateParams = MyBase.CreateParams
                cp.ExStyle = (cp.ExStyle Or &H2000000)   ' WS_EX_COMPOSITED
                Return cp
            Else
                Return MyBase.CreateParams
            End If
        End Get
    End Property

    ''' <summary>
    ''' Trigger redering when size changes.
    ''' </summary>
    Protected Overrides Sub OnSizeChanged(e As EventArgs)
        MyBase.OnSizeChanged(e)
        Invalidate()
    End Sub

    ''' <summary>
    ''' Trigger redering when control is enabled/disabled.
    ''' </summary>
    Protected Overrides Sub OnEnabledChanged(e As EventArgs)
        MyBase.OnEnabledChanged(e)
        Invalidate()
    End Sub

    Protected Overrides Sub OnTextChanged(e As EventArgs)
        MyBase.OnTextChanged(e)
        ' The text is drawn by OnPaint, so a text change needs a repaint.
        Invalidate()
    End Sub

    Protected Overrides Sub OnHandleDestroyed(e As System.EventArgs)
        MyBase.OnHandleDestroyed(e)

        ' Images assigned through the properties are disposed here too, so the caller must not use
        ' them after the handle is destroyed for good (a handle recreation keeps them).
        If (RecreatingHandle) Then
            Return
        End If

        If (_imgStandard IsNot Nothing) Then
            _imgStandard.Dispose()
        End If

        If (_imgCheck IsNot Nothing) Then
            _imgCheck.Dispose()
        End If

        ' Zera imagens
        _imgStandard = Nothing
        _imgCheck = Nothing
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim rect As Rectangle = getCheckRectangle()

        If (_checked) Then
            e.Graphics.DrawImage(_imgCheck, rect)
        Else
            e.Graphics.DrawImage(_imgStandard, rect)
        End If

        ' Text that is empty or only whitespace is not drawn.
        If (Me.Text.Trim().Length > 0) Then
            Using brush As New SolidBrush(Me.ForeColor)
                ' The text starts 2 px to the right of the square and is centred on the full
                ' control height. For example, a 20 px control with text 14 px high gives y =
                ' Convert.ToInt32(10 - 7) = 3.
                e.Graphics.DrawString(Me.Text, Me.Font, brush, rect.Right + 2, Convert.ToInt32(Me.Height / 2 - e.Graphics.MeasureString(Me.Text, Me.Font).Height / 2))
            End Using
        End If

    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        ' Compares against the time of the previous mouse-up, whether or not that mouse-up toggled
        ' anything.
        If (Now > _lastMouseUp.AddSeconds(DOUBLE_CLICK_TIMEOUT)) Then

            If (Me._changeOnCheck) Then
                ' e.Location is in client coordinates, the same space as the check rectangle.
                If (getCheckRectangle.Contains(e.Location)) Then ChangeCheck()
            Else
                ChangeCheck()
            End If
        End If

        ' Recorded for every mouse-up, ignored ones included, so a rapid series keeps being
        ' ignored until a gap longer than 0.2 s occurs.
        _lastMouseUp = Now

        ' The base method is called after the toggle, so MouseUp handlers already see the new
        ' Checked value.
        MyBase.OnMouseUp(e)
    End Sub

End Class
