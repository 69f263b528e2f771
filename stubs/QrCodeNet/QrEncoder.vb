' STAND-IN for the QrCode.Net library (not served here): only the members that 005 and 010 call.
' The module matrix is encoded by ZXing.Net (no quiet zone, as the callers expect).
Namespace Gma.QrCodeNet.Encoding

    Public Enum ErrorCorrectionLevel
        L
        M
        Q
        H
    End Enum

    Public Class QrEncoder

        Private ReadOnly _Level As ErrorCorrectionLevel

        Public Sub New(level As ErrorCorrectionLevel)
            _Level = level
        End Sub

        Public Function Encode(content As String) As QrCode
            Dim level As ZXing.QrCode.Internal.ErrorCorrectionLevel = {ZXing.QrCode.Internal.ErrorCorrectionLevel.L, ZXing.QrCode.Internal.ErrorCorrectionLevel.M, ZXing.QrCode.Internal.ErrorCorrectionLevel.Q, ZXing.QrCode.Internal.ErrorCorrectionLevel.H}(_Level)
            Return New QrCode(ZXing.QrCode.Internal.Encoder.encode(content, level).Matrix)
        End Function

    End Class

    Public Class QrCode

        Public ReadOnly Property Matrix As BitMatrix

        Friend Sub New(matrix As ZXing.QrCode.Internal.ByteMatrix)
            Me.Matrix = New BitMatrix(matrix)
        End Sub

    End Class

    ''' <summary> The square of modules: Matrix(x, y) is True for a dark module. </summary>
    Public Class BitMatrix

        Private ReadOnly _Modules As ZXing.QrCode.Internal.ByteMatrix

        Friend Sub New(modules As ZXing.QrCode.Internal.ByteMatrix)
            _Modules = modules
        End Sub

        Public ReadOnly Property Width As Integer
            Get
                Return _Modules.Width
            End Get
        End Property

        Default Public ReadOnly Property Item(x As Integer, y As Integer) As Boolean
            Get
                Return _Modules(x, y) = 1
            End Get
        End Property

    End Class

End Namespace
