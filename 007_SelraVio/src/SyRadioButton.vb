' Paints its own round radio glyph over the standard RadioButton whenever Appearance is not
' Button, sizing the glyph from the control height and swapping a hover palette on mouse enter and
' leave. The Padding property is shadowed: the value the user sets is kept in m_Padding, and
' ResizeWork writes a base padding whose left side adds room for a glyph wider than 12 pixels.
' OnResize and the Padding setter both go through ResizeWork, so the glyph rectangle and the text
' offset stay in step. In Button appearance the base control draws and pads itself unchanged.
Imports System.Drawing.Drawing2D

Public Class SYRadioButton
    Inherits Windows.Forms.RadioButton


    Public Sub New()
        Me.InitializeComponent()
    End Sub

    Private _AddedPadding As Integer = 0
    ''' <summary>
    ''' Used as drawn until the first resize or Padding change replaces it through GetCheckRect.
    ''' </summary>
    Private _CheckRectangle As Rectangle = New Rectangle(0, 1, 12, 12)

    Private _Border1Color As Color = System.Drawing.Color.FromArgb(255, 142, 143, 143)       'Outer Border  
    Private _Border2Color As Color = System.Drawing.Color.FromArgb(255, 244, 244, 244)       'Inner Of Outer Border
    Private _Border3Color1 As Color = System.Drawing.Color.FromArgb(255, 174, 179, 185)      'Inner Checkbox  
    Private _Border3Color2 As Color = System.Drawing.Color.FromArgb(255, 233, 233, 234)      'Inner Checkbox
    Private _Border4Color1 As Color = System.Drawing.Color.FromArgb(255, 203, 207, 213)      'Inner Checkbox  
    Private _Border4Color2 As Color = System.Drawing.Color.FromArgb(255, 246, 246, 246)      'Inner Checkbox

    Private _MouseOver As Boolean = False

    Private m_Padding As Windows.Forms.Padding = New Windows.Forms.Padding

    ''' <summary>
    ''' In Button appearance, reads and writes go straight to the base Padding and m_Padding is left
    ''' untouched.
    ''' </summary>
    Public Shadows Property Padding() As Windows.Forms.Padding
        Get
            If Me.Appearance = System.Windows.Forms.Appearance.Button Then
                Return MyBase.Padding
            Else
                Return m_Padding
            End If
        End Get
        Set(value As Windows.Forms.Padding)
            If Me.Appearance = System.Windows.Forms.Appearance.Button Then
                MyBase.Padding = value
            Else
                m_Padding = value
                Me.ResizeWork()
            End If
        End Set
    End Property


    Protected Overrides Sub OnPaint(pevent As PaintEventArgs)
        MyBase.OnPaint(pevent)

        If Me.Appearance <> System.Windows.Forms.Appearance.Button Then

            Dim g As Graphics = pevent.Graphics

            g.SmoothingMode = SmoothingMode.HighQuality

#Region "Get Size Adjustment"

            ' x is the ring inset and scales with the glyph, never below 1: for example 1 for a
            ' 16-pixel glyph and 2 for a 24-pixel one.
            Dim rf As Double = _CheckRectangle.Width / 12

            Dim x As Integer = CInt(rf)

            If x < 1 Then
                x = 1
            End If

#End Region

            Using borderPen As New Pen(_Border1Color)
                g.DrawEllipse(borderPen, _CheckRectangle)
            End Using

            Using innerBrush As New SolidBrush(_Border2Color)
                g.FillEllipse(innerBrush, _CheckRectangle.X + 1, _CheckRectangle.Y + 1, _CheckRectangle.Width - 1, _CheckRectangle.Height - 1)
            End Using

            ' For a 24-pixel glyph with x = 2 the gradient ring is inset by 3 on each side and is
            ' 18 pixels across; the inner fill and the checked dot step in a further 1 and 2
            ' pixels.
            Dim rectX As Integer = _CheckRectangle.X + x + 1
            Dim rectY As Integer = _CheckRectangle.Y + x + 1
            Dim rectW As Integer = _CheckRectangle.Width - x * 2 - 2
            Dim rectH As Integer = _CheckRectangle.Height - x * 2 - 2

            Dim lgBrush As LinearGradientBrush = New LinearGradientBrush(New System.Drawing.Point(rectX, rectY), New Point(rectX + rectW, rectY + rectH), _Border3Color1, _Border3Color2)
            lgBrush.RotateTransform(0.25F)
            g.FillEllipse(lgBrush, rectX, rectY, rectW, rectH)
            lgBrush.Dispose()

            Dim lgBrushInner As LinearGradientBrush = New LinearGradientBrush(New Point(rectX + 1, rectY + 1), New Point(rectX + rectW - 1, rectY + rectH - 1), _Border4Color1, _Border4Color2)
            lgBrushInner.RotateTransform(0.25F)
            g.FillEllipse(lgBrushInner, rectX + 1, rectY + 1, rectW - 2, rectH - 2)
            lgBrushInner.Dispose()

            If Me.Checked Then
                Dim lgBrush2 As LinearGradientBrush = New LinearGradientBrush(New Point(rectX + 2, rectY + 2), New Point(rectX + rectW - 2, rectY + rectH - 2), System.Drawing.Color.FromArgb(255, 255, 255, 255), System.Drawing.Color.DarkBlue)
                lgBrush2.RotateTransform(0.25F)

                Using dotPen As New Pen(System.Drawing.Color.FromArgb(255, 24, 51, 72), 1)
                    g.DrawEllipse(dotPen, rectX + 2, rectY + 2, rectW - 4, rectH - 4)
                End Using
                g.FillEllipse(lgBrush2, rectX + 2, rectY + 2, rectW - 4, rectH - 4)
                lgBrush2.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The glyph is a square of Height - 1 pixels, at least 16, starting at the left padding;
    ''' _AddedPadding is how much wider than 12 it is, so a 25-pixel-high control gives a 24-pixel
    ''' glyph and 12 extra pixels, and any height below 17 gives 16 and 4.
    ''' </summary>
    Private Sub GetCheckRect()
        Dim rectWH As Integer = Me.Height
        If rectWH < 17 Then rectWH = 17
        _CheckRectangle = New Rectangle(m_Padding.Left, 0, rectWH - 1, rectWH - 1)
        _AddedPadding = _CheckRectangle.Width - 12
    End Sub

    Protected Overrides Sub OnResize(e As EventArgs)
        MyBase.OnResize(e)
        If Me.Appearance <> System.Windows.Forms.Appearance.Button Then Me.ResizeWork()
    End Sub

    Private Sub ResizeWork()
        GetCheckRect()
        ' Base padding is the user's padding with the extra glyph width added on the left, so the
        ' base control lays out its content further right, clear of the larger glyph.
        MyBase.Padding = New Windows.Forms.Padding(m_Padding.Left + _AddedPadding, m_Padding.Top, m_Padding.Right, m_Padding.Bottom)
    End Sub

    Protected Overrides Sub OnMouseEnter(eventargs As EventArgs)
        MyBase.OnMouseEnter(eventargs)
        ' Hover only changes colours in glyph mode, and the new palette is used from the next
        ' paint.
        If Me.Appearance <> System.Windows.Forms.Appearance.Button Then
            _MouseOver = True
            RefreshColors()
        End If
    End Sub

    Protected Overrides Sub OnMouseLeave(eventargs As EventArgs)
        MyBase.OnMouseLeave(eventargs)
        If Me.Appearance <> System.Windows.Forms.Appearance.Button Then
            _MouseOver = False
            RefreshColors()
        End If
    End Sub

    ''' <summary>
    ''' Chooses between the hover palette and the default one, which matches the field initialisers.
    ''' </summary>
    Private Sub RefreshColors()

        If _MouseOver Then
            _Border1Color = System.Drawing.Color.FromArgb(255, 85, 134, 163)       'Outer Border  
            _Border2Color = System.Drawing.Color.FromArgb(255, 222, 249, 250)       'Inner Of Outer Border
            _Border3Color1 = System.Drawing.Color.FromArgb(255, 121, 198, 249)      'Inner Checkbox  
            _Border3Color2 = System.Drawing.Color.FromArgb(255, 207, 236, 253)      'Inner Checkbox
            _Border4Color1 = System.Drawing.Color.FromArgb(255, 177, 223, 253)      'Inner Checkbox  
            _Border4Color2 = System.Drawing.Color.FromArgb(255, 231, 247, 254)      'Inner Checkbox
        Else
            _Border1Color = System.Drawing.Color.FromArgb(255, 142, 143, 143)       'Outer Border  
            _Border2Color = System.Drawing.Color.FromArgb(255, 244, 244, 244)       'Inner Of Outer Border
            _Border3Color1 = System.Drawing.Color.FromArgb(255, 174, 179, 185)      'Inner Checkbox  
            _Border3Color2 = System.Drawing.Color.FromArgb(255, 233, 233, 234)      'Inner Checkbox
            _Border4Color1 = System.Drawing.Color.FromArgb(255, 203, 207, 213)      'Inner Checkbox  
            _Border4Color2 = System.Drawing.Color.FromArgb(255, 246, 246, 246)      'Inner Checkbox
        End If

    End Sub

End Class
