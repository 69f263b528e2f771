' Decodes base64 image text, such as a data URI, into a Bitmap that owns its own pixels, or
' returns Nothing when no payload remains.
Imports System.IO

Public Module Base64Encoder

    Public Function ConvertBASE64toImage(ByVal data As String) As Image
        Dim img As Image = Nothing

        data = data.Trim()
        ' With no comma, IndexOf gives -1, so adding 1 keeps the whole string.
        data = data.Substring(data.IndexOf(",") + 1)

        If (data.Length() > 0) Then
            Dim byt As Byte() = System.Convert.FromBase64String(data)

            Using ms As New MemoryStream(byt)
                Using tmp As Image = System.Drawing.Image.FromStream(ms)
                    img = New System.Drawing.Bitmap(tmp)
                End Using
            End Using
        End If

        Return img
    End Function

End Module
