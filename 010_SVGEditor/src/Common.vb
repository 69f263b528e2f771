' Gathers general helpers used across the editor: shared enums and a drop-down item type, pixel
' and millimeter conversion, focus detection through user32, drawing and sizing helpers, and
' string, number and byte-size formatting. Module-level state is small: the ExcludePrintImage flag
' and the AI_Info list, both readable and replaceable from any caller. Number parsing treats both
' comma and period as the decimal mark by mapping them to the current culture's separator before
' Decimal.TryParse.
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary

Public Module Common

#Region " Internal Structures "
    ''' <summary>
    ''' Pairs a font family with a pixel size for a font list. Initialize marks the item empty by
    ''' setting FontSize to Single.MinValue, and isEmpty tests only that marker. ToString shows, for
    ''' example, "Arial  (12px)".
    ''' </summary>
    Public Structure sFontDropDownItem
        Public FontFamily As String
        Public FontSize As Single

        Public Sub Initialize()
            FontFamily = String.Empty
            FontSize = Single.MinValue
        End Sub
        Public Function isEmpty() As Boolean
            Return Me.FontSize = Single.MinValue
        End Function

        Public Overrides Function ToString() As String
            Return String.Format("{0}  ({1}px)", FontFamily, FontSize)
        End Function
    End Structure
#End Region

#Region " Enumeration "

    Public Enum eRotation As Byte
        Rotate_0
        Rotate_90
        Rotate_180
        Rotate_270
    End Enum


    ' Write API Windows
    <DllImport("user32.dll", ExactSpelling:=True, CharSet:=CharSet.Auto)>
    Private Function GetForegroundWindow() As IntPtr
    End Function
    ''' <summary>
    ''' Writes the owning process id of a window into processId by reference; isApplicationFocused
    ''' compares that id with the current process.
    ''' </summary>
    Private Declare Auto Function GetWindowThreadProcessId Lib "user32.dll" (ByVal handle As IntPtr, ByRef processId As Integer) As Integer

    ' Type of barcode
    Public Enum eBarcodeType As Byte
        None
        CODE39
        CODE128
        EAN13
        EAN8
        QRCODE
        EAN13_Advanced = 200
    End Enum

    Public Enum eCode128 As Byte
        Code_128
        Code_128A
        Code_128B
        Code_128C
    End Enum

    Public Enum eColorType As Integer
        RGB
        Grayscale
        Black_White
    End Enum

#End Region


#Region " Common Public Method "

    Private _excludeprintimage As Boolean = False

    Public Property ExcludePrintImage As Boolean
        Get
            Return _excludeprintimage
        End Get
        Set(ByVal value As Boolean)
            _excludeprintimage = value
        End Set
    End Property

    Public ReadOnly Property DecimalSeparator As String
        Get
            Return System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
        End Get
    End Property

    ''' <summary>
    ''' Computes pixels per millimeter from the screen's horizontal DPI; at 120 DPI this is 120 /
    ''' 25.4 ≈ 4.72. The preset constant is returned if the screen Graphics cannot be created or the
    ''' measurement throws.
    ''' </summary>
    Public ReadOnly Property getConversionUnit_Pixel_Millimeter As Decimal
        Get
            Dim conv As Decimal = 3.779527559D
            Try
                Using g As Graphics = Graphics.FromHwnd(IntPtr.Zero)
                    conv = g.DpiX * 1F / 25.4
                End Using
            Catch ex As Exception
            End Try
            Return conv
        End Get
    End Property

    ''' <summary>
    ''' Works on a clone, so the passed document is not changed. Any sub-element with a non-blank
    ''' Macro is dropped. Among the rest, CODE128 text elements are dropped through the empty
    ''' branch, and QRCODE text elements are kept only when their Value has no "@[". Every other
    ''' element is kept in its original order.
    ''' </summary>
    Public Function RemoveMacroSVG(svg As SVGDocument) As SVGDocument
        Dim clone As SVGDocument = DirectCast(svg.Clone(), SVGDocument)
        Dim elements As List(Of SvgElement)

        If clone IsNot Nothing Then
            elements = New List(Of SvgElement)

            For Each element As SvgElement In clone.SubElements
                If element.Macro.Trim.Length = 0 Then
                    If TypeOf element Is TextElement AndAlso DirectCast(element, TextElement).Barcode = eBarcodeType.CODE128 Then
                    ElseIf TypeOf element Is TextElement AndAlso DirectCast(element, TextElement).Barcode = eBarcodeType.QRCODE AndAlso element.Macro.Trim.Length = 0 Then
                        Dim text As TextElement = DirectCast(element, TextElement)
                        If Not text.Value.Contains("@[") Then elements.Add(element)
                    Else
                        elements.Add(element)
                    End If
                End If
            Next

            clone.SubElements = elements
        End If

        Return clone
    End Function

    ''' <summary>
    ''' Scales by Personalization.pxUnitConversion, not by getConversionUnit_Pixel_Millimeter. If
    ''' that factor were 4, then 10 mm would give 40 px, and Convert_PixelMillimeter would turn 40
    ''' back into 10.
    ''' </summary>
    Public Function Convert_MillimeterPixel(mm As Decimal) As Decimal
        Return mm * Personalization.pxUnitConversion
    End Function

    Public Function Convert_PixelMillimeter(pixel As Decimal) As Decimal
            Return pixel / Personalization.pxUnitConversion
    End Function

    ''' <summary>
    ''' Compares process ids rather than window handles, so any window of this process counts as
    ''' focused, not just the main form.
    ''' </summary>
    Public Function isApplicationFocused() As Boolean
        Dim active As Boolean = False
        Dim activatedHandle As IntPtr = GetForegroundWindow()
        Dim processId As Integer

        If activatedHandle = IntPtr.Zero Then
            ' no window is currently activated
            active = False
        Else
            GetWindowThreadProcessId(activatedHandle, processId)
            active = (Process.GetCurrentProcess.Id = processId)
        End If

        Return active
    End Function

    ' get font width using width of char 'A'
    Public Function getFontWidth(font As CustomFont) As Integer
        ' MeasureString returns a Single, and assigning it to the Integer rounds it. A throwaway
        ' 1x1 bitmap supplies the Graphics needed for measuring.
        Dim w As Integer = 0

        Using b As New Bitmap(1, 1)
            Using g As Graphics = Graphics.FromImage(b)
                Using f As Font = New Font(font.Family, font.Height)
                    w = g.MeasureString("A", f).Width
                End Using
            End Using
        End Using
        Return w
    End Function

    ''' <summary>
    ''' RoundSize is the width and height of each corner arc's bounding box, so the visible radius
    ''' is half of it. The path runs clockwise from the top edge, and GraphicsPath joins each
    ''' segment to the one before. For a 100x50 rectangle at 0,0 with RoundSize 10, the top line
    ''' runs from x=10 to x=90.
    ''' </summary>
    Public Function getRoundRectangle(ByVal rect As Rectangle, ByVal RoundSize As Integer) As Drawing2D.GraphicsPath
        Dim gpPath As New Drawing2D.GraphicsPath


        gpPath.AddLine(rect.X + RoundSize, rect.Y, rect.Right - (RoundSize), rect.Y) ' Line Top
        gpPath.AddArc(rect.Right - RoundSize, rect.Y, RoundSize, RoundSize, 270, 90) ' Corner right top
        gpPath.AddLine(rect.Right, rect.Y + RoundSize, rect.Right, rect.Bottom - RoundSize) 'Line Right

        gpPath.AddArc(rect.Right - RoundSize, rect.Bottom - RoundSize, RoundSize, RoundSize, 0, 90) '  Corner Right Bottom
        gpPath.AddLine(rect.Right - RoundSize, rect.Bottom, rect.X + RoundSize, rect.Bottom) ' Line Bottom
        gpPath.AddArc(rect.X, rect.Bottom - RoundSize, RoundSize, RoundSize, 90, 90) ' Corner Left Bottom
        gpPath.AddLine(rect.X, rect.Bottom - RoundSize, rect.X, rect.Y + RoundSize) 'Line Left
        gpPath.AddArc(rect.X, rect.Y, RoundSize, RoundSize, 180, 90) 'Corner Top Left
        gpPath.CloseAllFigures()

        Return gpPath
    End Function

    Public Function ResizeProportional(sourceW As Integer, sourceH As Integer, maxW As Integer, maxH As Integer) As Size
        ' Modificato per problema divisione intera:
        Dim w As Single = maxW / sourceW
        Dim h As Single = maxH / sourceH

        ' The smaller ratio is used. For a 200x100 source with a 400x400 maximum, the ratios are
        ' 2 and 4, and the result is 400x200.
        Dim factor As Single = If(h < w, h, w)

        ' Size takes Integers, so each product is rounded. A 150x100 source in 100x100 gives a
        ' factor of 0.667 and a result of 100x67.
        Return New Size(sourceW * factor, sourceH * factor)
    End Function

    Public Function SplitString(value As String, pattern As String) As String()
        Dim output As New List(Of String)

        ' A blank pattern, or one not found, returns a one-element array holding value unchanged.
        ' Text before the first occurrence also gets the pattern prepended, so "X;A" gives ";X"
        ' and ";A".
        If pattern.Trim.Length > 0 AndAlso value.Contains(pattern) Then
            ' The pattern is matched literally, as in the Contains test.
            ' Each non-blank piece gets the pattern put back in front, so "A;B" with ";" gives
            ' ";A" and ";B".
            For Each s As String In System.Text.RegularExpressions.Regex.Split(value, System.Text.RegularExpressions.Regex.Escape(pattern))
                If s.Trim.Length > 0 Then output.Add(pattern & s)
            Next
        Else
            output.Add(value)
        End If

        Return output.ToArray
    End Function

    Public Function getResource(resource As String) As Object
        Return My.Resources.ResourceManager.GetObject(resource)
    End Function

    ''' <summary>
    ''' The match is case-insensitive and may fall anywhere in the name, so "QRBarcode" and
    ''' "barcode_1" both match.
    ''' </summary>
    Public Function isBarcodeMacro(ByRef m As Macros.Macro) As Boolean
        Return m.Name.ToUpper.Contains("BARCODE")
    End Function

    Public Function CountCharacter(value As String, ch As Char) As Integer
        Dim n As Integer = 0

        For Each c As Char In value
            If c = ch Then n += 1
        Next

        Return n
    End Function

#Region " Decimal Function "

    ''' <summary>
    ''' After the mapping, "1,5" and "1.5" both parse under any culture whose separator is a single
    ''' comma or period.
    ''' </summary>
    Public Function isDecimal(value As String) As Boolean
        ' Replace any decimal separator
        value = value.Replace(",", DecimalSeparator).Replace(".", DecimalSeparator)

        Dim p As Decimal = Nothing
        Return Decimal.TryParse(value, p)
    End Function

    ''' <summary>
    ''' Decimal.MinValue is the failure marker, so callers must compare with it. A genuine input
    ''' equal to Decimal.MinValue cannot be told apart from a failure.
    ''' </summary>
    Public Function CastDecimal(value As String) As Decimal
        ' Replace any decimal separator
        value = value.Replace(",", DecimalSeparator).Replace(".", DecimalSeparator)

        ' Output fail value
        Const failValue As Decimal = Decimal.MinValue

        Dim p As Decimal = Nothing
        If Decimal.TryParse(value, p) Then
            Return p
        Else
            Return failValue
        End If
    End Function

    ''' <summary>
    ''' With zero decimals, CInt rounds to even (2.5 gives "2") and the Integer is converted to the
    ''' returned String. Otherwise a pattern such as "0.00" for two decimals is built, so 3.14159
    ''' gives "3.14" in the current culture.
    ''' </summary>
    Public Function FormatNumber(value As Decimal, decimals As Integer) As String
        If decimals = 0 Then
            Return CInt(value)
        Else
            Dim f As String = "0."
            For n As Integer = 1 To decimals
                f &= "0"
            Next
            Return value.ToString(f)
        End If
    End Function

