' Helpers that recognize image files by extension, scale an image into a new bitmap and load an
' image from either a base64 string or a file path. Within LoadImage, decoding and reading
' failures give Nothing instead of an exception.
Option Explicit On
Option Strict On

Imports System.IO
Imports System.Drawing.Drawing2D

Public Module ImageUtils

    Public Function isImageFile(file As String) As Boolean
        ' The extension is lowercased before matching, so "A.PNG" passes but ".jpeg" or ".gif"
        ' does not.
        Select Case IO.Path.GetExtension(file).ToLower
            Case ".bmp", ".jpg", ".png", ".pcx"
                Return True
        End Select
        Return False
    End Function

    Public Function ResizeImage(image As Image, size As Size, Optional preserveAspectRatio As Boolean = True) As Image
        Dim newWidth As Integer
        Dim newHeight As Integer
        If preserveAspectRatio Then
            Dim originalWidth As Integer = image.Width
            Dim originalHeigth As Integer = image.Height
            ' Aspect mode uses the smaller of the two scale factors so the result fits inside
            ' size: 400x200 into 100x100 gives factors 0.25 and 0.5, so 100x50.
            Dim percentWidth As Single = CSng(size.Width) / CSng(originalWidth)
            Dim percentHeigth As Single = CSng(size.Height) / CSng(originalHeigth)
            Dim percent As Single = If(percentHeigth < percentWidth, percentHeigth, percentWidth)
            newWidth = CInt((originalWidth * percent))
            newHeight = CInt((originalHeigth * percent))
        Else
            newWidth = size.Width
            newHeight = size.Height
        End If

        ' The caller owns the returned bitmap; the source image is left as it is.
        Dim newImage As Image = New Bitmap(newWidth, newHeight)
        Using g As Graphics = Graphics.FromImage(newImage)
            g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic
            g.DrawImage(image, 0, 0, newWidth, newHeight)

        End Using
        Return newImage
    End Function

    Public Function LoadImage(url As String) As Image
        Dim myImage As Image = Nothing
        ' Base64 data is decoded directly; a decode failure leaves Nothing.
        If Base64Encoder.isBase64(url) Then
            Try
                myImage = Base64Encoder.ConvertBASE64toImage(url)
            Catch ex As Exception

            End Try
        Else
            myImage = Nothing
            If IO.File.Exists(url) Then
                Dim myfile As FileStream = Nothing
                Try
                    ' FileShare.ReadWrite lets the file open even while another process has it
                    ' open for writing.
                    myfile = New FileStream(url, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                    ' The image keeps reading from its stream, so it gets an in-memory copy
                    ' that stays open for the image's lifetime.
                    Dim memStream As New MemoryStream()
                    myfile.CopyTo(memStream)
                    memStream.Position = 0
                    myImage = Bitmap.FromStream(memStream)
                Catch ex As Exception

                End Try
                ' The file stream is closed whether or not the copy and decode succeeded; a path
                ' that doesn't exist returns Nothing without opening anything.
                If myfile IsNot Nothing Then myfile.Close()
                If myfile IsNot Nothing Then myfile.Dispose()
                myfile = Nothing
            End If

        End If

        Return myImage
    End Function


End Module
