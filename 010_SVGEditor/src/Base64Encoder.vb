Imports System.IO
Imports System.Text
Imports System.Drawing.Imaging

Public Class Base64Encoder
  ''' <summary>
  ''' Check if format is Base64 string
  ''' </summary>
  ''' <param name="format"></param>
  ''' <returns></returns>
  Public Shared Function isBase64(format As String) As Boolean
    ' Only the marker is checked, so a null value throws.
    Return format.Contains(";base64,")
  End Function

  ''' <summary>
  '''  Convert an image to an image Base64-encoded string
  ''' </summary>
  ''' <param name="url"></param>
  ''' <returns>an image  Base64-encoded string</returns>
  Public Shared Function ConvertImageToBASE64(url As String) As String
    ' On failure the path is returned unchanged rather than an empty string.
    Dim b64 As String = url
    Try
      Dim imageBt As Byte() = New Byte(-1) {}
      imageBt = File.ReadAllBytes(url)
      ' The MIME subtype comes from the extension. A file with no extension throws here and takes
      ' the failure path.
      Dim format As String = Path.GetExtension(url).Substring(1).ToLower
      ' "jpeg" is the registered MIME subtype, so "jpg" is renamed.
      If format = "jpg" Then format = "jpeg"
      b64 = $"data:image/{format};base64,{Convert.ToBase64String(imageBt)}"

    Catch ex As Exception
      Debug.WriteLine("ConvertImageToBASE64 EXCEPTION ---> (" & url & ") " & ex.Message)
    End Try
    Return b64
  End Function

  ''' <summary>
  ''' Convert image to an image Base64-encoded string
  ''' </summary>
  ''' <param name="source"></param>
  ''' <param name="format">"gif", "jpg", "bmp", "png", "tiff", "emf", "exif", "icon"</param>
  ''' <returns>an image  Base64-encoded string</returns>
  Public Shared Function ConvertImageToBASE64(source As Image, format As String) As String
    ' Returns an empty string on any failure, unlike the path overload.
    Dim b64 As String = String.Empty
    Try
      'save image to file
      Dim imageBt As Byte() = New Byte(-1) {}
      Dim tempBase As String = Path.GetTempFileName()
      Dim tempFile As String = tempBase & "." & format
      Try
        source.Save(tempFile, If(GetImageFormat(format), source.RawFormat))
        imageBt = File.ReadAllBytes(tempFile)
      Finally
        File.Delete(tempFile)
        File.Delete(tempBase)
      End Try

      If format = "jpg" Then format = "jpeg"
      b64 = $"data:image/{format};base64,{Convert.ToBase64String(imageBt)}"
    Catch ex As Exception
      Debug.WriteLine("ConvertImageToBASE64 EXCEPTION ---> " & ex.Message)
    End Try
    Return b64
  End Function

  Private Shared Function GetImageFormat(format As String) As ImageFormat
    Select Case format.ToLower()
      Case "gif" : Return ImageFormat.Gif
      Case "jpg", "jpeg" : Return ImageFormat.Jpeg
      Case "bmp" : Return ImageFormat.Bmp
      Case "png" : Return ImageFormat.Png
      Case "tiff" : Return ImageFormat.Tiff
      Case "emf" : Return ImageFormat.Emf
      Case "exif" : Return ImageFormat.Exif
      Case "icon" : Return ImageFormat.Icon
      Case Else : Return Nothing
    End Select
  End Function

  ''' <summary>
  ''' Convert an image Base64-encoded string to an image
  ''' </summary>
  ''' <param name="base64">image Base64-encoded string to load</param>
  ''' <returns>an image</returns>
  Public Shared Function ConvertBASE64toImage(base64 As String) As Image
    ' Returns Nothing when decoding or image loading fails.
    Dim bmp As Image = Nothing
    Dim file As String = Path.GetTempPath() & "tmp_base64.png"
    Try
      Dim bytes As Byte() = ConvertBASE64toBytes(base64)
      ' The stream stays open for the lifetime of the image.
      Dim ms As MemoryStream = New MemoryStream()
      ms.Write(bytes, 0, bytes.Length)
      ms.Position = 0
      bmp = Image.FromStream(ms)
    Catch ex As Exception
      Debug.WriteLine("ConvertBASE64toImage EXCEPTION ---> (" & base64 & ") " & ex.Message)
    End Try
    Return bmp
  End Function

  Public Shared Function Encode(value As String) As String
    ' Encoding.Default is the machine's ANSI code page. Decode must run under the same code page
    ' to give back the original text.
    Dim bytes() As Byte = Encoding.Default.GetBytes(value)
    Return Convert.ToBase64String(bytes)
  End Function

  Public Shared Function Decode(value As String) As String
    ' Unlike the other helpers here, invalid Base64 throws to the caller.
    Dim bytes() As Byte = Convert.FromBase64String(value)
    Return Encoding.Default.GetString(bytes)
  End Function

  ''' <summary>
  '''  Convert image Base64-encoded string to a Byte array.
  ''' </summary>
  ''' <param name="base64"></param>
  ''' <returns></returns>
  Public Shared Function ConvertBASE64toBytes(base64 As String) As Byte()
    ' Returns an empty array on failure. The 8 skips the length of ";base64,".
    Dim bytes() As Byte = New Byte(-1) {}
    Try
      Dim stringBase64 = base64.Substring(base64.IndexOf(";base64,") + 8)
      bytes = Convert.FromBase64String(stringBase64)
    Catch ex As Exception
      Debug.WriteLine("ConvertBASE64toBytes EXCEPTION ---> (" & base64 & ") " & ex.Message)
    End Try

    Return bytes
  End Function

End Class
