''' <summary>
''' Static helpers for SVG text. EncodeDecimal replaces both '.' and ',' with
''' Common.DecimalSeparator. EncodeString escapes the five XML special characters, '&amp;' first so
''' the entities added after it are not escaped again. EncodeAlign maps alignment to the text-anchor
''' keywords start, middle and end, with an empty string for other values. DecodeString reverses
''' those entities.
''' </summary>
Public Class SvgEncoder

    Public Shared Function EncodeDecimal(value As Decimal) As String
        Return value.ToString().Replace(",", Common.DecimalSeparator).Replace(".", Common.DecimalSeparator)
    End Function

    Public Shared Function EncodeString(value As String) As String
        Return value.Replace("&", "&amp;").Replace("<", "&lt;").Replace(">", "&gt;").Replace("'", "&apos;").Replace(ChrW(34), "&quot;")
    End Function

    Public Shared Function EncodeAlign(align As TextElement.eTextAlign) As String
        Select Case align
            Case TextElement.eTextAlign.Left
                Return "start"
            Case TextElement.eTextAlign.Center
                Return "middle"
            Case TextElement.eTextAlign.Right
                Return "end"
            Case Else
                Return String.Empty
        End Select
    End Function

    Public Shared Function DecodeString(value As String) As String
        ' "&amp;" is decoded last, so "&amp;lt;" becomes "&lt;" and not "<".
        Return value.Replace("&lt;", "<").Replace("&gt;", ">").Replace("&apos;", "'").Replace("&quot;", ChrW(34)).Replace("&amp;", "&")
    End Function
End Class
