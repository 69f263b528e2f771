' A WinForms control that acts as a radio button drawn from two images, one for the checked state
' and one for the unchecked state, with optional text beside them. Selection flows from a mouse-up
' or from setting Checked into setSelected. setSelected walks the sibling controls of the same
' Parent, checking this one and clearing every other RadioOptimized whose RadioGroup string
' matches. Painting reads the shared checked flag and images, and layout derives a square check
' area from the padded client height. The images are decoded in the constructor and released in
' OnHandleDestroyed.
Imports System.ComponentModel
Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

''' <summary>
''' DefaultEvent makes CheckedChanged the handler the designer creates when the control is
''' double-clicked.
''' </summary>
<DefaultEvent("CheckedChanged")> _
Public Class RadioOptimized
    Inherits Control

#Region "Immagini default"
	Private Const DEFAULT_IMAGE_CHECK As String = "data:image/png;base64,iVBORw0KGgoAAAANSUhEUgAAAEAAAABACAMAAACdt4HsAAAAA3NCSVQICAjb4U/gAAAACXBIWXMAABG3AAARtwGaY1MrAAAAGXRFWHRTb2Z0d2FyZQB3d3cuaW5rc2NhcGUub3Jnm+48GgAAAUpQTFRF////AKqqGrOAK6qAJqqEIa2MJq6IJa6KJK2JJK6HJq2HJa6HJK2JJa6IJa6JJq6IJa6HJq6IJK6IJq6IJa6HJK+IJa6IJa6IJa6IJa6IJa6IJa6IJa6IJa6IJa6IJq6IJ6+JKK+JKbCKKrCLK7CLLLGMMbKPM7OPNLOQNLSQNbSRO7aUPreWQLiWRbqZSLubSbucS7ydTL2dTb2eTr2eWMGkWcGkXcOmXsOnYMSobMivbcmvbsmwcMqxcsuydMuzes22gtG7g9G7idO/i9TAmNnHmtrIm9rIndrJntvKodzMpN3NsuLVt+TYuOXYueXZwejdwujexurgx+rgyuviy+zjzOzj1/Dp2PDq2/Lr3PLs4fTv5PXw5fXx6Pby6ffz6vfz8Pr38vr48/v49Pv59fv59vz69/z7+Pz7+v38+/39/f7+/v//////BgrN1AAAAB50Uk5TAAMKDBsfPExOYmRocHSKjqSwtr7Ay9XY5ery+Pn+bfME6gAAAj9JREFUWMOtV1l72jAQFCEQB2xwbMyNmpY2pfeVpnfSpvdN0/u+27TN/P/XgpuCJEtGQswTWjz72aPRapcQBbKOW/LDWrNZC/2S62SJEeaLQYtyaAXFeV32nBd1qASdyJvToGcKdapEvZCZxF+o0lRUF1LpuQqdiEpOzc83qAYaeRV/sU210F6Uq1em2ihLtMwsUQMsJTOUqRHKie+nhhB0yLdNE7S5vcg1qDEarB8qdApUGP/SqTBydaY6XYLq/70s0ClR2D3/dQPO5ve7zOn+Vx88A/6VHTxjll6cINLnn/uF7bPMOorrX0ebf/oL/lzkqtywTha1+Uc/ANf4UHGQINDl914Dt4RYMKj/LU3+/ufAgz1CsJUljiZ/+SGw1U2EHeJqJrgHvFxJhl1S0uNfB94fkcRLxNfir+/g8wnZHz4JdfjnBQONEZIat+4elz115qtgoDFqpMmtH6F/MPHQsY8JA43QFBL0gbenhGcOvQFuU2UC/hMObwE/LnGhAy8kBmI+QRBx7x0AN5cZAz0GnnaV8obJbVz/CfR7o+V94NWKen98iZFW3zFC3FAYaGwkiZVjIS7HPzcGBjqZ5hBXephGQlz4je21VIs5iuM8FOJJb/Wb0kDj46woKLEQn4DNdI8H6pI2FCLFQExJUxXVoRBqAzFFVV3W167um/ACkfHFIsAzv9o47F5t1per/fVu3WDYtzj2TZZ1m2ffaNq3uvbNtnW7bz9wzGDksR+67Me+GQye9qPvDIZvs/H/LxtCm/1j3jkjAAAAAElFTkSuQmCC"
	Private Const DEFAULT_IMAGE_STANDARD As String = "data:image/png;base64,iVBORw0KGgoAAAANSUhEUgAAAEAAAABACAYAAACqaXHeAAAACXBIWXMAABG3AAARtwGaY1MrAAAAIGNIUk0AAHolAACAgwAA+f8AAIDpAAB1MAAA6mAAADqYAAAXb5JfxUYAAAU0SURBVHja7Jv/ZyN5GMeHUsqxhOU4ynGU/QOOshzL/lSOYynlON5stcrqtuWIaLdWWo1q07SRVGXTY2uZEbtxUq4qN72obCXCViVyFV09qq1U0tUvq02f/eHmic9G2+um+Tpzbz6/JEzmeX0+M3m+SgCkMq+vAbQDeAbgJYCItkhYH4TP3QB+BfAjgDvlvr9yXbgVwDiARIGhxaxVDV5LrQMwATADSIkG9Pb2ktPpJL/fT+FwmLa2tmhra4tEnZyc5D9XVZUURSG73U49PT2FMCIAHgNorCUAJm23P/CNWq1WkmWZUqkU3VbxeJy8Xi+ZzWYRxD8AngJoqjaAHgAZvjGHw0Hr6+tULq2urpLNZhNBpLR3RcUBtACIiYaXYrdvqmg0SuPj4yKINwDuVgrAL3zcrVYrra2tUbW0uLhI/f394mPxQzkBNABwMvW5uTk6Pz+naiubzZLD4WAI5wCelANAk3bMCACtrKxQrWl+fl58JMZKCaAJwF8AqL+/n7a3t6lWFYlERAjOUgBo4J0fHBykvb09qnVtbm6KEEZuC8DJO18PxrOSyaQIoatYAD/zRWr52F+lcDjMAD4C+P5LAdwDcAyAVFWlepXX6xUdJtNNATSwk+PxeKjeNTExwRBe3hRAFzs5FxcXdQ8gnU6LQdX9/wJgApAGQOFwmPQiRVEYQEw74VcCGGHfXm+yWq0Mof0qACb28ZPJpO4ALC8vM4B3VwEw63X3WaOjowyh7TIAfwMoazxfbQUCAQYgFwJo5Te/npXJZBjAMfsFn7m8siyT3iWEzo9FABv16vIWk1YTHSMJwDcAqK+vj4ygdDrNAPYYQDsAcrlcZBQJGeaWvPMTCAQMA8DtdjOADokTHrFYzDAA/H4/A3gmcZ2usFqjZ4VCIQbwQgKwA4AymYxhAMRisXw9QWL//+TkxDAA4vE4A1iWOO1lJKVSKQbw9n8AXNw8OjoyDICNjQ0G8Iek1dTo4ODAMACi0SgD8EkA3gKoaHW32lJVlQG4JQCvAFS1yltp+Xw+BmCWtP4b8vv9hgEwPT3NAH6StA4LmpqaMgyAgYEBBtDMydBzAJTL5XRv/M7ODhv/XkyIRPSaDS6UkB2eEwGMAKD5+XndAxB6i9pFAPcAkMViMcrxz3CLnZgWj+itJFYoWZY/O/6FALoAkM1m06XxZ2dnYiqs9TIAjZwbiEajugPw+vXrfAh8XXH0KQCamJjQlfHHx8fif/+D6wB8pf0/6ipJ6vF42Pjfb9Ig0caNUdlstu6NTyQSYq/QdzftEXoDgGZmZur+6A8PDzOA51/SJHWXX4j17By5XK585ueqGYPr2uQecIxQjzUDoUMsDaC52EbJAc4Z1lOcEAwGxef+4W17hUcAUGdnJyUSiXoyngB0lKpbfI4vWsuZI+HYkzbNUtJ5ged8ca/XW1OGn56e0uzsrHjsO8o1MdKj/QDZ7Xba39+vuvHxeJyGhobEKO9huUdmWtlb7O7uJkVRqhbcFBz5VQDfVmpo6g6A3/jHx8bGKBgMVsTwXC5HPp9PjOw+aondxmqMzd3n/iIANDo6SoFAgA4PD8uSzJBlmSwWi7jry7edKC3F4GSD9tJ5J055OhwOCoVCtyq77+7u0tLSUuGIHAH4s5gJsUrMDrcB8PGLkpfZbCan00mKopCqqhSLxfKjsrzW1tZIVVVaWFigyclJMXwVX3BzYjKjloenTfhXstaNVezg9HsALwA8KsWYbCUBXDZp+kgbi3dr0WakYL3SvnuinaTmStzbpwEADvcSu+X05OYAAAAASUVORK5CYII="
