' STAND-IN for Dec.clsDec, the licence decryptor of 001, which is not to be had. It decodes
' nothing: every decode fails, so no licence file passes the check with it. Compiled into 001.
Namespace Dec

    Public Class clsDec

        Public Enum KeySize
            Key128Bits
            Key192Bits
            Key256Bits
        End Enum

        Public Sub New(ByVal size As KeySize, ByVal key As String)
        End Sub

        ''' <summary> Always refuses. </summary>
        Public Function AAA(ByVal data As Byte()) As Byte()
            Throw New Security.Cryptography.CryptographicException("The licence decryptor is not available.")
        End Function

    End Class

End Namespace
