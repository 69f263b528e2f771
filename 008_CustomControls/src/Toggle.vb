' Draws a two-state switch split into a left OFF half and a right ON half, with the half matching
' the current state filled in a highlight color. A mouse release over either half sets Checked,
' whose setter repaints and raises CheckedChanged only when the value actually changes. OnPaint
' and OnMouseUp both take the halves from the current size through ToggleLeft and ToggleRight, so
' drawing and hit testing always agree. Each appearance property stores its value and invalidates,
' so a change shows on the next paint.
Imports System.Drawing.Drawing2D
Partial Public Class Toggle
    Inherits System.Windows.Forms.Control
    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal container As System.ComponentModel.IContainer)
        MyClass.New()

        If container IsNot Nothing Then
            container.Add(Me)
        End If
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Trimmed before drawing; a blank or whitespace-only caption is not drawn at all.
    ''' </summary>
    Private _textON As String = "ON"
    Private _textOFF As String = "OFF"
    ''' <summary>
    ''' Fill color of the half that matches the current state.
    ''' </summary>
    Private _backColorSelected As Color = Color.DeepSkyBlue
    ''' <summary>
    ''' Caption color for the active half; the inactive half's caption uses the inherited ForeColor.
    ''' </summary>
    Private _foreColorSelected As Color = Color.Gold
    ''' <summary>
    ''' Zero turns the border off; any positive width is drawn inside the control's bounds by
    ''' OnPaint.
    ''' </summary>
    Private _borderWidth As Integer = 0
    Private _borderColor As Color = Color.Black

    Public Property TextON() As String
        Get
            Return _textON
        End Get
        Set(value As String)
            _textON = value
            Invalidate()
        End Set
    End Property

    Public Property TextOFF() As String
        Get
            Return _textOFF
        End Get
        Set(value As String)
            _textOFF = value
            Invalidate()
        End Set
    End Property

    Public Property BackColorSelection() As Color
        Get
            Return _backColorSelected
        End Get
        Set(value As Color)
            _backColorSelected = value
            Invalidate()
        End Set
    End Property

    Public Property ForeColorSelected() As Color
        Get
            Return _foreColorSelected
        End Get
        Set(value As Color)
            _foreColorSelected = value
            Invalidate()
        End Set
    End Property

    Public Property BorderWidth() As Integer
        Get
            Return _borderWidth
        End Get
        Set(value As Integer)
            _borderWidth = value
            Invalidate()
        End Set
    End Property

    Public Property BorderColor() As Color
        Get
            Return _borderColor
        End Get
        Set(value As Color)
            _borderColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' The left half is Width \ 2 wide and the right half takes the remaining columns, so width
    ''' 101 gives halves of 50 and 51 and every pixel column belongs to exactly one half.
    ''' </summary>
    Private ReadOnly Property ToggleLeft() As Rectangle
        Get
            Return New Rectangle(0, 0, Width \ 2, Height)
        End Get
    End Property

    Private ReadOnly Property ToggleRight() As Rectangle
        Get
            Return New Rectangle(Width \ 2, 0, Width - (Width \ 2), Height)
        End Get
    End Property

    Private _checked As Boolean = False

    Public Property Checked() As Boolean
        Get
            Return _checked
        End Get
        Set(ByVal value As Boolean)
            ' Computed before the assignment, so setting the current value repaints but raises no
            ' CheckedChanged; setting True twice raises it once.
            Dim _changed As Boolean = (value <> _checked)
            _checked = value
            Invalidate()

            If _changed Then RaiseEvent CheckedChanged(Me)
        End Set
    End Property

    ''' <summary>
    ''' Hidden from the designer's property grid; this OnPaint draws TextON and TextOFF and never
    ''' reads Text.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Public Overrides Property [Text]() As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Overrides Property BackgroundImage() As Image
        Get
            Return MyBase.BackgroundImage
        End Get
        Set(value As Image)
            MyBase.BackgroundImage = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Public Overrides Property BackgroundImageLayout() As ImageLayout
        Get
            Return MyBase.BackgroundImageLayout
        End Get
        Set(value As ImageLayout)
            MyBase.BackgroundImageLayout = value
        End Set
    End Property

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        MyBase.DoubleBuffered = True
        ' ResizeRedraw matters here because both halves and the centered captions are computed
        ' from the current Width and Height.
        MyBase.SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor, True)
        MyBase.UpdateStyles()
    End Sub

    ''' <summary>
    ''' The extra style is added only when the OS version is at least 6.1.
    ''' </summary>
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            If System.Environment.OSVersion.Version >= New Version(6, 1) Then
                Dim cp As CreateParams = MyBase.CreateParams
                ' The OR keeps the extended styles already set by the base class.
                cp.ExStyle = cp.ExStyle Or &H2000000
                Return cp
            Else
                Return MyBase.CreateParams
            End If
        End Get
    End Property

    ''' <summary>
    ''' Passes the toggle itself instead of the usual sender and EventArgs pair, so handlers need
    ''' this signature.
    ''' </summary>
    Public Event CheckedChanged(sender As Toggle)


    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        With e.Graphics
            .SmoothingMode = SmoothingMode.HighQuality
            .InterpolationMode = InterpolationMode.HighQualityBicubic
            Using b As New SolidBrush(_backColorSelected)
                ' Only the half for the current state is filled; the other half shows the ordinary
                ' background.
                If _checked Then
                    .FillRectangle(b, ToggleRight)
                Else
                    .FillRectangle(b, ToggleLeft)
                End If
            End Using
            If _textOFF.Trim().Length > 0 Then
                Using b As New SolidBrush(If(Not _checked, _foreColorSelected, MyBase.ForeColor))
                    ' Centers the caption in the left half: a 50-pixel half and a 20-pixel-wide
                    ' string give x = 0 + (25 - 10) = 15.
                    .DrawString(_textOFF.Trim, MyBase.Font, b, ToggleLeft.Left + CInt((ToggleLeft.Width / 2) - (.MeasureString(_textOFF.Trim, MyBase.Font).Width / 2)), CInt((ToggleLeft.Height / 2) - (.MeasureString(_textOFF.Trim, MyBase.Font).Height / 2)))
                End Using
            End If
            If _textON.Trim().Length > 0 Then
                Using b As New SolidBrush(If(_checked, _foreColorSelected, MyBase.ForeColor))
                    ' Uses the same centering, offset by the right half's start, so at width 101 a
                    ' 20-pixel string lands at 50 + CInt(25.5 - 10) = 66, since CInt rounds 15.5
                    ' to the even 16.
                    .DrawString(_textON.Trim, MyBase.Font, b, ToggleRight.Left + CInt((ToggleRight.Width / 2) - (.MeasureString(_textON.Trim, MyBase.Font).Width / 2)), CInt((ToggleRight.Height / 2) - (.MeasureString(_textON.Trim, MyBase.Font).Height / 2)))
                End Using
            End If
            If _borderWidth > 0 Then
                Using b As New SolidBrush(_borderColor), p As New Pen(b, _borderWidth)
                    ' The pen straddles its path, so insetting by half the width and shrinking by
                    ' the full width keeps the stroke inside: a width of 4 draws its path at (2,
                    ' 2) with size Width - 4 by Height - 4.
                    .DrawRectangle(p, CInt(_borderWidth / 2), CInt(_borderWidth / 2), MyBase.Width - _borderWidth, MyBase.Height - _borderWidth)
                End Using
            End If
        End With
    End Sub

    Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
        ' Acts on release, not press. A release outside the control matches neither half and
        ' leaves Checked unchanged. A release on the already active half sets the same value and
        ' raises no event.
        If ToggleLeft.Contains(e.Location) Then
            Checked = False
        ElseIf ToggleRight.Contains(e.Location) Then
            Checked = True
        End If
        ' Called after Checked is updated, so MouseUp handlers see the new state.
        MyBase.OnMouseUp(e)
    End Sub

End Class
