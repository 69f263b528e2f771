Imports System.Net

Partial Public Module ModuleCheck
    'Loguri evenimente
    Public Function GetHTTPResponse(ByVal _httpurl As String, ByVal _timeout As Integer) As String
        ' The result stays Nothing when the request or response fails. That lets callers tell a
        ' network failure apart from an error reply, which is returned as String.Empty.
        Dim strResult As String = Nothing
        Dim wRequest As HttpWebRequest = Nothing
        Dim wResponse As HttpWebResponse = Nothing
        Try
            wRequest = HttpWebRequest.Create(_httpurl)
            wRequest.Timeout = _timeout
            ' Uses the system proxy with the current user's default credentials.
            wRequest.Proxy = WebRequest.GetSystemWebProxy()
            wRequest.Proxy.Credentials = CredentialCache.DefaultCredentials

            wResponse = wRequest.GetResponse()

        Catch exc As Exception
            ' Any exception, such as a timeout, a name lookup failure or an HTTP error status,
            ' adds 1 to the shared LastErrorCode and returns Nothing.
            ModuleLicense.LastErrorCode += 1
            Exit Function
        End Try

        Dim stream As System.IO.Stream = wResponse.GetResponseStream()
        If (stream Is Nothing) Then
            ModuleLicense.LastErrorCode += 2
        Else
            ' The fixed 4096-byte buffer is filled in chunks of at most 1024 bytes. Once it is
            ' full, the requested count becomes 0, Read returns 0 and the loop ends, so a longer
            ' reply is cut at 4096 bytes.
            Dim bArray(4095) As Byte
            Dim iBytesRead As Integer = 0
            Dim iTotalBytesRead = 0

            Do
                iBytesRead = stream.Read(bArray, iTotalBytesRead, Math.Min(1024, bArray.Length - iTotalBytesRead))
                iTotalBytesRead += iBytesRead
            Loop While (iBytesRead > 0)

            stream.Close()
            stream = Nothing
            wRequest = Nothing
            wResponse = Nothing
            strResult = System.Text.Encoding.ASCII.GetString(bArray, 0, iTotalBytesRead)

            ' Removes one trailing CRLF before the error prefix is checked.
            If (strResult.EndsWith(vbCrLf)) Then
                strResult = strResult.Substring(0, strResult.Length - 2)
            End If

            ' Error replies look like "[ERR:code;data]" or "[ERR:code]". For "[ERR:256;x]", ";" is
            ' at index 8, so the code is Substring(5, 3) = "256" and the data is Substring(9, 1) =
            ' "x", dropping the closing bracket.
            If strResult.StartsWith("[ERR:") Then
                If (strResult.IndexOf(";") > -1) Then
                    ModuleLicense.LastErrorCode = CUInt(strResult.Substring(5, strResult.IndexOf(";") - 5))
                    ModuleLicense.LastErrorData = strResult.Substring(strResult.IndexOf(";") + 1, strResult.Length - strResult.IndexOf(";") - 2)
                Else
                    ModuleLicense.LastErrorCode = CUInt(strResult.Substring(5, strResult.Length - 6))
                End If
                strResult = String.Empty
            End If

            bArray = Nothing
            Return strResult
        End If
    End Function
End Module
