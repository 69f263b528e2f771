' Wraps an inner text box so the user control works as a masked password field: the mask
' character, maximum length and text are stored on or passed through to that box. Color and font
' changes on the control are copied down to every child control, so setting them once styles the
' whole composite. Holding a mouse button down on the image clears the mask so the text shows
' plainly, and releasing it puts back the mask saved in the field. Style flags and an extra window
' style make the control paint with buffering.
Imports System.ComponentModel
Public Class UcPassword
    Inherits System.Windows.Forms.UserControl
    ''' <summary>
    ''' Kept in a field so the mask can be put back after the reveal image clears it on the text
    ''' box.
    ''' </summary>
    Private _passwordChar As Char = "●"c
    Public Property PasswordChar() As Char
        Get
            Return _passwordChar
        End Get
        Set(value As Char)
            _passwordChar = value
            ' Both the field and the text box are updated, so a reveal that is under way ends as
            ' soon as a new mask is set.
            txtPassword.PasswordChar = value
        End Set
    End Property
    Public Property MaxLenght() As Integer
        Get
            Return txtPassword.MaxLength
        End Get
        Set(value As Integer)
            txtPassword.MaxLength = value
        End Set
    End Property
    Public Overrides Property Text() As String
        Get
            Return txtPassword.Text
        End Get
        Set(value As String)
            txtPassword.Text = value
        End Set
    End Property
    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()
        txtPassword.PasswordChar = _passwordChar
        txtPassword.BorderStyle = BorderStyle.None
        ' Set through the property, so the text box accepts at most 10 characters until a host
        ' assigns another value.
        MaxLenght = 10
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        DoubleBuffered = True
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint Or _
                   ControlStyles.ResizeRedraw Or _
                   ControlStyles.OptimizedDoubleBuffer Or _
                   ControlStyles.SupportsTransparentBackColor Or _
                   ControlStyles.Selectable, True)

        UpdateStyles()
    End Sub
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            ' Compared as a whole version: 6.1 and anything later qualifies, 6.0 and earlier do
            ' not.
            If Environment.OSVersion.Version >= New Version(6, 1) Then
                Dim cp As CreateParams = MyBase.CreateParams
                ' Adds one extended window style bit on top of whatever the base class already
                ' requests; older systems get the base parameters unchanged.
                cp.ExStyle = cp.ExStyle Or &H2000000
                Return cp
            Else
                Return MyBase.CreateParams
            End If
        End Get
    End Property
    Protected Overrides Sub OnBackColorChanged(e As EventArgs)
        For Each c As Control In Controls
            ' Runs before the base handler, so children already carry the new color when
            ' BackColorChanged subscribers run.
            c.BackColor = BackColor
        Next
        MyBase.OnBackColorChanged(e)
    End Sub
    Protected Overrides Sub OnForeColorChanged(e As EventArgs)
        For Each c As Control In Controls
            c.ForeColor = ForeColor
        Next
        MyBase.OnForeColorChanged(e)
    End Sub
    Protected Overrides Sub OnFontChanged(e As EventArgs)
        For Each c As Control In Controls
            c.Font = Font
        Next
        MyBase.OnFontChanged(e)
    End Sub
    Protected Overrides Sub OnTextChanged(e As EventArgs)
        txtPassword.Text = Text
        MyBase.OnTextChanged(e)
    End Sub
    Private Sub imgShow_MouseDown(sender As Object, e As MouseEventArgs) Handles imgShow.MouseDown
        ' A Char of Nothing is the null character, which makes the text box show its text unmasked
        ' while the button is held.
        txtPassword.PasswordChar = Nothing
    End Sub
    Private Sub imgShow_MouseUp(sender As Object, e As MouseEventArgs) Handles imgShow.MouseUp
        ' Uses the stored field rather than a fixed symbol, so a custom PasswordChar set earlier
        ' comes back.
        txtPassword.PasswordChar = _passwordChar
    End Sub
End Class
