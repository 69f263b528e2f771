' STAND-IN for the BarcodeLib library (not served here): only the members that 005 and 010 call.
' The bars are encoded by ZXing.Net; this file keeps BarcodeLib's names and draws the image.
Imports System.Drawing
Imports ZXing
Imports ZXing.Common

Namespace BarcodeLib

    Public Enum TYPE
        UNSPECIFIED
        CODE39
        CODE128
        CODE128A
        CODE128B
        CODE128C
        EAN8
        EAN13
        EAN14
        UPCA
        UPCE
        ITF14
        Codabar
        MSI_Mod10
        PLESSEY
        POSTNET
    End Enum

    Public Enum AlignmentPositions
        CENTER
        LEFT
        RIGHT
    End Enum

    Public Enum LabelPositions
        TOPLEFT
        TOPCENTER
        TOPRIGHT
        BOTTOMLEFT
        BOTTOMCENTER
        BOTTOMRIGHT
    End Enum

    Public Class Barcode
        Implements IDisposable

        Public Property Width As Integer = 300
        Public Property Height As Integer = 150
        ''' <summary> Pixels a module; when set (above 0) it decides the width instead of Width. </summary>
        Public Property BarWidth As Integer = 0
        Public Property ForeColor As Color = Color.Black
        Public Property BackColor As Color = Color.White
        Public Property IncludeLabel As Boolean = False
        Public Property LabelFont As Font = New Font("Microsoft Sans Serif", 10, FontStyle.Bold)
        Public Property LabelPosition As LabelPositions = LabelPositions.BOTTOMCENTER
        Public Property Alignment As AlignmentPositions = AlignmentPositions.CENTER
        Public Property RotateFlipType As RotateFlipType = RotateFlipType.RotateNoneFlipNone
        ''' <summary> The data as encoded: an EAN or UPC with its check digit. </summary>
        Public ReadOnly Property RawData As String = String.Empty

        Public Function Encode(type As TYPE, data As String, width As Integer, height As Integer) As Image
            Me.Width = width
            Me.Height = height
            Return Draw(type, data, True)
        End Function

        Public Function Encode(type As TYPE, data As String) As Image
            Return Draw(type, data, BarWidth <= 0)
        End Function

        Private Function Draw(type As TYPE, data As String, fitWidth As Boolean) As Image
            Dim format As BarcodeFormat
            Dim content As String = data
            Select Case type
                Case TYPE.CODE39 : format = BarcodeFormat.CODE_39
                Case TYPE.CODE128, TYPE.CODE128A, TYPE.CODE128B, TYPE.CODE128C, TYPE.EAN14 : format = BarcodeFormat.CODE_128
                Case TYPE.EAN8 : format = BarcodeFormat.EAN_8 : content = WithCheckDigit(data, 8)
                Case TYPE.EAN13 : format = BarcodeFormat.EAN_13 : content = WithCheckDigit(data, 13)
                Case TYPE.UPCA : format = BarcodeFormat.UPC_A : content = WithCheckDigit(data, 12)
                Case TYPE.UPCE : format = BarcodeFormat.UPC_E
                Case TYPE.ITF14 : format = BarcodeFormat.ITF : content = WithCheckDigit(data, 14)
                Case TYPE.Codabar : format = BarcodeFormat.CODABAR
                Case TYPE.MSI_Mod10 : format = BarcodeFormat.MSI
                Case TYPE.PLESSEY : format = BarcodeFormat.PLESSEY
                Case Else
                    Throw New ArgumentException("Barcode type not supported: " & type.ToString())
            End Select
            Dim bars As BitMatrix = New MultiFormatWriter().encode(content, format, 0, 1, New Dictionary(Of EncodeHintType, Object) From {{EncodeHintType.MARGIN, 0}})
            _RawData = content
            Dim labelHeight As Integer = If(IncludeLabel, LabelFont.Height, 0)
            Dim imageWidth As Integer = If(fitWidth, Width, bars.Width * BarWidth)
            Dim bmp As New Bitmap(Math.Max(imageWidth, 1), Math.Max(Height, labelHeight + 1))
            Using g As Graphics = Graphics.FromImage(bmp), fore As New SolidBrush(ForeColor)
                g.Clear(BackColor)
                Dim moduleWidth As Single = CSng(imageWidth / bars.Width)
                For x As Integer = 0 To bars.Width - 1
                    If bars(x, 0) Then g.FillRectangle(fore, x * moduleWidth, 0, moduleWidth, bmp.Height - labelHeight)
                Next
                If IncludeLabel Then
                    Dim size As SizeF = g.MeasureString(data, LabelFont)
                    Dim left As Single = If(Alignment = AlignmentPositions.LEFT, 0, (bmp.Width - size.Width) / 2)
                    g.DrawString(data, LabelFont, fore, left, bmp.Height - labelHeight)
                End If
            End Using
            bmp.RotateFlip(RotateFlipType)
            Return bmp
        End Function

        ''' <summary> The data with its mod-10 check digit when it lacks it (length - 1 digits given). </summary>
        Private Shared Function WithCheckDigit(data As String, length As Integer) As String
            If data.Length <> length - 1 OrElse Not data.All(AddressOf Char.IsDigit) Then Return data
            Dim sum As Integer = 0
            For i As Integer = 0 To data.Length - 1
                Dim digit As Integer = AscW(data(data.Length - 1 - i)) - AscW("0"c)
                sum += If(i Mod 2 = 0, digit * 3, digit)
            Next
            Return data & ((10 - sum Mod 10) Mod 10).ToString()
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub

    End Class

End Namespace
