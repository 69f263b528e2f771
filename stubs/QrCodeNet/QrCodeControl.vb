' STAND-IN (part of the QrCode.Net replacement): the control that draws the QR code of its Text.
' With AutoSize it takes the size of the code (4 px a module, 2 modules of quiet zone); Artistic
' draws round modules instead of square ones.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Gma.QrCodeNet.Encoding.Windows.Render

    Public Class QrCodeControl
        Inherits Control

        Private Const ModulePixels As Integer = 4
        Private Const QuietModules As Integer = 2
        Private _Matrix As BitMatrix = Nothing

        Public Property Artistic As Boolean = False

        Public Sub New()
            Me.BackColor = Color.White
            Me.ForeColor = Color.Black
            Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
        End Sub

        Protected Overrides Sub OnTextChanged(e As EventArgs)
            _Matrix = If(String.IsNullOrEmpty(Text), Nothing, New QrEncoder(ErrorCorrectionLevel.M).Encode(Text).Matrix)
            If AutoSize Then Me.Size = GetPreferredSize(Size.Empty)
            Invalidate()
            MyBase.OnTextChanged(e)
        End Sub

        Public Overrides Property AutoSize As Boolean
            Get
                Return MyBase.AutoSize
            End Get
            Set(value As Boolean)
                MyBase.AutoSize = value
                If value Then Me.Size = GetPreferredSize(Size.Empty)
            End Set
        End Property

        Public Overrides Function GetPreferredSize(proposedSize As Size) As Size
            Dim side As Integer = (If(_Matrix Is Nothing, 21, _Matrix.Width) + 2 * QuietModules) * ModulePixels
            Return New Size(side, side)
        End Function

        ''' <summary> Paints the code; DrawToBitmap draws the same. </summary>
        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            e.Graphics.Clear(BackColor)
            If _Matrix Is Nothing Then Return
            Dim cell As Single = CSng(Math.Min(Width, Height) / (_Matrix.Width + 2 * QuietModules))
            Using brush As New SolidBrush(ForeColor)
                For x As Integer = 0 To _Matrix.Width - 1
                    For y As Integer = 0 To _Matrix.Width - 1
                        If Not _Matrix(x, y) Then Continue For
                        Dim left As Single = (x + QuietModules) * cell
                        Dim top As Single = (y + QuietModules) * cell
                        If Artistic Then
                            e.Graphics.FillEllipse(brush, left, top, cell, cell)
                        Else
                            e.Graphics.FillRectangle(brush, left, top, cell, cell)
                        End If
                    Next
                Next
            End Using
        End Sub

        Public Shadows Sub DrawToBitmap(bitmap As Bitmap, targetBounds As Rectangle)
            Using g As Graphics = Graphics.FromImage(bitmap)
                g.SetClip(targetBounds)
                g.TranslateTransform(targetBounds.X, targetBounds.Y)
                OnPaint(New PaintEventArgs(g, New Rectangle(Point.Empty, targetBounds.Size)))
            End Using
        End Sub

    End Class

End Namespace
