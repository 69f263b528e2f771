' Appends a timestamped line to INFO.TXT for strings or LOG.TXT for other objects in the
' application folder, but only when that file already exists.
Option Explicit On

Public Module LOG_FILE
    Public Sub FileLog(ByVal MyObject As Object)
        Dim sFilePath As String = My.Application.Info.DirectoryPath & "\"

        Dim ss As String = ""
        If TypeOf MyObject Is String Then
            sFilePath &= "INFO.TXT"
            ss = MyObject
        Else
            sFilePath &= "LOG.TXT"
            ' Objects that are neither strings nor exceptions leave the message empty, yet a
            ' timestamp line is still appended.
            If TypeOf MyObject Is Exception Then
                ss = MyObject.Message & " " & MyObject.StackTrace
            End If
        End If

        If System.IO.File.Exists(sFilePath) Then
            Debug.WriteLine(ss)
            Try
                System.IO.File.AppendAllText(sFilePath, Format(Date.Now) & "> " & ss & vbCrLf)
            Catch ex As Exception
                Debug.WriteLine(ex.Message)
            End Try
        End If
    End Sub

End Module
