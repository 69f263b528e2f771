''' <summary> Takes a picture of the whole primary screen. </summary>
Public Class ScreenCapture

    Public Function CaptureScreen() As Image
        Dim bounds As Rectangle = Screen.PrimaryScreen.Bounds
        Dim bmp As New Bitmap(bounds.Width, bounds.Height, Imaging.PixelFormat.Format32bppArgb)
        Using graph As Graphics = Graphics.FromImage(bmp)
            graph.CopyFromScreen(bounds.Location, Point.Empty, bounds.Size)
        End Using
        Return bmp
    End Function

End Class
