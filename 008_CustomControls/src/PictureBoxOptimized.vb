' Extends the picture box so its image is painted with adjustable transparency. Opacity clamps its
' value to the range 0 to 1 and requests a repaint. OnPaint reads that value and scales the alpha
' of every pixel through a color matrix before drawing. Creation turns on double buffering and
' resize redraw, and CreateParams adds an extra window style on OS version 6.1 or later.
Partial Public Class PictureBoxOptimized
    Inherits PictureBox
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
    ''' Stored as a fraction: 1 draws the image unchanged and 0 makes it fully transparent.
    ''' </summary>
    Private _opacity As Decimal = 1

    <System.ComponentModel.Browsable(True)> _
    Public Property Opacity() As Decimal
        Get
            Return _opacity
        End Get
        Set(ByVal value As Decimal)
            ' Out-of-range values are clamped, not rejected: 1.5 is stored as 1 and -0.2 as 0.
            If value > 1 Then
                value = 1
            ElseIf value < 0 Then
                value = 0
            End If

            _opacity = value

            ' Repaints so that OnPaint applies the new value.
            MyBase.Invalidate()
        End Set
    End Property

    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        ' Set when the control is first created; ResizeRedraw makes a size change repaint the
        ' whole control, which the stretched drawing in OnPaint needs.
        MyBase.DoubleBuffered = True
        MyBase.SetStyle(ControlStyles.ResizeRedraw Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.SupportsTransparentBackColor, True)
        MyBase.UpdateStyles()
    End Sub

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            ' The extra style is added only from version 6.1 onward.
            If System.Environment.OSVersion.Version >= New Version(6, 1) Then
                Dim cp As CreateParams = MyBase.CreateParams
                ' The OR keeps every extended style the base class already set.
                cp.ExStyle = cp.ExStyle Or &H2000000
                Return cp
            Else
                Return MyBase.CreateParams
            End If
        End Get
    End Property

    Protected Overrides Sub OnPaint(ByVal pe As PaintEventArgs)
        ' MyBase.OnPaint is not called, so the image is drawn only here, with the opacity applied.
        With pe
            If MyBase.Image IsNot Nothing Then
                Dim colorMatrix As New System.Drawing.Imaging.ColorMatrix()
                Dim imageAtt As New System.Drawing.Imaging.ImageAttributes()

                ' A new ColorMatrix is the identity, so setting only the alpha element scales each
                ' pixel's alpha; 0.5 halves it and leaves the colors unchanged.
                colorMatrix.Matrix33 = Convert.ToSingle(_opacity)
                imageAtt.SetColorMatrix(colorMatrix, System.Drawing.Imaging.ColorMatrixFlag.[Default], System.Drawing.Imaging.ColorAdjustType.Bitmap)

                If MyBase.SizeMode = PictureBoxSizeMode.CenterImage Then
                    ' Centers the image at its natural size: a 200-pixel-wide control and a
                    ' 50-pixel image give x = 100 - 25 = 75; a larger image gives a negative
                    ' offset and is cropped on both sides.
                    Dim x As Integer = CInt((MyBase.Width / 2) - (MyBase.Image.Width / 2))
                    Dim y As Integer = CInt((MyBase.Height / 2) - (MyBase.Image.Height / 2))
                    pe.Graphics.DrawImage(MyBase.Image, New Rectangle(x, y, MyBase.Image.Width, MyBase.Image.Height), 0, 0, MyBase.Image.Width, MyBase.Image.Height, GraphicsUnit.Pixel, imageAtt)
                Else
                    ' Every other SizeMode, including Zoom and Normal, stretches the whole image
                    ' over the full control and ignores its aspect ratio.
                    pe.Graphics.DrawImage(MyBase.Image, New Rectangle(0, 0, MyBase.Width, MyBase.Height), 0, 0, MyBase.Image.Width, MyBase.Image.Height, GraphicsUnit.Pixel, imageAtt)
                End If
                imageAtt.Dispose()
            End If
        End With
    End Sub

End Class
