Imports System.Drawing.Imaging
Imports System.Runtime.InteropServices

''' <summary> Black-and-white and greyscale copies of a bitmap, for the document's colour modes. </summary>
Public Class BitmapEncoder

    ''' <summary> 1 bpp: a pixel is black when its luminance is below half (transparent counts as white). </summary>
    Public Shared Function ConvertBitmapTo1bpp(source As Bitmap) As Bitmap
        Dim lum As Byte(,) = Luminance(source)
        Dim result As New Bitmap(source.Width, source.Height, PixelFormat.Format1bppIndexed)
        Dim data As BitmapData = result.LockBits(New Rectangle(0, 0, result.Width, result.Height), ImageLockMode.WriteOnly, PixelFormat.Format1bppIndexed)
        Dim bytes(data.Stride * result.Height - 1) As Byte
        For y As Integer = 0 To result.Height - 1
            For x As Integer = 0 To result.Width - 1
                ' Palette entry 1 is white.
                If lum(x, y) >= 128 Then bytes(y * data.Stride + (x >> 3)) = bytes(y * data.Stride + (x >> 3)) Or CByte(&H80 >> (x And 7))
            Next
        Next
        Marshal.Copy(bytes, 0, data.Scan0, bytes.Length)
        result.UnlockBits(data)
        Return result
    End Function

    ''' <summary>
    ''' Greyscale. libgdiplus cannot hold 16 bpp greyscale, so this gives the 8 bpp indexed grey
    ''' that SVGDocument.getPixelFormat names for the greyscale mode.
    ''' </summary>
    Public Shared Function ConvertBitmapTo16bppGrayscale(source As Bitmap) As Bitmap
        Dim lum As Byte(,) = Luminance(source)
        Dim result As New Bitmap(source.Width, source.Height, PixelFormat.Format8bppIndexed)
        Dim palette As ColorPalette = result.Palette
        For i As Integer = 0 To 255
            palette.Entries(i) = Color.FromArgb(i, i, i)
        Next
        result.Palette = palette
        Dim data As BitmapData = result.LockBits(New Rectangle(0, 0, result.Width, result.Height), ImageLockMode.WriteOnly, PixelFormat.Format8bppIndexed)
        Dim bytes(data.Stride * result.Height - 1) As Byte
        For y As Integer = 0 To result.Height - 1
            For x As Integer = 0 To result.Width - 1
                bytes(y * data.Stride + x) = lum(x, y)
            Next
        Next
        Marshal.Copy(bytes, 0, data.Scan0, bytes.Length)
        result.UnlockBits(data)
        Return result
    End Function

    ''' <summary> Luminance of each pixel over a white background. </summary>
    Private Shared Function Luminance(source As Bitmap) As Byte(,)
        Dim argb As New Bitmap(source.Width, source.Height, PixelFormat.Format32bppArgb)
        Using g As Graphics = Graphics.FromImage(argb)
            g.Clear(Color.White)
            g.DrawImage(source, 0, 0, source.Width, source.Height)
        End Using
        Dim data As BitmapData = argb.LockBits(New Rectangle(0, 0, argb.Width, argb.Height), ImageLockMode.ReadOnly, PixelFormat.Format32bppArgb)
        Dim bytes(data.Stride * argb.Height - 1) As Byte
        Marshal.Copy(data.Scan0, bytes, 0, bytes.Length)
        argb.UnlockBits(data)
        argb.Dispose()
        Dim lum(source.Width - 1, source.Height - 1) As Byte
        For y As Integer = 0 To source.Height - 1
            For x As Integer = 0 To source.Width - 1
                Dim i As Integer = y * data.Stride + x * 4
                lum(x, y) = CByte((bytes(i + 2) * 299 + bytes(i + 1) * 587 + bytes(i) * 114) \ 1000)
            Next
        Next
        Return lum
    End Function

End Class
