' Renders a string as a QR code bitmap. The text is encoded with Gma.QrCodeNet at error-correction
' level H, and each matrix module is painted as a square pixel by pixel in size. The other two
' overloads both forward to the brush-based overload: one supplies white and black defaults, and
' the other builds brushes from a TextElement's colours.
Imports System.Drawing
Imports Gma.QrCodeNet.Encoding
Imports System

''' <summary>
''' Generate qrcode as bitmap
''' </summary>
Public Module QRCodeUtils


    Public Function Generate(ByVal value As String, ByVal pixel As Integer) As Bitmap
        Return Generate(value, pixel, Brushes.White, Brushes.Black, Brushes.White, 0)
    End Function

    Public Function Generate(ByVal value As String, ByVal pixel As Integer, ByVal background As Brush, ByVal forecolor As Brush, ByVal strokecolor As Brush, ByVal strokeWidth As Integer) As Bitmap
        Dim qrEncoder As QrEncoder = New QrEncoder(ErrorCorrectionLevel.[H])
        Dim qrCode As QrCode = qrEncoder.Encode(value)
        ' The QR matrix is square, so its width is used for both sides; a 25-module matrix with
        ' pixel 3 gives a 75×75 bitmap.
        Dim dest = New Size(pixel * qrCode.Matrix.Width, pixel * qrCode.Matrix.Width)

        Dim bitmap = New Bitmap(dest.Width, dest.Height)

        Using gr As Graphics = Graphics.FromImage(bitmap)

            ' Every module is filled with either the foreground or the background brush, so the
            ' bitmap has no unpainted pixels.
            For x As Integer = 0 To qrCode.Matrix.Width - 1
                For y As Integer = 0 To qrCode.Matrix.Width - 1

                    If qrCode.Matrix(x, y) Then
                        gr.FillRectangle(forecolor, x * pixel, y * pixel, pixel, pixel)
                    Else
                        gr.FillRectangle(background, x * pixel, y * pixel, pixel, pixel)
                    End If

                Next
            Next
        End Using

        Return bitmap
    End Function

    Public Function Generate(ByVal value As String, ByVal pixel As Integer, ByRef element As TextElement) As Bitmap
        ' The brushes are disposed once the bitmap has been produced. CType rounds StrokeWidth to
        ' the nearest integer, with ties going to the even number.
        Using bg As New SolidBrush(element.Fill), fg As New SolidBrush(element.ForeColor), st As New SolidBrush(element.Stroke)
            Return Generate(value, pixel, bg, fg, st, CType(element.StrokeWidth, Integer))
        End Using
    End Function

    Private Function FixInt(ByVal value As Decimal) As Integer
        Return CType(Math.Round(CType(value, Double) / 10, MidpointRounding.AwayFromZero) * 10, Integer)
    End Function




End Module
