' Hashes text or bytes with SHA-1 or SHA-256 and returns the digest as uppercase hexadecimal, two
' characters per byte. This gives 40 characters for SHA1 and 64 for SHA256. Strings are turned
' into bytes with code page 1252, so the same text hashes the same on any machine.
Imports System.IO
Imports System.Text.UTF8Encoding

Public Class Checksum
  Private Shared ReadOnly Encode As Text.Encoding = System.Text.Encoding.GetEncoding(1252)

  Public Shared Function SHA1(ByVal s As String) As String
    Dim Result As String = String.Empty
    Dim TempBuffer() As Byte = Encode.GetBytes(s)
    Dim SHA As Security.Cryptography.SHA1 = Security.Cryptography.SHA1.Create()
    Dim Hash() As Byte = SHA.ComputeHash(TempBuffer)

    For Each Item As Byte In Hash
      Result += Item.ToString("x2")
    Next

    Return Result.ToUpper
  End Function

  ''' <summary>
  ''' Hash string SHA256
  ''' </summary>
  ''' <param name="s"></param>
  ''' <returns></returns>
  Public Shared Function SHA256(s As String) As String
    ' This passes the 1252 bytes to the byte overload, so equal bytes give equal results from both
    ' overloads.
    Return SHA256(Encode.GetBytes(s))
  End Function

  ''' <summary>
  ''' Hash bytes SHA256
  ''' </summary>
  ''' <param name="bytes"></param>
  ''' <returns></returns>
  Public Shared Function SHA256(bytes() As Byte) As String
    Dim Result As String = ""
    Dim SHA As Security.Cryptography.SHA256 = Security.Cryptography.SHA256.Create
    Dim Hash() As Byte = SHA.ComputeHash(bytes)
    For Each Item As Byte In Hash
      Result += Item.ToString("x2")
    Next
    Return Result.ToUpper
  End Function
End Class
