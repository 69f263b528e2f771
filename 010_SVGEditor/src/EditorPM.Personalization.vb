' Holds the editor's global personalization settings as module-level properties with built-in
' defaults: UI look, document and image sizes, colour modes, overlay colours, fonts, macro
' options, barcode and QR code options, and sample shapes. Because the members belong to a Module,
' each one is a single shared value for the whole process. Any code that changes a setting changes
' it for every reader. All defaults are set when the module is first initialized.
Imports System.Windows.Forms

Public Module Personalization
    'generali 
    Public Property ApplicationFolder As String = String.Empty

    '#### UI
    Public Property ShowAdvancedButton As Boolean = False
    Public Property AdvancedButtonIcon As Image = Nothing
    Public Property RoundCornersPreview As Boolean = False
    Public Property EditorBackgroundImage As Bitmap = Nothing

    Public Property UseAdvancedBarcodes As Boolean = False
    Public Property AllMacrosAreBarcodes As Boolean = False

    Public Property Banners As New List(Of Banner)


    Public Property DefaultDocumentSize As Size = New Size(400, 400)
    Public Property Offset As Integer = -1
    ''' <summary>
    ''' Common.getConversionUnit_Pixel_Millimeter is evaluated once, at module initialization, so
    ''' later assignments are the only way this value changes.
    ''' </summary>
    Public Property pxUnitConversion As Decimal = Common.getConversionUnit_Pixel_Millimeter

    Public Property EditorAutoRatio As Boolean = True
    Public Property EditorMaxPaperSize As Size = New Size(0, 0)
    Public Property EditorMaxImageSize As Size = New Size(1920, 1080)

    Public Property UserColorRGB As Boolean = True
    Public Property UseColorGrayscale As Boolean = True
    Public Property UseColorBlackWhite As Boolean = True


    ''' <summary>
    ''' The alpha values of 50 and 80 out of 255 make the selection and macro overlays translucent,
    ''' while the align colour stays fully opaque.
    ''' </summary>
    Public Property EditorSelectionColor As Color = Color.FromArgb(50, Color.DeepSkyBlue)
    Public Property EditorMacroColor As Color = Color.FromArgb(80, Color.Yellow)
    Public Property EditorAlignColor As Color = Color.DeepPink

    'Fonts
    Public Property Fonts As New List(Of CustomFont)

    ''' <summary>
    ''' These backing-field properties act like auto-properties: the setters store the value as
    ''' given, with no validation or change notification.
    ''' </summary>
    Private _useMacros As Boolean = False
    Public Property UseMacros() As Boolean
        Get
            Return _useMacros
        End Get
        Set(ByVal value As Boolean)
            _useMacros = value
        End Set
    End Property

    ''' <summary>
    ''' Starts as an empty array rather than Nothing, so it can be iterated before anything is
    ''' assigned. The setter still accepts Nothing.
    ''' </summary>
    Private _macrosAI As Macros.Macro() = New Macros.Macro() {}
    Public Property MacrosAI() As Macros.Macro()
        Get
            Return _macrosAI
        End Get
        Set(ByVal value As Macros.Macro())
            _macrosAI = value
        End Set
    End Property


    Private _lockRotationMacros As Boolean = False
    Public Property Lock_RotationMacros() As Boolean
        Get
            Return _lockRotationMacros
        End Get
        Set(ByVal value As Boolean)
            _lockRotationMacros = value
        End Set
    End Property

    Private _macroStretchFont As Boolean = False
    Public Property MacroStretchFont() As Boolean
        Get
            Return _macroStretchFont
        End Get
        Set(ByVal value As Boolean)
            _macroStretchFont = value
        End Set
    End Property

    Private _macroMax As Integer = 99999
    Public Property MacroMAX() As Integer
        Get
            Return _macroMax
        End Get
        Set(ByVal value As Integer)
            _macroMax = value
        End Set
    End Property

    'MacroImage
    Private _useMacroImage As Boolean = False
    Public Property UseMacroImage() As Boolean
        Get
            Return _useMacroImage
        End Get
        Set(ByVal value As Boolean)
            _useMacroImage = value
        End Set
    End Property

    Public Property ImageBASE64 As Boolean = False

    'QRCodes
    Public Property Use_QRCode As Boolean = False
    Public Property UseMacro_QRCode As Boolean = True
    Public Property UseStaticText_QRCode As Boolean = True
    Public Property PixelSize_QRCode As Integer = 3
    Public Property DynamicContent_QRCode As Boolean = False

    'EAN13
    Public Property UseAdvanced_EAN13 As Boolean = False
    'EAN128
    Public Property ShowAI_EAN128 As Boolean = False
    Public Property Codec_EAN128 As Common.eCode128 = Common.eCode128.Code_128A

    'BarWidth
    Public Property Lock_BarcodeBarWidth As Boolean = False

    'Editor_SampleShapes
    Public Property Editor_Sample_Shapes As List(Of String) = getDefaultSampleShapes()

    ''' <summary>
    ''' Builds a new list of four entries in SVG path-data syntax; the last two entries are empty.
    ''' </summary>
    Private Function getDefaultSampleShapes() As List(Of String)
        Dim shapes As New List(Of String)
        ' Starts at (10,30) and goes right to x=40, up to y=20, to the tip at (60,40), back to
        ' (40,60), up to y=50, left to x=10 and up to y=30, ending at the start point to form a
        ' right-pointing arrow.
        shapes.Add("M 10 30 H 40 V 20 L 60 40 L 40 60 V 50 H 10 V 30")
        ' Mirrors the previous shape as a left-pointing arrow with its tip at (10,40); the closing
        ' z draws the final segment back to the start.
        shapes.Add("M 10 40 L 30 20 V 30 H 60 V 50 H 30 V 60 z")
        shapes.Add("")
        shapes.Add("")

        Return shapes
    End Function

End Module
