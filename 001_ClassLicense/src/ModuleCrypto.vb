Imports System
Imports System.Text
Imports System.Runtime.InteropServices
Imports System.Security.Cryptography
Imports System.Math

''' <summary>
''' Funzioni Crypto
''' </summary>
''' <remarks></remarks>
Public Module ModuleCrypto

    ''' <summary>
    ''' Digit alphabet for Base32Encode and Base32Decode. A character's zero-based position is its
    ''' 5-bit value, so the string must hold exactly 32 distinct characters. Base32Decode looks each
    ''' input character up with a case-sensitive search.
    ''' </summary>
    Private Const B32Map As String = "0123456789ABCDEFGHJKLMNPRSTVWXYZ"
    Public AAA As String = "SyntW3b"
    ''' <summary>
    ''' Its ASCII bytes become the Rijndael IV in both EncryptLicensedClass and
    ''' DecryptLicensedClass. At 16 characters it yields 16 bytes, matching the 128-bit default
    ''' block size, and a round trip needs both methods to see the same value.
    ''' </summary>
    Private m_iv As String = "GyOe83JHOhLnfhED"

    'Shift a sx di una stringa binaria per il numero corrispondente di bit
    'Ritorna la stringa con bit spostato
    Private Function ShiftStrLeft(ByVal StrIn As String, ByVal Bits As Long) As String

        Dim Ci As Long
        Dim BitsMaxValue As Long
        Dim BitsMinValue As Long
        Dim PosOld As Byte
        Dim tmpByte As Byte

        Dim MaskR As Byte
        Dim MaskL As Byte
        Dim NewBits As Byte
        Dim OldByte As Byte

        Dim ByteMaxValue As Byte
        Dim ByteMinValue As Byte
        Dim OldMaskByte As Byte

        Dim StrLen As Long
        Dim StrOutLen As Long

        Dim Ax As String: Ax = String.Empty
        Dim StrOut As String: StrOut = String.Empty

        ' The string is treated as one big-endian bit field with one byte per character. The shift
        ' is split into Nbyte whole characters and NewBits leftover bits, the length never
        ' changes, and bits pushed past the first character are lost. Every character code must
        ' fit in a Byte or the assignment overflows.
        Dim Nbyte As Long = Int(Bits / 8)


        NewBits = Bits Mod 8
        ' MaskR keeps the top NewBits bits of a byte, which move into the previous character, and
        ' MaskL keeps the lower 8-NewBits bits, which stay. For example, NewBits 5 gives MaskR
        ' &HF8 and MaskL &H07.
        MaskR = 255 - ((2 ^ (8 - NewBits)) - 1)
        MaskL = Not MaskR

        ByteMaxValue = (2 ^ NewBits) - 1

        Ci = 1

        Ax = StrIn
        StrLen = Len(StrIn)
        StrOutLen = StrLen * 8

        ' Shifting by the whole bit length or more leaves no bits, so the Else branch returns as
        ' many null characters as the input had.
        If StrOutLen > Bits Then
            If Nbyte > 0 Then
                ' Whole-character step: drop the leftmost Nbyte characters and pad the right with
                ' the same number of nulls.
                Ax = Microsoft.VisualBasic.Right(Ax, CInt(StrLen - Nbyte))
                For Ci = 1 To Nbyte
                    Ax += vbNullChar
                Next
                StrOut = Ax

            End If
            If NewBits > 0 Then
                'Shifta a sinistra di NewBits la stringa
                StrLen = Len(Ax)

                ' Each output character is the current character's low bits moved up, ORed with
                ' the next character's top bits moved down. The loop emits one character behind,
                ' so the first character's own top bits are discarded. For example, &H81,&H40
                ' shifted by 1 gives &H02,&H80.
                For Ci = 1 To StrLen
                    PosOld = AscW(Mid(Ax, CInt(Ci), 1))
                    tmpByte = PosOld And MaskR And &HFF
                    OldByte = PosOld And MaskL And &HFF
                    tmpByte = Int(tmpByte / (2 ^ (8 - NewBits)))
                    OldByte = OldByte * (2 ^ NewBits)

                    If Ci = 1 Then
                        OldMaskByte = OldByte
                        StrOut = ""
                    Else
                        OldMaskByte = OldMaskByte Or tmpByte
                        StrOut &= ChrW(OldMaskByte)
                        OldMaskByte = OldByte
                    End If
                Next

                ' tmpByte never exceeds ByteMaxValue, so the AND adds nothing and the last
                ' character keeps zero-filled low bits.
                OldMaskByte = OldMaskByte Or (tmpByte And Not ByteMaxValue)
                StrOut &= ChrW(OldMaskByte)

            End If

        Else
            For Ci = 1 To StrLen
                StrOut &= vbNullChar
            Next
        End If

        ShiftStrLeft = StrOut
    End Function


    'Shif a dx di una stringa binaria per il numero corrispondente di bit
    'Ritorna la stringa con bit spostato
    Private Function ShiftStrRight(ByVal StrIn As String, ByVal Bits As Long) As String

        Dim Ci As Long
        Dim BitsMaxValue As Long
        Dim BitsMinValue As Long
        Dim PosOld As Byte
        Dim tmpByte As Byte

        Dim MaskR As Byte
        Dim MaskL As Byte
        Dim NewBits As Byte
        Dim OldByte As Byte

        Dim ByteMaxValue As Byte
        Dim ByteMinValue As Byte
        Dim OldMaskByte As Byte

        Dim StrLen As Long
        Dim StrOutLen As Long

        Dim Ax As String: Ax = String.Empty
        Dim StrOut As String: StrOut = String.Empty

        ' Mirror of ShiftStrLeft: the length is unchanged, whole characters are shifted first and
        ' then leftover bits. Bits pushed past the last character are lost, and zeros enter from
        ' the left.
        Dim Nbyte As Long = Int(Bits / 8)


        NewBits = Bits Mod 8
        ' MaskL keeps the bits that stay in a character and are moved down. MaskR keeps the low
        ' NewBits bits that move into the next character. For example, NewBits 5 gives MaskL &HE0
        ' and MaskR &H1F.
        MaskL = 255 - ((2 ^ NewBits) - 1)
        MaskR = Not MaskL

        ByteMaxValue = (2 ^ NewBits) - 1

        Ci = 1

        Ax = StrIn
        StrLen = Len(StrIn)
        StrOutLen = StrLen * 8

        If StrOutLen > Bits Then
            If Nbyte > 0 Then
                ' Whole-character step: drop the rightmost Nbyte characters and prepend the same
                ' number of nulls.
                Ax = Microsoft.VisualBasic.Left(Ax, CInt(StrLen - Nbyte))
                For Ci = 1 To Nbyte
                    Ax = vbNullChar & Ax
                Next
                StrOut = Ax

            End If
            If NewBits > 0 Then
                'shifta a destra di NewBits la stringa
                StrOut = ""
                StrLen = Len(Ax)
                ' Walks from the last character back, prepending to the result. Each output
                ' character after the first joins its own high bits shifted down with the
                ' preceding character's low bits shifted to the top. The last character's low bits
                ' fall off.
                For Ci = StrLen To 1 Step -1
                    PosOld = AscW(Mid(Ax, CInt(Ci), 1))
                    tmpByte = PosOld
                    tmpByte = (tmpByte And MaskL)
                    ' The division is exact because MaskL already cleared the low NewBits bits.
                    tmpByte = tmpByte / (2 ^ NewBits)
                    OldByte = PosOld
                    OldByte = (OldByte And MaskR)
                    OldByte = OldByte * (2 ^ (8 - NewBits))

                    If Ci = Len(Ax) Then
                        OldMaskByte = tmpByte
                    Else
                        PosOld = OldByte Or OldMaskByte
                        OldMaskByte = tmpByte
                        StrOut = ChrW(PosOld) & StrOut
                    End If
                Next
                ' The first output character only receives its own high bits moved down, so zeros
                ' fill from the left.
                StrOut = ChrW(OldMaskByte) & StrOut
            End If

        Else
            For Ci = 1 To StrLen
                StrOut &= vbNullChar
            Next
        End If

        ShiftStrRight = StrOut
    End Function

    ''' <summary>
    ''' Restituisce la codifica in Base32 del valore passato in input.
    ''' </summary>
    ''' <param name="StrIn">stringa da convertire</param>
    ''' <returns>valore convertito in Base-32</returns>
    Public Function Base32Encode(ByVal StrIn As String) As String

        Try
            'su 5 bit
            'converte 8 bit al secondo (1 byte per volta), shift di byte e conversione basso bit
            Dim Ci As Long
            Dim PosOld As Byte

            Dim StrOut As String: StrOut = String.Empty
            Dim Ax As String: Ax = String.Empty
            Dim Code As String: Code = String.Empty
            Dim OldByte As Byte

            Dim StrOutLen As Long, StrLen As Long
            Dim Nbyte As Long
            Dim clen As Long, tmpl As Byte

            Ax = ""
            StrOut = StrIn
            ' The digit count is the bit length divided by 5, rounded up. For example, 2
            ' characters (16 bits) give 4 digits, and the top digit carries only 1 bit.
            StrOutLen = Len(StrIn) * 8

            Nbyte = Int(StrOutLen / 5)
            If (StrOutLen Mod 5) <> 0 Then Nbyte += 1

            StrLen = Len(StrIn)
            clen = 0
            tmpl = 31

            ' Digits come out least significant first. The low 5 bits of the last character pick a
            ' digit (plus 1 because Mid is 1-based), then the whole string shifts right 5 bits and
            ' the digit is prepended. For example, "A" (65): 65 And 31 = 1 picks "1", and the
            ' shift leaves 2, which picks "2". The result is "21", since 65 = 2*32 + 1.
            For Ci = 1 To Nbyte
                OldByte = AscW(Mid(StrOut, Len(StrOut), 1))

                OldByte = (OldByte And tmpl) + 1
                'code della posizione successiva decodificata.
                Code = Mid(B32Map, OldByte, 1)
                StrOut = ShiftStrRight(StrOut, 5)
                Ax = Code & Ax

            Next
            Base32Encode = Ax
        Catch ex As Exception
            ' Any exception, including a character code above 255 overflowing a Byte, yields an
            ' empty string.
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Restituisce il valore decodificato dello strin in base-32
    ''' </summary>
    ''' <param name="StrIn">Stringa Base-32 da decodificare</param>
    ''' <returns></returns>
    Public Function Base32Decode(ByVal StrIn As String) As String

        Try

            Dim Ci As Long
            Dim PosOld As Byte
            Dim StrOut As String: StrOut = String.Empty
            Dim StrB32 As String: StrB32 = String.Empty
            Dim I As String: I = String.Empty
            Dim tmpByte As Byte
            Dim Code As String: Code = String.Empty
            Dim OldByte As Byte, B32Len As Long

            Dim StrOutLen As Long, StrLen As Long
            Dim Nbyte As Long
            Dim clen As Long = 0
            Dim tmpl As Long = 31
            tmpByte = 0

            StrB32 = StrIn
            B32Len = Len(StrIn) * 5
            ' The output length is the digit bits divided by 8, rounded down, so the spare top
            ' bits from Base32Encode's rounding up are shifted out. For example, "21" is 10 bits
            ' and gives one character.
            StrOutLen = Int(B32Len / 8)

            For Ci = 1 To StrOutLen
                StrOut += vbNullChar
            Next

            StrLen = Len(StrIn)

            ' Digits are read most significant first. The accumulator shifts left 5 bits, then the
            ' digit's zero-based value is ORed into the last character's low bits. For "21": 2
            ' gives &H02, then the shift gives &H40 and ORing 1 gives &H41, which is "A".
            For Ci = 1 To StrLen

                I = Mid(StrB32, CInt(Ci), 1)
                PosOld = InStr(1, B32Map, I, CompareMethod.Binary)

                ' A character absent from B32Map gives InStr 0, and subtracting 1 overflows the
                ' Byte, which lands in the Catch.
                PosOld -= 1
                StrOut = ShiftStrLeft(StrOut, 5)
                Code = Mid(StrOut, Len(StrOut), 1)
                StrOut = Left(StrOut, Len(StrOut) - 1)
                OldByte = AscW(Code)
                OldByte = OldByte Or PosOld
                Code = ChrW(OldByte)
                StrOut &= Code

            Next

            Base32Decode = StrOut
        Catch ex As Exception
            ' Failures are reported to the user in a message box before an empty string is
            ' returned.
            MsgBox(ex.Message)
            Return String.Empty

        End Try

    End Function

    ''' <summary>
    ''' Codifica Base64 del buffer in input.
    ''' </summary>
    ''' <param name="InStr">Stringa da codificare in Base64.</param>
    ''' <returns>Stringa codiicata.</returns>
    Public Function Base64Encode(ByVal InStr As String) As String
        Try
            ' Text goes through UTF-8 bytes, the same encoding Base64Decode uses to turn bytes
            ' back into text.
            Dim byteInput As Byte() = Encoding.UTF8.GetBytes(InStr)
            Return Base64Encode(byteInput)
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function

    Public Function Base64Encode(ByVal bIn As Byte()) As String
        Try
            ' "/" is swapped for "*", which Base64Decode swaps back. "+" and "=" padding stay as
            ' they are. Any exception, such as a Nothing array, gives an empty string.
            Return System.Convert.ToBase64String(bIn).Replace("/", "*")
        Catch ex As Exception
            Return String.Empty
        End Try
    End Function
    ''' <summary>
    ''' Funzione che decodifica la stringa Base64 della buff{er in input.
    ''' </summary>
    ''' <param name="InStr">La stringa da decodificare.</param>
    ''' <returns>Ritorna la stringa decodificata.</returns>
    Public Function Base64Decode(ByVal InStr As String) As String
        Try
            ' The swap is reversed before decoding. Malformed Base64 yields an empty string.
            Dim byteInput As Byte() = Convert.FromBase64String(InStr.Replace("*", "/"))
            Return Encoding.UTF8.GetString(byteInput)
        Catch ex As Exception
            Return String.Empty
        End Try

    End Function
    ''' <summary>
    ''' Formatta la stringa in input in gruppi di caratteri separati da un "-".
    ''' </summary>
    ''' <param name="StrIn">Stringa da formattare.</param>
    ''' <param name="GrpLen">Lunghezza gruppo.</param>
    ''' <returns>Ritona la stringa formattata.</returns>
    Public Function FormatString(ByVal StrIn As String, ByVal GrpLen As Long) As String

        Dim StrLen As Long
        Dim Ci As Long
        Dim Pos As Long
        Dim mstr As String: mstr = String.Empty
        Dim cgrp As String: cgrp = String.Empty
        Dim Nchar As Long
        Dim Ngrp As Long
        Dim Nc As Long


        StrLen = Len(StrIn)
        ' Ngrp counts full groups and Nc the leftover characters. For example, "ABCDEFGHIJ" with
        ' GrpLen 4 gives Ngrp 2 and Nc 2, and the result "ABCD-EFGH-IJ".
        Ngrp = Int(StrLen / GrpLen)
        Nc = StrLen Mod GrpLen

        For Ci = 0 To Ngrp - 1
            Pos = (Ci * GrpLen) + 1
            cgrp = Mid(StrIn, CInt(Pos), CInt(GrpLen))
            If Ci > 0 Then
                mstr &= "-" & cgrp
            Else
                mstr &= cgrp
            End If
        Next

        ' The leftover tail becomes a last, short group. The hyphen is added only if full groups
        ' precede it, so a string shorter than GrpLen comes back unchanged.
        If Nc > 0 Then
            If Ngrp > 0 Then mstr &= "-"
            mstr &= Right(StrIn, CInt(Nc))
        End If

        Return mstr

    End Function

    Public Function CleanString(ByVal str As String, ByVal separator As Char)

        ' Removing "-" undoes FormatString, since the grouping only inserts separators.
        CleanString = str.Replace(separator, "")

    End Function

    ''' <summary>
    ''' Restituisce una stringa casuale di minuscole di N_Char. Fino a 16 caratteri restituisce la data espressa come AAMMGGhhmmssmmm.
    ''' </summary>
    ''' <param name="N_Char">numero di caratteri della stringa da ritornare.</param>
    ''' <returns></returns>
    Public Function RandomString(ByVal N_Char As Integer) As String
        Dim ch As Char
        Dim nc As Integer

        ' The prefix is a 15-digit local timestamp, yyMMddHHmmssfff, with each part zero-padded
        ' and the year cut to its last two digits.
        Dim StrOut As String = Now.Year.ToString.Substring(2, 2)                              'yy
        StrOut &= Now.Month.ToString.PadLeft(2, "0")                        'mm
        StrOut &= Now.Day.ToString.PadLeft(2, "0")                          'gg
        StrOut &= Now.Hour.ToString.PadLeft(2, "0")                         'hh
        StrOut &= Now.Minute.ToString.PadLeft(2, "0")                       'mm
        StrOut &= Now.Second.ToString.PadLeft(2, "0")                       'ss
        StrOut &= Now.Millisecond.ToString.PadLeft(3, "0")                  'mm


        ' Over 15 characters, the loop from 0 to N_Char-16 appends N_Char-15 letters, for a total
        ' of N_Char. At 15 or fewer, a prefix of the timestamp is returned; for example, 6 gives
        ' yyMMdd.
        If N_Char > 15 Then
            nc = N_Char - 16
            For I As Integer = 0 To nc
                Do
                    Randomize()
                    ' CInt rounds 26*Rnd(), so the offset can reach 26 and give the character
                    ' after "z". The IsLetter test rejects that and redraws.
                    ch = ChrW(Asc("a"c) + CInt(26 * Rnd()))
                Loop Until Char.IsLetter(ch)
                StrOut &= ch

            Next
        Else
            Return StrOut.Substring(0, N_Char)
        End If

        Return StrOut
    End Function

    ''' <summary>
    ''' Restiuisce lo SHA 256 della stringa passata in input.
    ''' </summary>
    ''' <param name="str">Stringa cui calcolare lo Sha256</param>
    ''' <returns></returns>
    Public Function GetSHA256(ByVal str As String) As String  'Return str codificata SHA256Managed dall str originale
        Dim sOut As String: sOut = String.Empty
        Dim eSHA As Byte()
        Dim Buf As Byte() = Encoding.UTF8.GetBytes(str)
        Dim Sha As New SHA256Managed
        eSHA = Sha.ComputeHash(Buf)
        str = String.Empty
        ' Each hash byte is appended as its unpadded decimal value with no separator, so the
        ' result is 32 to 96 digits and not hexadecimal. For example, bytes 1 and 200 become
        ' "1200".
        For I As Integer = 0 To eSHA.Length - 1
            str &= eSHA(I)
        Next
        Sha = Nothing
        sOut = str
        GetSHA256 = sOut
    End Function

    ''' <summary>
    ''' Restituisce la stringa che rappresenta il CRC della str passata in input.
    ''' </summary>
    ''' <param name="sFileName">Stringa cui calcolare il CRC.</param>
    ''' <returns></returns>
    Public Function GetCRC32(ByVal sFileName As String) As String
        Dim FF As Integer

        Try
            Dim crc32Result As Integer = &HFFFFFFFF
            Dim Buf As Byte() = Encoding.UTF8.GetBytes(sFileName)

            Dim FileSize As Long
            Dim A As Integer
            Dim _LenFile As Integer = Buf.Length
            Dim crcLookup(0 To 256) As Integer
            Dim dwPolynomial As Integer = &HEDB88320
            Dim i, j As Integer

            ' Builds the 256-entry table for the reflected CRC-32 polynomial &HEDB88320. Each
            ' entry comes from eight rounds of shift and conditional XOR on the byte value.
            For i = 0 To 255
                A = i
                For j = 8 To 1 Step -1
                    If (A And 1) <> 0 Then
                        ' Emulates a logical right shift on a signed Integer. Clearing bit 0 makes
                        ' division by 2 exact, and the final AND clears the sign bit an arithmetic
                        ' result would keep.
                        A = CInt(((A And &HFFFFFFFE) \ 2L) And &H7FFFFFFF)
                        A = A Xor dwPolynomial
                    Else
                        A = CInt(((A And &HFFFFFFFE) \ 2L) And &H7FFFFFFF)
                    End If
                Next
                crcLookup(i) = A
            Next

            Dim index As Integer
            For A = 0 To _LenFile - 1
                ' Processes the UTF-8 bytes of the string itself, not a file's contents. Each byte
                ' XORed with the low byte of the running value indexes the table, and the running
                ' value is shifted right 8 bits by exact division plus a mask.
                index = (crc32Result And &HFF) Xor Buf(A)
                crc32Result = ((crc32Result And &HFFFFFF00) \ &H100) And &HFFFFFF
                crc32Result = (crc32Result Xor crcLookup(index))
            Next

            ' The final NOT completes the CRC-32. Hex gives uppercase digits with no leading
            ' zeros, so an empty string returns "0" and a value of &H0ABC returns "ABC".
            Return Hex(Not crc32Result)
        Catch ex As Exception
            Return ""
        End Try
    End Function


    ''' <summary>
    ''' Decodifica la stringa criptata del Codice Licenza.
    ''' </summary>
    ''' <param name="_Src">String of data crypted with Base64 format</param>
    Public Function DecryptLicensedClass(ByVal _Src As String) As String
        Dim ret As String = String.Empty
        Dim _rm As RijndaelManaged = Nothing
        Dim Src As Byte() = Nothing
        Try
            ' Uses RijndaelManaged defaults (CBC mode, PKCS7 padding, 128-bit block) with the
            ' fixed IV and a key derived from the license KeyCode. Only text encrypted under the
            ' same KeyCode can be recovered.
            _rm = New RijndaelManaged
            _rm.IV = ASCIIEncoding.ASCII.GetBytes(m_iv)
            _rm.Key = GetLicenseKeyCode()
            Src = Convert.FromBase64String(_Src)
            ' Plain Base64 is expected here, without the "*" swap of Base64Encode, and the
            ' decrypted bytes are read as ASCII.
            ret = ASCIIEncoding.ASCII.GetString(_rm.CreateDecryptor().TransformFinalBlock(Src, 0, Src.Length))
        Catch
        Finally
            _rm = Nothing
            Src = Nothing
        End Try
        ' An exception from bad Base64 or invalid padding leaves ret empty, so an empty result
        ' signals failure.
        Return ret
    End Function

    ''' <summary>
    ''' Restituisce la Chiave di Crypt
    ''' </summary>
    Private Function GetLicenseKeyCode() As Byte()
        Dim StrRet As String = String.Empty
        Dim lenKey As Integer = ModuleLicense.LicenseInfo.KeyCode.ToString.Length
        ' For a non-empty KeyCode, the text is repeated floor(16/lenKey)+1 times, which always
        ' exceeds 16 characters, then cut to 16 for a 128-bit key. For example, "12345" loops at
        ' 0, 5, 10 and 15, giving 20 characters and the key "1234512345123451".
        For count As Integer = 0 To 16 Step lenKey
            StrRet &= ModuleLicense.LicenseInfo.KeyCode.ToString
        Next
        Return ASCIIEncoding.ASCII.GetBytes(StrRet.PadRight(16, "0").Substring(0, 16))
    End Function

    ''' <summary>
    ''' routine di cifratura classe
    ''' </summary>
    ''' <param name="_Src">The string to encrypt.</param>
    ''' <returns></returns>
    Public Function EncryptLicensedClass(ByVal _Src As String) As String
        Dim ret As String = String.Empty
        Dim _rm As RijndaelManaged = Nothing
        Dim Src As Byte() = Nothing
        Try
            _rm = New RijndaelManaged
            _rm.IV = ASCIIEncoding.ASCII.GetBytes(m_iv)
            _rm.Key = GetLicenseKeyCode()
            ' ASCII conversion turns any non-ASCII character into "?", so such characters do not
            ' survive a round trip.
            Src = ASCIIEncoding.ASCII.GetBytes(_Src)
            ' The output is standard Base64, still containing "/", which is the form
            ' DecryptLicensedClass reads.
            ret = Convert.ToBase64String(_rm.CreateEncryptor().TransformFinalBlock(Src, 0, Src.Length))
        Catch
        Finally
            _rm = Nothing
            Src = Nothing
        End Try
        ' Any exception leaves ret empty.
        Return ret
    End Function

End Module