#End Region

    ''' <summary>
    ''' Uses binary units with 1024 per step. For example, 1536 falls in the KB range and gives 1536
    ''' / 1024 = 1.5, shown with two decimals as "1.50 KB". Any exception is turned into an empty
    ''' string.
    ''' </summary>
    Public Function FormatBytes(size As ULong) As String
        Dim sz As Double
        Try
            Select Case size
                Case 1099511627776 To UInt64.MaxValue
                    sz = size / 1099511627776
                    Return FormatNumber(sz, 2) & " TB"

                Case 1073741824 To 1099511627775
                    sz = size / 1073741824
                    Return FormatNumber(sz, 2) & " GB"

                Case 1048576 To 1073741823
                    sz = size / 1048576
                    Return FormatNumber(sz, 2) & " MB"

                Case 1024 To 1048575
                    sz = size / 1024
                    Return FormatNumber(sz, 2) & " KB"

                Case 0 To 1023
                    sz = size
                    Return FormatNumber(sz, 2) & " bytes"

                Case Else
                    Return ""
            End Select
        Catch
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Rotate_0 and any value outside the enum both give 0 degrees.
    ''' </summary>
    Public Function getRotationAngle(rotation As eRotation) As Integer
        Select Case rotation
            Case eRotation.Rotate_90
                Return 90

            Case eRotation.Rotate_180
                Return 180

            Case eRotation.Rotate_270
                Return 270

            Case Else
                Return 0
        End Select
    End Function

    ''' <summary>
    ''' Measures the BinaryFormatter serialized length: after Serialize, the stream position equals
    ''' the bytes written. If serialization throws, for example for a type not marked serializable,
    ''' 0 is returned.
    ''' </summary>
    Public Function SizeOf(ByVal obj As Object) As Long
        Dim byteArray As Long = 0
        Using stream As New System.IO.MemoryStream()
            Try
                Dim bf As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter()
                bf.Serialize(stream, obj)
                byteArray = stream.Position
            Catch ex As System.Exception
            End Try
            stream.Close()
        End Using
        Return byteArray
    End Function

#End Region

#Region " *** AI INFO PROPERTY *** "

    ''' <summary>
    ''' Holds one list shared by the whole application. The getter returns the list itself, so
    ''' callers that add to it change it for all users.
    ''' </summary>
    Private _aiInfo As New List(Of AI.Info)

    ''' <remarks>Proprieta contenente l'elenco delle informazioni legate alle Application Indetifiers</remarks>
    Public Property AI_Info() As List(Of AI.Info)
        Get
            Return _aiInfo
        End Get
        Set(ByVal value As List(Of AI.Info))
            _aiInfo = value
        End Set
    End Property
#End Region

End Module