#End Region

    ''' <summary>
    ''' Seconds that must pass after the previous mouse-up before another mouse-up can change the
    ''' selection.
    ''' </summary>
    Private Const DOUBLE_CLICK_TIMEOUT As Double = 0.2

    ''' <summary>
    ''' Nothing for a Date is Date.MinValue, so the very first mouse-up always passes the timeout
    ''' check.
    ''' </summary>
    Private _lastMouseUp As Date = Nothing
    Private _checked As Boolean = False
    ''' <summary>
    ''' Grouping is by equal string among controls sharing a Parent. Since every instance starts
    ''' with "Radio", all siblings form one group until this is changed.
    ''' </summary>
    Private _radioGroup As String = "Radio"
    Private _imgCheck As Image = Nothing
    Private _imgStandard As Image = Nothing
    Private _changeOnCheck As Boolean = True

#Region "Proprietà"
    ''' <summary>
    ''' The handler receives the control itself rather than an EventArgs.
    ''' </summary>
    Public Event CheckedChanged(ByVal sender As RadioOptimized)
    Public Property [Checked]() As Boolean
        Get
            Return _checked
        End Get
        Set(ByVal value As Boolean)
            ' Invalidate runs on every assignment, but setSelected and the event run only on a
            ' real change. Setting True first clears the other group members, whose own
            ' CheckedChanged events fire before this one's. Setting False selects nothing else, so
            ' a group can end with none checked.
            Dim changed As Boolean = (_checked <> value)
            _checked = value
            Invalidate()

            If changed Then
                If _checked Then setSelected()
                RaiseEvent CheckedChanged(Me)
            End If
        End Set
    End Property
    ''' <summary>
    ''' Changing the group does not revisit current checked states; a conflict is resolved only on
    ''' the next selection.
    ''' </summary>
    Public Property RadioGroup() As String
        Get
            Return _radioGroup
        End Get
        Set(ByVal value As String)
            _radioGroup = value
        End Set
    End Property
    Public Property ImageCheck() As Image
        Get
            Return _imgCheck
        End Get
        Set(ByVal value As Image)
            _imgCheck = value
            Invalidate()
        End Set
    End Property
    Public Property ImageStandard() As Image
        Get
            Return _imgStandard
        End Get
        Set(ByVal value As Image)
            _imgStandard = value
            Invalidate()
        End Set
    End Property
    Public Property ChangeOnCheckClick() As Boolean
        Get
            Return _changeOnCheck
        End Get
        Set(ByVal value As Boolean)
            _changeOnCheck = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Default images are decoded from the embedded PNG data so OnPaint has something to draw
    ''' before any image is assigned.
    ''' </summary>
    Public Sub New()
        MyBase.New()

		Me.InitializeComponent()
		Me._imgStandard = Base64Encoder.ConvertBASE64toImage(DEFAULT_IMAGE_STANDARD)
		Me._imgCheck=Base64Encoder.ConvertBASE64toImage(DEFAULT_IMAGE_CHECK)
    End Sub
#Region "Metodi privati"
    ''' <summary>
    ''' Client area minus Padding. With Width 120, Height 24 and Padding 2 on each side this is (2,
    ''' 2, 116, 20). Padding larger than the size gives a negative width or height.
    ''' </summary>
    Private Function getRectangle() As Rectangle
        Return New Rectangle(Padding.Left, Padding.Top, Width - (Padding.Left + Padding.Right), Height - (Padding.Top + Padding.Bottom))
    End Function
    ''' <summary>
    ''' A square at the padded origin whose side is the padded height, so the earlier example gives
    ''' (2, 2, 20, 20) and the text starts at x = 24.
    ''' </summary>
    Private Function getCheckRectangle() As Rectangle
        Dim r As Rectangle = getRectangle()
        Return New Rectangle(r.X, r.Y, r.Height, r.Height)
    End Function
    Private Sub setSelected()
        ' A control without a Parent has no siblings to clear and is left unchanged here.
        If Parent Is Nothing Then Exit Sub
        For Each c As Control In Parent.Controls
            If TypeOf (c) Is RadioOptimized Then
                With CType(c, RadioOptimized)
                    If .RadioGroup = RadioGroup Then
                        ' Only this control is checked, and every other member of the group is
                        ' cleared. This does not recurse without end: clearing a sibling never
                        ' calls setSelected, and setting this control to True again is not a change.
                        .Checked = (c Is Me)
                    End If
                End With
            End If
        Next
    End Sub
#End Region

#Region "Event overrides"
    ''' <summary>
    ''' Styles are applied once the control is created. ResizeRedraw repaints on resize, and
    ''' SupportsTransparentBackColor allows a transparent BackColor.
    ''' </summary>
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        DoubleBuffered = True
        SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.ResizeRedraw Or _
                 ControlStyles.SupportsTransparentBackColor, True)
        UpdateStyles()
    End Sub
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            ' On Windows 7 (version 6.1) and later, &H2000000 adds WS_EX_COMPOSITED, which has the
            ' window and its children painted bottom to top with double buffering to cut flicker.
            If Environment.OSVersion.Version >= New Version(6, 1) Then
                Dim cp As CreateParams = MyBase.CreateParams
                cp.ExStyle = cp.ExStyle Or &H2000000
                Return cp
            Else
                Return MyBase.CreateParams
            End If
        End Get
    End Property
    ''' <summary>
    ''' Size, Enabled and Text changes each affect the drawn output, so each forces a repaint.
    ''' </summary>
    Protected Overrides Sub OnSizeChanged(ByVal e As EventArgs)
        MyBase.OnSizeChanged(e)
        Invalidate()
    End Sub
    Protected Overrides Sub OnEnabledChanged(ByVal e As EventArgs)
        MyBase.OnEnabledChanged(e)
        Invalidate()
    End Sub
    Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
        MyBase.OnTextChanged(e)
        Invalidate()
    End Sub
    Protected Overrides Sub OnHandleDestroyed(ByVal e As EventArgs)
        MyBase.OnHandleDestroyed(e)
        ' This disposes whatever images are held, including ones assigned through ImageCheck or
        ' ImageStandard, once the handle is destroyed for good (a handle recreation keeps them).
        If RecreatingHandle Then Return
        If _imgStandard IsNot Nothing Then _imgStandard.Dispose()
        If _imgCheck IsNot Nothing Then _imgCheck.Dispose()
        _imgStandard = Nothing
        _imgCheck = Nothing
    End Sub
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' The image follows only the checked flag; Enabled does not change which image is drawn.
        Dim r As Rectangle = getCheckRectangle()
        If _checked Then
            e.Graphics.DrawImage(_imgCheck, r)
        Else
            e.Graphics.DrawImage(_imgStandard, r)
        End If

        ' Blank or whitespace text draws nothing. The text is centred vertically: with Height 24
        ' and a measured height of 15, 12 - 7.5 = 4.5, which Convert.ToInt32 rounds to even,
        ' giving y = 4.
        If Text.Trim().Length > 0 Then
            e.Graphics.DrawString(Text, Font, New SolidBrush(ForeColor), r.Right + 2, Convert.ToInt32(Height / 2 - e.Graphics.MeasureString(Text, Font).Height / 2))
        End If
    End Sub
    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        ' A mouse-up within 0.2 seconds of the last one is ignored. The timestamp is refreshed
        ' even then, so rapid clicks keep extending the window: releases at 0, 0.15 and 0.3
        ' seconds select only on the first.
        If Now > _lastMouseUp.AddSeconds(DOUBLE_CLICK_TIMEOUT) Then
            ' When ChangeOnCheckClick is True, only a release inside the square image area
            ' selects; otherwise a release anywhere on the control does. Selecting through a click
            ' never unchecks an already checked control.
            If _changeOnCheck Then
                If getCheckRectangle().Contains(e.Location) Then
                    setSelected()
                End If
            Else
                setSelected()
            End If
        End If
        _lastMouseUp = Now
    End Sub
#End Region

End Class
