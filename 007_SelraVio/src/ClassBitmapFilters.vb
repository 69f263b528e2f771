Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

Public Class ClassBitmapFilters

    Public Class ClassBlur

        Public Enum eImageFilters
            ''' <summary> 3x3 weighted blur (1 2 1 / 2 4 2 / 1 2 1). </summary>
            Blur
            ''' <summary> 3x3 plain average. </summary>
            sxBlur_Average
        End Enum

        ''' <summary> Applies the filter the given number of times to a copy of the image. </summary>
        Public Shared Function BlurImage(image As Image, times As Integer, filter As eImageFilters) As Image
            If image Is Nothing Then Return Nothing
            Dim weights As Integer() = If(filter = eImageFilters.Blur, {1, 2, 1, 2, 4, 2, 1, 2, 1}, {1, 1, 1, 1, 1, 1, 1, 1, 1})
            Dim total As Integer = weights.Sum()
            Dim bmp As New Bitmap(image.Width, image.Height, PixelFormat.Format32bppArgb)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.DrawImage(image, 0, 0, image.Width, image.Height)
            End Using
            Dim rect As New Rectangle(0, 0, bmp.Width, bmp.Height)
            Dim data As BitmapData = bmp.LockBits(rect, ImageLockMode.ReadWrite, PixelFormat.Format32bppArgb)
            Dim stride As Integer = data.Stride
            Dim source(stride * bmp.Height - 1) As Byte
            Marshal.Copy(data.Scan0, source, 0, source.Length)
            Dim target(source.Length - 1) As Byte
            For pass As Integer = 1 To Math.Max(1, times)
                For y As Integer = 0 To bmp.Height - 1
                    For x As Integer = 0 To bmp.Width - 1
                        For c As Integer = 0 To 3
                            Dim sum As Integer = 0
                            Dim k As Integer = 0
                            For dy As Integer = -1 To 1
                                Dim yy As Integer = Math.Min(bmp.Height - 1, Math.Max(0, y + dy))
                                For dx As Integer = -1 To 1
                                    Dim xx As Integer = Math.Min(bmp.Width - 1, Math.Max(0, x + dx))
                                    sum += source(yy * stride + xx * 4 + c) * weights(k)
                                    k += 1
                                Next
                            Next
                            target(y * stride + x * 4 + c) = CByte(sum \ total)
                        Next
                    Next
                Next
                Dim swap As Byte() = source
                source = target
                target = swap
            Next
            Marshal.Copy(source, 0, data.Scan0, source.Length)
            bmp.UnlockBits(data)
            Return bmp
        End Function

    End Class

End Class
