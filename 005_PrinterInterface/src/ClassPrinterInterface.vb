' Builds printer command streams for label printers in memory and does not send anything to a
' device. Config.Model selects one of three command sets. Each Send method picks the template
' string for that model and clamps and converts the caller's values. It fills the *|name|*
' placeholders, raises its OnSending event, and then appends the encoded text to the shared
' _Output buffer. The buffer keeps call order and grows until ClearOutput, so the caller must
' order SendHeader, the element calls and SendFooter the way the label needs them.
' SendUploadPicture records pictures in ItaloraPictures or DatamaxPictures, and SendPutPicture
' reads that state later, so a picture must be uploaded on the same instance before it is placed.
' With model None every Send method returns without writing.
Option Strict Off
Imports System.IO
Imports System.Text
Public Class ClassPrinterInterface
    ''' <summary>
    ''' Header template for the TSC model, filled by SendHeader. Width, height and gap are in
    ''' millimetres with a dot as the decimal mark. The literal ".0" after SPEED turns an integer
    ''' speed of 4 into "SPEED 4.0".
    ''' </summary>
    Private Const TSC_LP542Plus_Header As String = "SIZE *|width|* mm, *|height|* mm" & vbNewLine _
        & "CODEPAGE *|CODEPAGE|*" & vbNewLine _
        & "GAP *|gap|* mm,0.00 mm" & vbNewLine _
        & "SPEED *|SPEED|*.0" & vbNewLine _
        & "DENSITY *|DENSITY|*" & vbNewLine _
        & "DIRECTION *|DIRECTION|*" & vbNewLine _
        & "REFERENCE 0" & vbNewLine _
        & "OFFSET 0" & vbNewLine _
        & "SHIFT 0" & vbNewLine _
        & "SET PEEL *|PEEL|*" & vbNewLine _
        & "SET CUTTER *|CUTTER|*" & vbNewLine _
        & "SET RIBBON *|RIBBON|*" & _
        vbNewLine & "CLS" & vbNewLine
    ''' <summary>
    ''' Fixed command sequence in which each command ends with a carriage return alone, not CR+LF.
    ''' It holds no *|...|* placeholders, so the replacements in SendHeader leave it as it is.
    ''' </summary>
    Private Const DATAMAX_I_Class_Header As String = ChrW(2) & "M3000" & vbCr _
        & ChrW(2) & "f399" & vbCr _
        & ChrW(2) & "O0212" & vbCr _
        & ChrW(2) & "V0" & vbCr _
        & "D" & vbCr _
        & ChrW(2) & "L" & vbCr _
        & "D11" & vbCr & ChrW(2) & "PD" & vbCr & "SF" & vbCr & "z" & vbCr
    ''' <summary>
    ''' Fixed settings block, one command per CR+LF line. Its only placeholder is *|gap|*, which
    ''' SendHeader fills with the gap in dots, written right after the minus sign.
    ''' </summary>
    Private Const ITALORA_witty280_Header As String = "?67&0" & vbNewLine _
        & "?69&0" & vbNewLine _
        & "?07&80" & vbNewLine _
        & "?51&0" & vbNewLine _
        & "?77&0" & vbNewLine _
        & "?27&" & vbNewLine _
        & "?81&0" & vbNewLine _
        & "?08&0" & vbNewLine _
        & "?43&0" & vbNewLine _
        & "?44&1" & vbNewLine _
        & "?60&1" & vbNewLine _
        & "?76&00000000" & vbNewLine _
        & "?68&0" & vbNewLine _
        & "?06&-*|gap|*" & vbNewLine _
        & "?83&0,0,0" & vbNewLine _
        & "?83&0,1,0" & vbNewLine _
        & "?83&0,2,0" & vbNewLine _
        & "?83&0,3,0" & vbNewLine _
        & "?83&1,0,0" & vbNewLine _
        & "?83&1,1,0" & vbNewLine _
        & "?83&1,2,0" & vbNewLine _
        & "?83&1,3,0" & vbNewLine _
        & "?83&1,4,0" & vbNewLine _
        & "?83&1,5,0" & vbNewLine _
        & "?20&2,0" & vbNewLine _
        & "?20&3,0" & vbNewLine _
        & "?12&1" & vbNewLine _
        & "?22&0,412,1,1,0" & vbNewLine _
        & "?09&2" & vbNewLine _
        & "?10&1" & vbNewLine _
        & "?11&2" & vbNewLine _
        & "?13&2" & vbNewLine

    ''' <summary>
    ''' Footer templates. SendFooter fills *|copies|* with the quantity argument, zero-padded to
    ''' five digits for the DATAMAX model.
    ''' </summary>
    Private Const TSC_LP542Plus_Footer As String = "PRINT *|copies|*,1" & vbNewLine
    Private Const DATAMAX_I_Class_Footer As String = "W" & vbCr & "Q*|copies|*" & vbCr & "E" & vbCr
    Private Const ITALORA_witty280_Footer As String = "?50&0" & vbNewLine _
        & "?14&*|copies|*" & vbNewLine

    ''' <summary>
    ''' The TSC template wraps the font name and the content in double quotes, so SendText swaps any
    ''' double quote in the content for two single quotes first. Otherwise the quoted field would
    ''' end early.
    ''' </summary>
    Private Const TSC_LP542Plus_Text As String = "TEXT *|x|*,*|y|*,""*|font|*"",*|rotation|*,*|x-stretch|*,*|y-stretch|*,""*|content|*""" & vbNewLine
    ''' <summary>
    ''' Fields are joined with no separators, so each must have a fixed width. SendText pads x and y
    ''' to four digits, and var_font comes from the font table as three digits.
    ''' </summary>
    Private Const DATAMAX_I_Class_Text As String = "*|rotation|**|font|**|x-stretch|**|y-stretch|**|var_font|**|y|**|x|**|content|*" & vbNewLine
    ''' <summary>
    ''' SendText fills rotation with 0–3 and the stretches with 1–9 for this model. x-stretch and
    ''' y-stretch sit next to each other with no separator.
    ''' </summary>
    Private Const ITALORA_witty280_Text As String = "?52&*|rotation|*0,*|x|*,*|y|*,*|font|*,*|x-stretch|**|y-stretch|*;*|content|*" & vbNewLine

    ''' <summary>
    ''' The TSC form names the picture file. The DATAMAX form packs y, x and name with no
    ''' separators. The third form refers to a memory slot index, not a file name.
    ''' </summary>
    Private Const TSC_LP542Plus_PutPicture As String = "PUTBMP *|x|*,*|y|*,""*|filename|*""" & vbNewLine
    Private Const DATAMAX_I_Class_PutPicture As String = "1Y11000*|y|**|x|**|filename|*" & vbNewLine
    Private Const ITALORA_witty280_PutPicture As String = "?38&*|index|*,*|x|*,*|y|*" & vbNewLine

    ''' <summary>
    ''' Upload templates. *|picture-stream|* marks where SendUploadPicture splices in the raw image
    ''' bytes. It must appear in the template, and only its first occurrence is used.
    ''' </summary>
    Private Const TSC_LP542Plus_UploadPicture As String = "DOWNLOAD ""*|name|*"",*|size|*,*|picture-stream|*" & vbNewLine
    Private Const DATAMAX_I_Class_UploadPicture As String = ChrW(1) & "D" & vbCr & ChrW(2) & "IA*|format|**|name|*" & vbCr & "*|picture-stream|*" & vbCr
    Private Const ITALORA_witty280_UploadPicture As String = "?80&2" & vbNewLine _
        & "?37&*|index|*" & vbNewLine _
        & "*|picture-stream|*?37&." & vbNewLine

    ''' <summary>
    ''' Line templates. The DATAMAX form gets x, y, width and thickness padded to four digits, and
    ''' its letter between x and width is literal.
    ''' </summary>
    Private Const TSC_LP542Plus_Line As String = "BAR *|x|*,*|y|*,*|width|*,*|thickness|*" & vbNewLine
    Private Const DATAMAX_I_Class_Line As String = "1X11000*|y|**|x|*l*|width|**|thickness|*" & vbNewLine
    Private Const ITALORA_witty280_Line As String = "?15&*|x|*,*|y|*,*|width|*,2,*|thickness|*" & vbNewLine

    ''' <summary>
    ''' density_tot is filled with twice the density argument. readable is filled with "1" or "0".
    ''' Only this TSC template has those placeholders.
    ''' </summary>
    Private Const TSC_LP542Plus_Barcode As String = "BARCODE *|x|*,*|y|*,""*|type|*"",*|height|*,*|readable|*,*|rotation|*,*|density|*,*|density_tot|*,""*|content|*""" & vbNewLine
    Private Const DATAMAX_I_Class_Barcode As String = "*|rotation|**|type|*33*|height|**|y|**|x|**|content|*" & vbNewLine
    Private Const ITALORA_witty280_Barcode As String = "?52&*|rotation|*1,*|x|*,*|y|*,*|type|*,*|height|*;*|content|*" & vbNewLine

    ''' <summary>
    ''' TSC boxes take an end corner (x+width, y+height). The other models take width and height,
    ''' and the DATAMAX form writes the thickness twice.
    ''' </summary>
    Private Const TSC_LP542Plus_Box As String = "BOX *|x|*,*|y|*,*|end-x|*,*|end-y|*,*|thickness|*" & vbNewLine
    Private Const DATAMAX_I_Class_Box As String = "1X11000*|y|**|x|*b*|width|**|height|**|thickness|**|thickness|*" & vbNewLine
    Private Const ITALORA_witty280_Box As String = "?46&*|x|*,*|y|*,*|height|*,*|width|*,*|thickness|*" & vbNewLine

    ''' <summary>
    ''' Only the TSC model has a QR template. Error level, mode and the M2/S7 fields are fixed, and
    ''' only position, cell size, rotation and content vary.
    ''' </summary>
    Private Const TSC_LP542Plus_QRcode As String = "QRCODE *|x|*,*|y|*,H,*|cellsize|*,A,*|rotation|*,M2,S7,""*|content|*""" & vbNewLine

    ''' <summary>
    ''' Logical barcode kinds. SendBarcode maps every member for TSC. The other two models only tell
    ''' B_3OF9 apart from everything else.
    ''' </summary>
    Public Enum eBarcodeTypes As Integer
        B_3OF9 = 0
        EAN8
        EAN13
        EAN14
        EAN128
        UPCA
        UPCE
        CODABAR
        POSTNET
        MSI
        PLESSEY
        ITF14
        CODE128
    End Enum
    ''' <summary>
    ''' Only the TSC header reads this: Down writes DIRECTION 1, anything else writes 0.
    ''' </summary>
    Public Enum ePrintDirection As Byte
        Up = 0
        Down = 1
    End Enum
    ''' <summary>
    ''' The numeric values match the Code column built by GetModels. None makes every Send method
    ''' return without output.
    ''' </summary>
    Public Enum ePrinterModel As Integer
        None = 0
        TSC_LP542Plus = 1
        DATAMAX_I_Class = 2
        ITALORA_witty280 = 3
    End Enum
    ''' <summary>
    ''' In the TSC header THERMAL writes SET RIBBON ON and DIRECT writes OFF.
    ''' </summary>
    Public Enum eTransferModes As Integer
        THERMAL = 0
        DIRECT = 1
    End Enum
    ''' <summary>
    ''' Each entry is "name;xOffset;yOffset", indexed by the font argument of SendText. The offsets,
    ''' in dots, are added to the position, and only the name part is written. For example, font 2
    ''' moves the text 3 dots right and 4 down.
    ''' </summary>
    Private TSC_LP542Plus_Fonts As String() = {"0;0;0", _
        "1;4;5", _
        "2;3;4", _
        "3;5;3", _
        "4;7;7", _
        "5;12;10", _
        "ARIAL.TTF;5;8", _
        "6;0;0", _
        "7;0;0", _
        "8;0;0", _
        "ROMAN.TTF;0;0"}
    ''' <summary>
    ''' Each entry is "font;xOffset;yOffset;var_font". SendText only reads entries that split into
    ''' exactly four fields. The y offset is scaled by the vertical stretch there.
    ''' </summary>
    Private DATAMAX_I_Class_Fonts As String() = {"9;10;13;002", _
        "1;10;13;002", _
        "2;6;18;002", _
        "4;8;32;002", _
        "9;10;11;001"}
    ''' <summary>
    ''' Index-to-font-code table. SendText also uses the code ("1", "2", "3", "4" or "7") to pick
    ''' extra position offsets.
    ''' </summary>
    Private ITALORA_witty280_Fonts As String() = {"0", _
        "1", _
        "2", _
        "3", _
        "4", _
        "5", _
        "6", _
        "7", _
        "8", _
        "9", _
        "10", _
        "11", _
        "12", _
        "13", _
        "14", _
        "15"}

    ''' <summary>
    ''' Slot i holds the upper-cased file name uploaded into printer slot i, and "" marks a free
    ''' slot. SendUploadPicture assigns slots and SendPutPicture looks names up here to get the
    ''' index for the put command.
    ''' </summary>
    Private ItaloraPictures(1000) As String 'Max 1000 pictures in memory for Italora
    ''' <summary>
    ''' Filled when a picture is read for the DATAMAX model. FileName is the bare name without
    ''' folders, and Width and Height are the bitmap's pixel size.
    ''' </summary>
    Private Structure stDatamaxPicture
        Dim FileName As String
        Dim Width As Integer
        Dim Height As Integer
    End Structure
    ''' <summary>
    ''' GetBitmapStream adds an entry each time a picture is read, so repeated uploads leave
    ''' duplicates. SendPutPicture stops at the first match.
    ''' </summary>
    Private DatamaxPictures As New List(Of stDatamaxPicture) 'Store loaded Datamax pictures (for size and path)
    ''' <summary>
    ''' Extra dots added to x only for DATAMAX pictures and lines. Text, barcodes and boxes do not
    ''' use them.
    ''' </summary>
    Private DATAMAX_I_OFFSET_X_IMAGES As Integer = 15
    Private DATAMAX_I_OFFSET_X_LINES As Integer = 15

    ''' <summary>
    ''' Every Send method appends here through WriteOut, and only ClearOutput empties it. WriteOut
    ''' replaces the array on each append, so an array fetched earlier through Output does not show
    ''' later commands.
    ''' </summary>
    Dim _Output() As Byte = {} '<-- contain printer commands

    ''' <summary>
    ''' Character sequence that marks bold passages in TSC text. It defaults to "~" and
    ''' SetUpBildEscapeCharacter may replace it.
    ''' </summary>
    Private BoldEscChar As String = "~"
    ''' <summary>
    ''' Default settings object. The constructor that takes only a model writes the model into this
    ''' instance.
    ''' </summary>
    Private m_Config As New ClassPrinterConfig
    Public Property Config As ClassPrinterConfig
        Get
            Return m_Config
        End Get
        Set(value As ClassPrinterConfig)
            m_Config = value
        End Set
    End Property

    ''' <summary>
    ''' Defaults of 80×20 mm with a 3 mm gap. Only SendHeader reads them.
    ''' </summary>
    Private m_LabelWidth As Decimal = 80 '<-- Label width in mm. Use property LabelWidth to set this value.
    Private m_LabelHeight As Decimal = 20 '<-- Label height in mm.
    Private m_Gap As Decimal = 3 '<-- Gap between labels in mm.
    ''' <summary>
    ''' Used in two places: as the TSC CODEPAGE value, and, after GetWindowsCodePage, as the
    ''' encoding WriteOut uses to turn command text into bytes.
    ''' </summary>
    Private m_CodePage As String = "1252"

    Public Property LabelWidth As Decimal 'In mm
        Get
            Return m_LabelWidth
        End Get
        Set(ByVal value As Decimal) 'In mm

            m_LabelWidth = value

        End Set
    End Property
    Public Property LabelHeight As Decimal 'In mm
        Get
            Return m_LabelHeight
        End Get
        Set(ByVal value As Decimal) 'In mm

            m_LabelHeight = value

        End Set
    End Property
    Public Property Gap As Decimal 'In mm
        Get
            Return m_Gap
        End Get
        Set(ByVal value As Decimal) 'In mm

            m_Gap = value

        End Set
    End Property
    ''' <summary>
    ''' Looked up in the GetModels table on each read. It is empty when the model has no row.
    ''' </summary>
    Public ReadOnly Property CurrentModelName As String
        Get
            Return GetCurrentModelName()
        End Get
    End Property

    Public ReadOnly Property Output() As Byte()
        Get
            Return _Output
        End Get
    End Property
    Public Property CodePage As String
        Get
            Return m_CodePage
        End Get
        Set(ByVal value As String)
            m_CodePage = value
        End Set
    End Property
    ''' <summary>
    ''' Horizontal dots per millimetre for the current model. With None it is 1, so GetPointsSize
    ''' returns the millimetre values unchanged.
    ''' </summary>
    Public ReadOnly Property DotsMMx As Decimal
        Get
            Select Case Config.Model
                Case ePrinterModel.TSC_LP542Plus
                    Return 7.9
                Case ePrinterModel.DATAMAX_I_Class
                    Return 10
                Case ePrinterModel.ITALORA_witty280
                    Return 7.5
                Case Else
                    Return 1
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Vertical dots per millimetre. Only the TSC model differs from its horizontal value (8
    ''' against 7.9).
    ''' </summary>
    Public ReadOnly Property DotsMMy As Decimal
        Get
            Select Case Config.Model
                Case ePrinterModel.TSC_LP542Plus
                    Return 8
                Case ePrinterModel.DATAMAX_I_Class
                    Return 10
                Case ePrinterModel.ITALORA_witty280
                    Return 7.5
                Case Else
                    Return 1
            End Select
        End Get
    End Property
    ''' <summary>
    ''' Fills every Italora slot with "" so slot lookups compare against strings, then loads the
    ''' bold marker.
    ''' </summary>
    Public Sub New()
        Try
            InitializeItaloraPicturesArray()
            SetUpBildEscapeCharacter()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Writes the model into the default m_Config instead of creating a new config.
    ''' </summary>
    Public Sub New(ByVal _Model As ePrinterModel)
        Config.Model = _Model
        SetUpBildEscapeCharacter()
    End Sub
    ''' <summary>
    ''' Keeps the caller's config object itself, so later changes the caller makes to it affect the
    ''' commands built here.
    ''' </summary>
    Public Sub New(ByVal _PrinterConfig As ClassPrinterConfig)
        Try
            Config = _PrinterConfig
            InitializeItaloraPicturesArray()
            SetUpBildEscapeCharacter()
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Builds the page-setup block for the current model and appends it. Each model branch prepares
    ''' w, h and g, and the shared replacements after the Select fill whichever placeholders the
    ''' template has.
    ''' </summary>
    Public Sub SendHeader() 'Send header to printer
        Try

            If Config.Model = ePrinterModel.None Then
                Exit Sub
            End If

            Dim w As String = ""
            Dim h As String = ""
            Dim g As String = ""
            Dim PrinterHeader As String = ""

            Select Case Config.Model
                Case ePrinterModel.TSC_LP542Plus
                    PrinterHeader = TSC_LP542Plus_Header
                    ' Decimal.ToString follows the current culture. Replacing the comma gives the
                    ' dot the TSC command needs: 80.5 mm becomes "80,5" in comma cultures and then
                    ' "80.5".
                    w = LabelWidth.ToString.Replace(",", ".")
                    h = LabelHeight.ToString.Replace(",", ".")

                    PrinterHeader = PrinterHeader.Replace("*|SPEED|*", Config.PrintSpeed.ToString)
                    PrinterHeader = PrinterHeader.Replace("*|DENSITY|*", Config.Density.ToString)

                    ' Each switch setting turns into a literal value (0/1 or ON/OFF) before its
                    ' placeholder is replaced.
                    If Config.Direction = ePrintDirection.Down Then
                        PrinterHeader = PrinterHeader.Replace("*|DIRECTION|*", "1")
                    Else
                        PrinterHeader = PrinterHeader.Replace("*|DIRECTION|*", "0")
                    End If

                    If Config.UsePeel Then
                        PrinterHeader = PrinterHeader.Replace("*|PEEL|*", "ON")
                    Else
                        PrinterHeader = PrinterHeader.Replace("*|PEEL|*", "OFF")
                    End If

                    If Config.UseCutter Then
                        PrinterHeader = PrinterHeader.Replace("*|CUTTER|*", "ON")
                    Else
                        PrinterHeader = PrinterHeader.Replace("*|CUTTER|*", "OFF")
                    End If

                    If Config.TransferMode = eTransferModes.THERMAL Then
                        PrinterHeader = PrinterHeader.Replace("*|RIBBON|*", "ON")
                    Else
                        PrinterHeader = PrinterHeader.Replace("*|RIBBON|*", "OFF")
                    End If

                    g = Gap.ToString.Replace(",", ".")

                Case ePrinterModel.DATAMAX_I_Class
                    PrinterHeader = DATAMAX_I_Class_Header

                    ' Height is scaled by 10 and then by 2.5, capped at 9999 and padded to four
                    ' digits. For example, 20 mm gives 200, then 500, then "0500", and 500 mm
                    ' would be capped to "9999".
                    Dim _h As Decimal = LabelHeight
                    _h *= 10
                    _h *= 2.5
                    If _h > 9999 Then
                        _h = 9999
                    End If
                    h = Convert.ToInt32(_h).ToString.PadLeft(4, "0")
                    ' Gap is scaled by 10 and padded to three digits, so 3 mm gives "030".
                    ' Convert.ToInt32 rounds a half to the even neighbour.
                    g = Convert.ToInt32(Gap * 10).ToString.PadLeft(3, "0")

                Case ePrinterModel.ITALORA_witty280
                    PrinterHeader = ITALORA_witty280_Header
                    ' Gap in dots at 7.5 per mm. 3 mm gives 22.5, and CInt rounds the half to
                    ' even, so the result is 22.
                    g = CInt(Gap * 7.5).ToString

                Case Else
                    Exit Sub

            End Select

            ' Replacing a placeholder a template does not contain changes nothing, so the same
            ' four calls serve every model. w stays "" outside the TSC branch.
            PrinterHeader = PrinterHeader.Replace("*|width|*", w)
            PrinterHeader = PrinterHeader.Replace("*|height|*", h)
            PrinterHeader = PrinterHeader.Replace("*|gap|*", g)
            PrinterHeader = PrinterHeader.Replace("*|CODEPAGE|*", CodePage)

            ' The event fires before the append, so a handler reading Output sees the buffer
            ' without this header.
            RaiseEvent OnSendingHeader(Me)
            WriteOut(PrinterHeader)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Appends the print-and-quantity command for the current model. Quantity is written as given,
    ''' with no range check.
    ''' </summary>
    Public Sub SendFooter(Optional ByVal Quantity As Integer = 1)
        Try
            If Config.Model = ePrinterModel.None Then
                Exit Sub
            End If
            Dim PrinterFooter As String = ""
            Dim q As String = ""

            Select Case Config.Model

                Case ePrinterModel.TSC_LP542Plus
                    PrinterFooter = TSC_LP542Plus_Footer
                    q = Quantity.ToString

                Case ePrinterModel.DATAMAX_I_Class
                    PrinterFooter = DATAMAX_I_Class_Footer
                    ' Quantity is padded to five digits, so 2 becomes "00002". Values with more
                    ' digits are written in full.
                    q = Quantity.ToString.PadLeft(5, "0")

                Case ePrinterModel.ITALORA_witty280
                    PrinterFooter = ITALORA_witty280_Footer
                    q = Quantity.ToString

                Case Else
                    Exit Sub

            End Select

            PrinterFooter = PrinterFooter.Replace("*|copies|*", q)
            RaiseEvent OnSendingFooter(Me)
            WriteOut(PrinterFooter)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Appends one text command. Position and stretch are in dots or units of the printer, and
    ''' rotation is in degrees, turned into each model's own code.
    ''' </summary>
    Public Sub SendText(ByVal _x As Integer,
                        ByVal _y As Integer,
                        ByVal _Font As Integer,
                        ByVal _Rotation As Integer,
                        ByVal _XStretch As Integer,
                        ByVal _YStretch As Integer,
                        ByVal _Text As String)
        Try
            If Config.Model = ePrinterModel.None Then
                Exit Sub
            End If

            ' The config offsets are applied first and the result is then clamped at 0.
            ' SendPutPicture, SendBarcode, SendLine, SendBox and SendQRcode follow the same
            ' pattern.
            _x += Config.X_OFFSET
            If _x < 0 Then _x = 0

            _y += Config.Y_OFFSET
            If _y < 0 Then _y = 0

            ' Empty text becomes a single space. CR and LF become spaces because each command must
            ' stay on one line, ended by the template's own line break.
            If _Text = "" Then _Text = " "
            _Text = _Text.Replace(vbLf, " ").Replace(vbCr, " ")

            Dim f As String = ""
            Dim VarFont As String = ""
            Dim X_Offset As String = ""
            Dim Y_Offset As String = ""
            Dim r As String = ""
            Dim XS As String = ""
            Dim YS As String = ""
            Dim PrinterText As String = ""
            Dim Fonts() As String = {}

            Select Case Config.Model
                Case ePrinterModel.ITALORA_witty280
                    PrinterText = ITALORA_witty280_Text
                    f = "0"
                    Fonts = ITALORA_witty280_Fonts
                    X_Offset = _x.ToString
                    Y_Offset = _y.ToString

                    ' Degrees are divided by 90 and rounded, then shifted by one, then 4 wraps to
                    ' 0. So 0° gives 1, 90° gives 2, 180° gives 3 and 270° gives 0, and 45° rounds
                    ' (to even) to 0 and gives 1.
                    _Rotation = CInt(_Rotation / 90) + 1 'Rotation: 0~3
                    If _Rotation < 1 Then _Rotation = 1
                    If _Rotation > 4 Then _Rotation = 4
                    If _Rotation = 4 Then _Rotation = 0
                    r = _Rotation.ToString

                    If _XStretch < 1 Then _XStretch = 1
                    If _XStretch > 9 Then _XStretch = 9
                    XS = _XStretch.ToString

                    If _YStretch < 1 Then _YStretch = 1
                    If _YStretch > 9 Then _YStretch = 9
                    YS = _YStretch.ToString

                    ' The code at index _Font adds fixed dot offsets for fonts 1, 2, 3, 4 and 7,
                    ' and other codes keep the plain position. An index outside 0–15 raises an
                    ' exception here, which is rethrown.
                    Select Case Fonts(_Font)
                        Case "1"
                            X_Offset = (_x + 12).ToString
                            Y_Offset = (_y + 11).ToString
                        Case "2"
                            X_Offset = (_x + 12).ToString
                            Y_Offset = (_y + 17).ToString
                        Case "3"
                            X_Offset = (_x + 11).ToString
                            Y_Offset = (_y + 12).ToString
                        Case "4"
                            X_Offset = (_x + 10).ToString
                            Y_Offset = (_y + 12).ToString
                        Case "7"
                            X_Offset = (_x + 12).ToString
                            Y_Offset = (_y + 12).ToString
                    End Select

                Case ePrinterModel.TSC_LP542Plus
                    PrinterText = TSC_LP542Plus_Text

                    'Init Bold text escape character within text
                    If _Text.Contains(BoldEscChar) Then
                        Dim Count As Integer = 0
                        For Each C As Char In _Text
                            If C = BoldEscChar Then Count += 1
                        Next
                        If Count >= 2 Then
                            PrinterText = "XCOM" & vbNewLine & PrinterText
                        End If
                    End If

                    ' Fallback font name, kept when _Font is outside the table.
                    f = "1"     'Only font 1 is supported for Bold text
                    ' Works on a copy so that cutting entries down to their names below does not
                    ' change the class table.
                    Array.Resize(Fonts, TSC_LP542Plus_Fonts.Length)
                    Array.Copy(TSC_LP542Plus_Fonts, Fonts, TSC_LP542Plus_Fonts.Length)

                    Dim FontsOffset_X As Integer = 0
                    Dim FontsOffset_Y As Integer = 0
                    ' Offsets are read before the entries are cut to names. An out-of-range index
                    ' leaves both offsets at 0.
                    If _Font >= 0 And _Font < Fonts.Length Then
                        FontsOffset_X = CInt(Fonts(_Font).Split(";")(1))
                        FontsOffset_Y = CInt(Fonts(_Font).Split(";")(2))
                    End If
                    ' Leaves only the name in each entry, so the shared font lookup after the
                    ' Select gets, for example, "ARIAL.TTF" for index 6.
                    For i = 0 To Fonts.Length - 1
                        Fonts(i) = Fonts(i).Split(";")(0)
                    Next
                    X_Offset = (_x + FontsOffset_X).ToString
                    Y_Offset = (_y + FontsOffset_Y).ToString

                    ' Degrees are rounded to the nearest multiple of 90, with results below 0 or
                    ' above 270 set to 0. For example, 135 gives 1.5, which rounds to 2, giving
                    ' 180, and 360 gives 0.
                    _Rotation = 90 * CInt((_Rotation / 90)) 'Rotation: (0, 90, 180, 270)
                    If _Rotation < 0 Then _Rotation = 0
                    If _Rotation > 270 Then _Rotation = 0
                    r = _Rotation.ToString

                    ' Stretch has a floor of 1 but no ceiling on this model.
                    If _XStretch < 1 Then _XStretch = 1
                    XS = _XStretch.ToString

                    If _YStretch < 1 Then _YStretch = 1
                    YS = _YStretch.ToString

                    ' Doubled single quotes replace double quotes so the quoted content field in
                    ' the template stays closed.
                    _Text = _Text.Replace("""", "''")

                Case ePrinterModel.DATAMAX_I_Class
                    PrinterText = DATAMAX_I_Class_Text

                    ' "0" is the fallback font code and "002" the fallback var_font when no table
                    ' entry matches _Font.
                    f = "0"
                    VarFont = "002"        'Set standard font
                    Array.Resize(Fonts, DATAMAX_I_Class_Fonts.Length)
                    Array.Copy(DATAMAX_I_Class_Fonts, Fonts, DATAMAX_I_Class_Fonts.Length)

                    Dim FontsOffset_X As Integer = 0
                    Dim FontsOffset_Y As Integer = 0

                    ' A single pass cuts every entry to its font code and takes offsets and
                    ' var_font from the entry whose index equals _Font.
                    For i = 0 To Fonts.Length - 1
                        Dim s() As String = Fonts(i).Split(";")
                        If s.Length = 4 Then
                            Fonts(i) = s(0)
                            If _Font = i And IsNumeric(s(1)) Then FontsOffset_X = CInt(s(1))
                            If _Font = i And IsNumeric(s(2)) Then FontsOffset_Y = CInt(s(2))
                            If _Font = i Then VarFont = s(3)
                        End If
                    Next

                    ' For example, x=5 with font 0 (x offset 10) gives 15, written "0015".
                    _x += FontsOffset_X
                    If _x < 0 Then _x = 0
                    X_Offset = _x.ToString.PadLeft(4, "0")

                    _y = _y
                    If _y < 0 Then _y = 0
                    ' y is measured from 80 downward, minus the font offset scaled by
                    ' stretch·(1−0.15·(stretch−1)). With y=10, font 0 (offset 13) and stretch 1
                    ' this is 80−10−13 = 57, giving "0057". With stretch 2 it is 80−10−22.1 =
                    ' 47.9, which is stored as 48. This uses the caller's stretch before the clamp
                    ' below.
                    _y = 80 - _y - (FontsOffset_Y * (_YStretch * (1 - ((_YStretch - 1) * 0.15))))
                    Y_Offset = _y.ToString.PadLeft(4, "0")

                    ' 0° gives 1, 90° gives 2, 180° gives 3 and 270° gives 4. Larger angles are
                    ' capped at 4.
                    _Rotation = CInt(_Rotation / 90) + 1 'Rotation: 1~4
                    If _Rotation < 1 Then _Rotation = 1
                    If _Rotation > 4 Then _Rotation = 4
                    r = _Rotation.ToString

                    If _XStretch < 1 Then _XStretch = 1
                    If _XStretch > 9 Then _XStretch = 9
                    XS = _XStretch.ToString

                    If _YStretch < 1 Then _YStretch = 1
                    If _YStretch > 9 Then _YStretch = 9
                    YS = _YStretch.ToString

                Case Else
                    Exit Sub

            End Select

            ' Shared font selection: after the branches have prepared Fonts, an in-range index
            ' picks the model's code or name. Otherwise the branch's fallback f stays.
            If _Font >= 0 And _Font < Fonts.Length Then
                f = Fonts(_Font)
            End If

            ' The order of these replacements does not matter, because no replaced value contains
            ' another placeholder unless the caller's text does.
            PrinterText = PrinterText.Replace("*|x|*", X_Offset)
            PrinterText = PrinterText.Replace("*|y|*", Y_Offset)
            PrinterText = PrinterText.Replace("*|font|*", f)
            PrinterText = PrinterText.Replace("*|var_font|*", VarFont)
            PrinterText = PrinterText.Replace("*|rotation|*", r)
            PrinterText = PrinterText.Replace("*|x-stretch|*", XS)
            PrinterText = PrinterText.Replace("*|y-stretch|*", YS)
            ' Content is replaced last, so placeholder markers inside the user text are not
            ' expanded by the earlier calls.
            PrinterText = PrinterText.Replace("*|content|*", _Text.ToString)

            RaiseEvent OnSendingText(Me)
            WriteOut(PrinterText)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Builds the bytes that load a picture into printer memory. When LoadAndSend is False the
    ''' bytes are built and the event is raised, but nothing is appended. The Italora slot and the
    ''' DATAMAX size entry are still recorded, so later SendPutPicture calls can find the picture.
    ''' </summary>
    Public Sub SendUploadPicture(ByVal _FileName As String, ByVal LoadAndSend As Boolean)

        If Config.Model = ePrinterModel.None Then
            Exit Sub
        End If

        ' Upper-casing here means every stored name and later comparison works on upper-case text.
        _FileName = _FileName.ToUpper

        Dim UploadPictureString As String = ""
        Dim PicturePrinterFormat As String = ""
        Dim ItaloraPictureIndex As Integer = 0
        Dim fi As System.IO.FileInfo = Nothing
        Try
            fi = New System.IO.FileInfo(_FileName)
        Catch ex As Exception
            Throw ex
        End Try
        ' A missing file stops the upload before any slot or list entry is recorded.
        If Not fi.Exists Then
            Throw New Exception("Picture file '" & _FileName & "' does not exist.")
        End If

        Dim PictureName As String = fi.Name

        Select Case Config.Model
            Case ePrinterModel.TSC_LP542Plus
                UploadPictureString = TSC_LP542Plus_UploadPicture
                ' The TSC side always receives a PCX, so the stored name takes that extension:
                ' LOGO.BMP becomes LOGO.PCX.
                PictureName = PictureName.Substring(0, PictureName.LastIndexOf(".")) & ".PCX"

            Case ePrinterModel.DATAMAX_I_Class
                UploadPictureString = DATAMAX_I_Class_UploadPicture

                ' The extension picks the DATAMAX format letter: ".BMP" gives "B" and ".PCX" gives
                ' "p". Anything else raises an exception.
                If _FileName.Substring(_FileName.LastIndexOf(".")).ToUpper = ".BMP" Then
                    PicturePrinterFormat = "B"
                ElseIf _FileName.Substring(_FileName.LastIndexOf(".")).ToUpper = ".PCX" Then
                    PicturePrinterFormat = "p"
                Else
                    Throw New Exception("Picture file must be in BMP or PCX format.")
                End If

            Case ePrinterModel.ITALORA_witty280
                UploadPictureString = ITALORA_witty280_UploadPicture

                Try
                    If _FileName.Substring(_FileName.LastIndexOf(".")).ToUpper <> ".BMP" Then
                        Throw New Exception("Picture file must be in BMP format.")
                    End If

                    Dim f As New System.IO.FileInfo(_FileName)
                    ' The loop stops at a slot that already holds the same name and reuses that
                    ' index. Otherwise it keeps the index one past the last filled slot. With
                    ' "A.BMP" and "B.BMP" in slots 0 and 1, uploading "C.BMP" picks slot 2.
                    For i = 0 To ItaloraPictures.Length - 1
                        If ItaloraPictures(i) IsNot Nothing Then
                            'Check if the same picture when already uploaded
                            If ItaloraPictures(i).ToString.ToUpper = f.Name.ToUpper Then
                                ItaloraPictureIndex = i
                                Exit For
                            End If
                            'Look for a free index (means empty string in the ItaloraPictures array)
                            If ItaloraPictures(i).ToString <> "" Then
                                ItaloraPictureIndex = i + 1
                            End If
                        End If
                    Next
                    'If no free index found inside ItaloraPictures, overwrite with the last one
                    If ItaloraPictureIndex > 999 Then ItaloraPictureIndex = 0
                    ItaloraPictures(ItaloraPictureIndex) = f.Name

                Catch ex As Exception
                    Throw ex
                End Try

            Case Else
                Exit Sub

        End Select

        UploadPictureString = UploadPictureString.Replace("*|name|*", PictureName)

        ' Per model this holds the hex text rows (Italora), the original file bytes (DATAMAX) or
        ' the bytes of the converted PCX (TSC).
        Dim a() As Byte = GetBitmapStream(_FileName) '<-- Get picture data stream

        ' *|size|* is the byte count of the picture data only, excluding the text around it.
        UploadPictureString = UploadPictureString.Replace("*|size|*", a.Length)
        UploadPictureString = UploadPictureString.Replace("*|format|*", PicturePrinterFormat)
        UploadPictureString = UploadPictureString.Replace("*|index|*", ItaloraPictureIndex.ToString)


        ' The template is split around the stream marker, so text and binary data are joined as
        ' bytes instead of going through a text encoding.
        Dim StreamStartIndex As Integer = UploadPictureString.IndexOf("*|picture-stream|*")
        If StreamStartIndex = -1 Then
            Throw New Exception("Picture-stream not fouded in format string.")
        End If
        Dim PreStreamString As String = UploadPictureString.Substring(0, StreamStartIndex)
        Dim PostStreamString As String = UploadPictureString.Substring(StreamStartIndex + "*|picture-stream|*".Length)

        ' Both parts of the template are non-empty for all three models, which ConvertToByte
        ' requires.
        Dim Prevbytes() As Byte = ConvertToByte(PreStreamString)
        Dim Postbytes() As Byte = ConvertToByte(PostStreamString)

        ' The result is laid out as prefix bytes, then picture bytes, then suffix bytes, with cnt
        ' as the running write position.
        Dim Output(Prevbytes.Length + a.Length + Postbytes.Length - 1) As Byte
        Dim cnt As Long = 0
        For Each _byte As Byte In Prevbytes
            Output(cnt) = _byte
            cnt += 1
        Next
        For Each _byte As Byte In a
            Output(cnt) = _byte
            cnt += 1
        Next
        For Each _byte As Byte In Postbytes
            Output(cnt) = _byte
            cnt += 1
        Next

        RaiseEvent OnSendingUploadPicture(Me)

        If LoadAndSend Then 'Avoid for summaries

            WriteOut(Output)

        End If

    End Sub
    ''' <summary>
    ''' Appends a command that prints a picture previously loaded into printer memory. For the
    ''' DATAMAX and Italora models it depends on state recorded by SendUploadPicture.
    ''' </summary>
    Public Sub SendPutPicture(ByVal _x As Integer, ByVal _y As Integer, ByVal _FileName As String, Optional ByVal _ForcePCX As Boolean = True)

        Try

            If Config.Model = ePrinterModel.None Then
                Exit Sub
            End If

            _x += Config.X_OFFSET
            If _x < 0 Then _x = 0

            _y += Config.Y_OFFSET
            If _y < 0 Then _y = 0

            _FileName = _FileName.ToUpper

            Dim PutString As String = ""
            Dim XOutput As String = ""
            Dim YOutput As String = ""
            Dim IndexOutput As Integer = -1
            Select Case Config.Model
                Case ePrinterModel.TSC_LP542Plus
                    PutString = TSC_LP542Plus_PutPicture
                    ' With _ForcePCX (the default) the extension is swapped for .PCX, matching the
                    ' name SendUploadPicture sends for TSC.
                    If _ForcePCX Then
                        _FileName = _FileName.Substring(0, _FileName.LastIndexOf(".")) & ".PCX"
                    End If
                    If _FileName.Substring(_FileName.LastIndexOf(".")).ToUpper = ".PCX" Then
                        ' A PCX name switches the command to PUTPCX, and the string gets a leading
                        ' line break.
                        PutString = vbNewLine & PutString.Replace("PUTBMP", "PUTPCX")
                    End If
                    XOutput = _x.ToString
                    YOutput = _y.ToString

                Case ePrinterModel.DATAMAX_I_Class
                    PutString = DATAMAX_I_Class_PutPicture

                    Dim PictureHeightMM As Integer = 0
                    ' Looks up the height recorded at upload. The match only succeeds when
                    ' _FileName equals the bare name stored there, and otherwise the height stays
                    ' 0.
                    For Each Pict As stDatamaxPicture In DatamaxPictures
                        If Pict.FileName.Trim.ToUpper = _FileName.Trim.ToUpper Then
                            ' Pixel height is scaled by 0.33 and rounded when stored as an
                            ' Integer: 60 px gives 19.8, stored as 20.
                            PictureHeightMM = Pict.Height * 0.33
                            Exit For
                        End If
                    Next

                    ' Adds the picture x offset and pads x to four digits.
                    XOutput = (_x + DATAMAX_I_OFFSET_X_IMAGES).ToString.PadLeft(4, "0")
                    ' With y=10 and a 20-unit picture this gives 80−10−20 = 50, written "0050".
                    _y = 80 - _y - PictureHeightMM
                    YOutput = _y.ToString.PadLeft(4, "0")

                Case ePrinterModel.ITALORA_witty280
                    PutString = ITALORA_witty280_PutPicture

                    ' Finds the slot holding this name. The name must match the stored bare file
                    ' name exactly, after upper-casing.
                    For i = 0 To ItaloraPictures.Length - 1
                        If ItaloraPictures(i).ToUpper = _FileName.ToUpper Then
                            IndexOutput = i
                            Exit For
                        End If
                    Next
                    ' An upload on this instance must come first. Without it the command cannot
                    ' refer to a slot.
                    If IndexOutput < 0 Then Throw New Exception("Picture '" & _FileName & "' has not been uploaded to printer memory. Unable to print.")

                    XOutput = _x.ToString
                    YOutput = _y.ToString

                Case Else
                    Exit Sub

            End Select

            PutString = PutString.Replace("*|x|*", XOutput)
            PutString = PutString.Replace("*|y|*", YOutput)
            PutString = PutString.Replace("*|filename|*", _FileName)
            PutString = PutString.Replace("*|index|*", IndexOutput.ToString)

            RaiseEvent OnSendingPutPicture(Me)
            WriteOut(PutString)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Appends one barcode command. The logical type, rotation and height are converted to each
    ''' model's codes, and density and readable only reach the TSC template.
    ''' </summary>
    Public Sub SendBarcode(ByVal _x As Integer, _
                           ByVal _y As Integer, _
                           ByVal _Rotation As Integer, _
                           ByVal _Type As eBarcodeTypes, _
                           ByVal _Height As Integer, _
                           ByVal _Density As Integer, _
                           ByVal _Readable As Boolean, _
                           ByVal _Text As String)
        Try
            If Config.Model = ePrinterModel.None Then
                Exit Sub
            End If
            _x += Config.X_OFFSET
            If _x < 0 Then _x = 0

            _y += Config.Y_OFFSET
            If _y < 0 Then _y = 0

            _Text = _Text.Replace(vbLf, " ").Replace(vbCr, " ")

            Dim PrinterBarcode As String = ""
            Dim X_Offset As String = ""
            Dim Y_Offset As String = ""
            Dim r As String = ""
            Dim t As String = ""
            Dim h As String = ""

            Select Case Config.Model
                Case ePrinterModel.ITALORA_witty280
                    PrinterBarcode = ITALORA_witty280_Barcode
                    X_Offset = _x.ToString
                    Y_Offset = _y.ToString

                    ' Same rotation mapping as SendText for this model: 0°, 90°, 180° and 270°
                    ' become 1, 2, 3 and 0.
                    _Rotation = CInt(_Rotation / 90) + 1 'Rotation: 0~3
                    If _Rotation < 1 Then _Rotation = 1
                    If _Rotation > 4 Then _Rotation = 4
                    If _Rotation = 4 Then _Rotation = 0
                    r = _Rotation.ToString

                    If _Height < 1 Then _Height = 1
                    h = _Height.ToString

                    ' Only B_3OF9 gets its own code, and every other type shares the code of
                    ' EAN128.
                    Select Case _Type
                        Case eBarcodeTypes.B_3OF9
                            t = "6"
                        Case eBarcodeTypes.EAN128
                            t = "15"
                        Case Else
                            t = "15"
                    End Select

                Case ePrinterModel.TSC_LP542Plus
                    PrinterBarcode = TSC_LP542Plus_Barcode

                    X_Offset = _x.ToString
                    Y_Offset = _y.ToString

                    ' Rounded to a multiple of 90 between 0 and 270. Out-of-range results become
                    ' 0.
                    _Rotation = 90 * CInt((_Rotation / 90)) 'Rotation: (0, 90, 180, 270)
                    If _Rotation < 0 Then _Rotation = 0
                    If _Rotation > 270 Then _Rotation = 0
                    r = _Rotation.ToString

                    If _Height < 1 Then _Height = 1
                    h = _Height.ToString

                    ' Double quotes would close the quoted content field early, so they become two
                    ' single quotes.
                    _Text = _Text.Replace("""", "''")

                    ' Each enum member maps to a TSC type name. Values outside the enum fall back
                    ' to the code for 3 of 9.
                    Select Case _Type
                        Case eBarcodeTypes.B_3OF9
                            t = "39"
                        Case eBarcodeTypes.EAN8
                            t = "EAN8"
                        Case eBarcodeTypes.EAN13
                            t = "EAN13"
                        Case eBarcodeTypes.EAN14
                            t = "EAN14"
                        Case eBarcodeTypes.EAN128
                            t = "EAN128"
                        Case eBarcodeTypes.UPCA
                            t = "UPCA"
                        Case eBarcodeTypes.UPCE
                            t = "UPCE"
                        Case eBarcodeTypes.CODABAR
                            t = "CODA"
                        Case eBarcodeTypes.POSTNET
                            t = "POST"
                        Case eBarcodeTypes.MSI
                            t = "MSI"
                        Case eBarcodeTypes.PLESSEY
                            t = "PLESSEY"
                        Case eBarcodeTypes.ITF14
                            t = "ITF14"
                        Case eBarcodeTypes.CODE128
                            t = "128"
                        Case Else
                            t = "39"
                    End Select

                Case ePrinterModel.DATAMAX_I_Class
                    PrinterBarcode = DATAMAX_I_Class_Barcode
                    ' Unlike pictures and lines, DATAMAX barcodes get no extra x offset.
                    X_Offset = _x.ToString.PadLeft(4, "0")

                    _Rotation = CInt(_Rotation / 90) + 1 'Rotation: 1~4
                    If _Rotation < 1 Then _Rotation = 1
                    If _Rotation > 4 Then _Rotation = 4
                    r = _Rotation.ToString

                    ' Height is clamped to 1–999 so it fits the three-digit field.
                    If _Height < 1 Then _Height = 1
                    If _Height > 999 Then _Height = 999
                    h = _Height.ToString.PadLeft(3, "0")

                    ' y is measured from 80 downward, minus the bar height: y=10 with height 50
                    ' gives 20, written "0020".
                    _y = 80 - _y - _Height
                    Y_Offset = _y.ToString.PadLeft(4, "0")

                    Select Case _Type
                        Case eBarcodeTypes.B_3OF9
                            t = "A"
                        Case eBarcodeTypes.EAN128
                            t = "e"
                        Case Else
                            t = "e"
                    End Select

                Case Else
                    Exit Sub

            End Select

            PrinterBarcode = PrinterBarcode.Replace("*|x|*", X_Offset)
            PrinterBarcode = PrinterBarcode.Replace("*|y|*", Y_Offset)
            PrinterBarcode = PrinterBarcode.Replace("*|rotation|*", r)
            PrinterBarcode = PrinterBarcode.Replace("*|type|*", t)
            PrinterBarcode = PrinterBarcode.Replace("*|height|*", h)
            ' With Option Strict Off the integers are turned into strings: density 2 writes "2"
            ' and density_tot "4".
            PrinterBarcode = PrinterBarcode.Replace("*|density|*", _Density)
            PrinterBarcode = PrinterBarcode.Replace("*|density_tot|*", (_Density * 2))
            PrinterBarcode = PrinterBarcode.Replace("*|readable|*", IIf(_Readable, "1", "0"))
            PrinterBarcode = PrinterBarcode.Replace("*|content|*", _Text)

            RaiseEvent OnSendingBarcode(Me)

            WriteOut(PrinterBarcode)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Appends a solid line (a filled bar) of the given width and thickness at the offset-adjusted
    ''' position.
    ''' </summary>
    Public Sub SendLine(ByVal _x As Integer, _
                        ByVal _y As Integer, _
                        ByVal _Width As Integer, _
                        ByVal _Thickness As Integer)
        Try
            If Config.Model = ePrinterModel.None Then
                Exit Sub
            End If

            _x += Config.X_OFFSET
            If _x < 0 Then _x = 0

            _y += Config.Y_OFFSET
            If _y < 0 Then _y = 0

            Dim PrinterLine As String = ""
            Dim X_Offset As String = ""
            Dim Y_Offset As String = ""
            Dim w As String = ""
            Dim t As String = ""

            Select Case Config.Model
                Case ePrinterModel.TSC_LP542Plus
                    PrinterLine = TSC_LP542Plus_Line
                    X_Offset = _x.ToString
                    Y_Offset = _y.ToString
                    If _Width < 1 Then _Width = 1
                    w = _Width.ToString
                    If _Thickness < 1 Then _Thickness = 1
                    t = _Thickness.ToString

                Case ePrinterModel.DATAMAX_I_Class
                    PrinterLine = DATAMAX_I_Class_Line
                    ' Thickness gets a minimum of 1 before it is used both as a field and in the y
                    ' calculation below.
                    If _Thickness < 1 Then _Thickness = 1
                    t = _Thickness.ToString.PadLeft(4, "0")

                    ' Adds the line x offset and pads x to four digits.
                    X_Offset = (_x + DATAMAX_I_OFFSET_X_LINES).ToString.PadLeft(4, "0")

                    ' y is measured from 80 downward, minus the thickness: y=10 with thickness 3
                    ' gives 67, written "0067".
                    _y = 80 - _y - _Thickness
                    Y_Offset = _y.ToString.PadLeft(4, "0")

                    If _Width < 1 Then _Width = 1
                    w = _Width.ToString.PadLeft(4, "0")

                Case ePrinterModel.ITALORA_witty280
                    PrinterLine = ITALORA_witty280_Line
                    X_Offset = _x.ToString
                    Y_Offset = _y.ToString
                    If _Width < 1 Then _Width = 1
                    w = _Width.ToString
                    If _Thickness < 1 Then _Thickness = 1
                    ' Thickness is kept between 1 and 99 for this model.
                    If _Thickness > 99 Then _Thickness = 99
                    t = _Thickness.ToString

                Case Else
                    Exit Sub
            End Select

            PrinterLine = PrinterLine.Replace("*|x|*", X_Offset)
            PrinterLine = PrinterLine.Replace("*|y|*", Y_Offset)
            PrinterLine = PrinterLine.Replace("*|width|*", w)
            PrinterLine = PrinterLine.Replace("*|thickness|*", t)

            RaiseEvent OnSendingLine(Me)

            WriteOut(PrinterLine)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Appends a rectangle outline. TSC receives the two corners, and the other models receive
    ''' width and height.
    ''' </summary>
    Public Sub SendBox(ByVal _x As Integer, _
                       ByVal _y As Integer, _
                       ByVal _Width As Integer, _
                       ByVal _Height As Integer, _
                       ByVal _LinesThickness As Integer)
        Try
            If Config.Model = ePrinterModel.None Then
                Exit Sub
            End If

            _x += Config.X_OFFSET
            If _x < 0 Then _x = 0

            _y += Config.Y_OFFSET
            If _y < 0 Then _y = 0

            Dim PrinterBox As String = ""
            Dim X_Offset As String = ""
            Dim Y_Offset As String = ""
            Dim w As String = ""
            Dim h As String = ""
            Dim t As String = ""
            Dim ex As String = ""
            Dim ey As String = ""

            Select Case Config.Model
                Case ePrinterModel.TSC_LP542Plus
                    PrinterBox = TSC_LP542Plus_Box
                    X_Offset = _x.ToString
                    Y_Offset = _y.ToString
                    ' The end corner is start plus size: x=10 with width 100 gives 110. Width and
                    ' height are not clamped on this branch.
                    ex = (_x + _Width).ToString
                    ey = (_y + _Height).ToString
                    If _LinesThickness < 1 Then _LinesThickness = 1
                    t = _LinesThickness.ToString

                Case ePrinterModel.DATAMAX_I_Class
                    PrinterBox = DATAMAX_I_Class_Box
                    X_Offset = _x.ToString.PadLeft(4, "0")
                    ' Boxes are flipped against 80 without subtracting their height, unlike lines
                    ' and barcodes.
                    _y = 80 - _y
                    Y_Offset = _y.ToString.PadLeft(4, "0")
                    If _Width < 1 Then _Width = 1
                    w = _Width.ToString.PadLeft(4, "0")
                    If _Height < 1 Then _Height = 1
                    h = _Height.ToString.PadLeft(4, "0")
                    If _LinesThickness < 1 Then _LinesThickness = 1
                    t = _LinesThickness.ToString.PadLeft(4, "0")

                Case ePrinterModel.ITALORA_witty280
                    PrinterBox = ITALORA_witty280_Box
                    X_Offset = _x.ToString
                    Y_Offset = _y.ToString
                    If _Width < 1 Then _Width = 1
                    w = _Width.ToString
                    If _Height < 1 Then _Height = 1
                    ' The assignment converts the integers to strings implicitly under Option
                    ' Strict Off.
                    h = _Height
                    If _LinesThickness < 1 Then _LinesThickness = 1
                    t = _LinesThickness

                Case Else
                    Exit Sub
            End Select

            PrinterBox = PrinterBox.Replace("*|x|*", X_Offset)
            PrinterBox = PrinterBox.Replace("*|y|*", Y_Offset)
            PrinterBox = PrinterBox.Replace("*|end-x|*", ex)
            PrinterBox = PrinterBox.Replace("*|end-y|*", ey)
            PrinterBox = PrinterBox.Replace("*|width|*", w)
            PrinterBox = PrinterBox.Replace("*|height|*", h)
            PrinterBox = PrinterBox.Replace("*|thickness|*", t)

            RaiseEvent OnSendingBox(Me)

            WriteOut(PrinterBox)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Appends a QR code command. The guard returns for None, DATAMAX and Italora, so output is
    ''' produced only for the TSC model.
    ''' </summary>
    Public Sub SendQRcode(ByVal _x As Integer, _
                           ByVal _y As Integer, _
                           ByVal _Rotation As Integer, _
                           ByVal _CellSize As Integer, _
                           ByVal _Text As String)
        Try

            'DATAMAX e ITALORA non supportano QRcode
            If Config.Model = ePrinterModel.None Or Config.Model = ePrinterModel.ITALORA_witty280 Or Config.Model = ePrinterModel.DATAMAX_I_Class Then
                Exit Sub
            End If
            _x += Config.X_OFFSET
            If _x < 0 Then _x = 0

            _y += Config.Y_OFFSET
            If _y < 0 Then _y = 0

            _Text = _Text.Replace(vbLf, " ").Replace(vbCr, " ")

            Dim PrinterQRcode As String = ""
            Dim X_Offset As String = ""
            Dim Y_Offset As String = ""
            Dim r As String = ""
            Dim s As String = ""

            Select Case Config.Model

                Case ePrinterModel.TSC_LP542Plus

                    PrinterQRcode = TSC_LP542Plus_QRcode

                    X_Offset = _x.ToString
                    Y_Offset = _y.ToString

                    _Rotation = 90 * CInt((_Rotation / 90)) 'Rotation: (0, 90, 180, 270)
                    If _Rotation < 0 Then _Rotation = 0
                    If _Rotation > 270 Then _Rotation = 0
                    r = _Rotation.ToString

                    ' Cell size is kept between 1 and 10.
                    If _CellSize < 1 Then _CellSize = 1
                    If _CellSize > 10 Then _CellSize = 10
                    s = _CellSize.ToString

                    ' Double quotes would end the quoted content field, so they become two single
                    ' quotes.
                    _Text = _Text.Replace("""", "''")

                Case ePrinterModel.ITALORA_witty280
                    PrinterQRcode = ITALORA_witty280_Barcode
                    X_Offset = _x.ToString
                    Y_Offset = _y.ToString

                    _Rotation = 90 * CInt((_Rotation / 90)) 'Rotation: (0, 90, 180, 270)
                    If _Rotation < 0 Then _Rotation = 0
                    If _Rotation > 270 Then _Rotation = 0
                    r = _Rotation.ToString

                    If _CellSize < 1 Then _CellSize = 1
                    If _CellSize > 10 Then _CellSize = 10
                    s = _CellSize.ToString

                Case Else
                    Exit Sub

            End Select

            PrinterQRcode = PrinterQRcode.Replace("*|x|*", X_Offset)
            PrinterQRcode = PrinterQRcode.Replace("*|y|*", Y_Offset)
            PrinterQRcode = PrinterQRcode.Replace("*|rotation|*", r)
            PrinterQRcode = PrinterQRcode.Replace("*|cellsize|*", s)
            PrinterQRcode = PrinterQRcode.Replace("*|content|*", _Text)

            RaiseEvent OnSendingQRcode(Me)

            WriteOut(PrinterQRcode)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#Region "Utilities"

    ''' <summary>
    ''' Builds a two-column table whose Code values equal the ePrinterModel values and whose Name
    ''' values are display names. It can be bound to a picker.
    ''' </summary>
    Public Function GetModels() As DataTable
        Dim t As New DataTable
        t.Columns.Add("Code")
        t.Columns.Add("Name")
        Dim r As DataRow = t.NewRow
        r("Code") = 0
        r("Name") = "None"
        t.Rows.Add(r)
        r = t.NewRow
        r("Code") = 1
        r("Name") = "TSC LP542Plus"
        t.Rows.Add(r)
        r = t.NewRow
        r("Code") = 2
        r("Name") = "DATAMAX I Class"
        t.Rows.Add(r)
        r = t.NewRow
        r("Code") = 3
        r("Name") = "ITALORA witty280"
        t.Rows.Add(r)
        Return t
    End Function
    ''' <summary>
    ''' Returns the display name whose code matches Config.Model, or "" when none does.
    ''' </summary>
    Public Function GetCurrentModelName() As String
        Dim Output As String = ""

        Dim models As DataTable = GetModels()

        For Each R As DataRow In models.Rows
            If R("Code") = Config.Model Then Return R("Name")
        Next
        Return ""

    End Function
    ''' <summary>
    ''' Convert a Size measured in MM to a size in printer's points.
    ''' </summary>
    ''' <param name="SizeMM">Source size in millimeters to convert.</param>
    ''' <returns>Size in Points.</returns>
    ''' <remarks></remarks>
    Public Function GetPointsSize(ByVal SizeMM As Size) As Size

        ' Millimetres times dots per mm, truncated to Size's integer fields by conversion. On the
        ' TSC model 50×20 mm gives 395×160 dots.
        Dim OutSize As New Size(SizeMM.Width * DotsMMx, _
                                SizeMM.Height * DotsMMy)
        Return OutSize

    End Function
    ''' <summary>
    ''' Returns the bytes to upload for the current model. Along the way it records DATAMAX picture
    ''' sizes and produces and caches a PCX for TSC. Other models return Nothing.
    ''' </summary>
    Private Function GetBitmapStream(ByVal FileName As String) As Byte()

        If Not System.IO.File.Exists(FileName) Then
            Throw New Exception("File '" & FileName & "' does not exist.")
        End If

        Try
            Select Case Config.Model
                Case ePrinterModel.ITALORA_witty280
                    Return GetItaloraBitmapStream(FileName)

                ' For DATAMAX the original file is sent unchanged. Only its bare name and pixel
                ' size are recorded for SendPutPicture.
                Case ePrinterModel.DATAMAX_I_Class

                    'Store image size and path, needed later to print this picture
                    Dim i As New stDatamaxPicture
                    i.FileName = FileName
                    ' Only the part after the last backslash is kept, so SendPutPicture must be
                    ' given the bare name to find it.
                    If i.FileName.Contains("\") Then i.FileName = i.FileName.Substring(i.FileName.LastIndexOf("\") + 1)
                    Using b As Bitmap = New Bitmap(FileName)
                        i.Width = b.Width
                        i.Height = b.Height
                    End Using
                    DatamaxPictures.Add(i)


                Case ePrinterModel.TSC_LP542Plus

                    'Convert from BMP to PCX if necessary
                    If Not FileName.ToUpper.EndsWith(".PCX") Then
                        If Not IO.Directory.Exists(AppPath() & "PrinterInterface") Then
                            IO.Directory.CreateDirectory(AppPath() & "PrinterInterface")
                        End If

                        Dim BMP As Bitmap = Image.FromFile(FileName)
                        Dim BMPblackOnly As New Bitmap(BMP.Width, BMP.Height)
                        For X As Integer = 0 To BMP.Width - 1
                            For Y As Integer = 0 To BMP.Height - 1
                                Dim pColor As Color = BMP.GetPixel(X, Y)
                                ' A pixel turns black when the average of its channels is below
                                ' 200 and it is fully opaque. For example, (180+190+200)/3 = 190
                                ' gives black, while any semi-transparent pixel gives white.
                                Dim RGB As Integer = (CInt(pColor.R) + pColor.B + pColor.G) / 3
                                If RGB < 200 And pColor.A = 255 Then
                                    BMPblackOnly.SetPixel(X, Y, Color.Black)
                                Else
                                    BMPblackOnly.SetPixel(X, Y, Color.White)
                                End If
                            Next
                        Next
                        BMP.Dispose()
                        BMP = Nothing

                        ' The working BMP is named after the source in lower case, and any older
                        ' copy is deleted first.
                        Dim MonoBMP_Path As String = AppPath() & "PrinterInterface\" & System.IO.Path.GetFileNameWithoutExtension(FileName).ToLower & ".bmp"
                        If System.IO.File.Exists(MonoBMP_Path) Then System.IO.File.Delete(MonoBMP_Path)
                        BMPblackOnly.Save(MonoBMP_Path, System.Drawing.Imaging.ImageFormat.Bmp)
                        BMPblackOnly.Dispose()
                        BMPblackOnly = Nothing

                        ' The read at the end of the method opens this PCX path instead of the
                        ' source file.
                        Dim OutputPCX As String = MonoBMP_Path.Replace(".bmp", ".pcx")

                        ' An existing PCX with the same name is reused without running the
                        ' converter, so a changed source picture with an unchanged name keeps the
                        ' older PCX.
                        If Not System.IO.File.Exists(OutputPCX) Then
                            Dim Converter As String = AppPath() & "PrinterInterface\convert.exe"
                            Dim ConvertHandler As Process
                            If Not System.IO.File.Exists(Converter) Then
                                ' The converter executable is written from the embedded resource
                                ' the first time it is needed.
                                System.IO.File.WriteAllBytes(Converter, My.Resources.convert)
                            End If
                            ConvertHandler = Process.Start(Converter, """" & MonoBMP_Path & """")
                            ' Waits up to 20 seconds, then ends the converter process.
                            If Not ConvertHandler.WaitForExit(20000) Then ConvertHandler.Kill()
                            ConvertHandler.Dispose()
                        Else
                        End If

                        'Re-assign bitmap path to converted PCX
                        FileName = OutputPCX

                    End If

                Case Else
                    Return Nothing
            End Select

            ' The array is one byte longer than the file, so after the read its last element stays
            ' 0 and is trimmed: a 100-byte file gives 101 slots, then 100.
            Using fs As New FileStream(FileName, FileMode.Open, FileAccess.Read)
                Dim img(fs.Length) As Byte
                fs.Read(img, 0, fs.Length)

                'Last char is unneeded for line aligning
                If img(img.Length - 1) = 0 Then Array.Resize(img, img.Length - 1)
                Return img
            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Turns each character into one byte by its code, so any character above 255 raises an
    ''' exception. An empty string raises its own exception.
    ''' </summary>
    Private Function ConvertToByte(ByVal _Command As String) As Byte()
        If _Command.Length < 1 Then
            Throw New Exception("String to convert is empty.")
        End If

        ' Same over-allocation and zero trim as the file read: one extra slot that stays 0 and is
        ' removed.
        Dim r(_Command.Length) As Byte
        For i As Long = 0 To _Command.Length - 1
            r(i) = Convert.ToByte(_Command(i))
        Next i

        'Last char is unneeded for line aligning
        If r(r.Length - 1) = 0 Then Array.Resize(r, r.Length - 1)

        Return r
    End Function

    ''' <summary>
    ''' Converts a bitmap into Italora upload text: one "?37&amp;;" line per pixel row, each holding
    ''' hex digits where each digit packs four pixels.
    ''' </summary>
    Private Function GetItaloraBitmapStream(ByVal FileName As String) As Byte()

        Try
            Using b As New Bitmap(FileName)
            Dim ImageStream As String = ""

            Dim w As Integer = b.Width
            ' Width is rounded up to a multiple of 4, so rows split into whole hex digits: 10 px
            ' gives 12. The padding columns stay 0 (no ink).
            w += IIf(w Mod 4 > 0, 4 - (w Mod 4), 0)
            Dim p As Array = Array.CreateInstance(GetType(Byte), w, b.Height)
            Dim Bin_Values_Table() As String = {"0000", "0001", "0010", "0011", "0100", "0101", "0110", "0111", _
                                            "1000", "1001", "1010", "1011", "1100", "1101", "1110", "1111"}

            For Y As Integer = 0 To b.Height - 1

                For X As Integer = 0 To b.Width - 1
                    Dim pColor As Color = b.GetPixel(X, Y)
                    Dim Somma As Integer = CInt(pColor.R) + pColor.G + pColor.B
                    ' A pixel is treated as blank when R+G+B exceeds 383. For example, 200+200+0 =
                    ' 400 leaves it blank, and anything darker gets ink.
                    If Somma > 383 Then
                        p(X, Y) = 0 'No ink
                    Else
                        p(X, Y) = 1 'Ink
                    End If
                Next X
            Next Y

            ' For each row, the 0/1 values are read four at a time from left to right, so the
            ' leftmost pixel is the most significant bit.
            For Y As Integer = 0 To b.Height - 1
                ImageStream += "?37&;"
                For X As Integer = 0 To CInt(w / 4) - 1
                    Dim Find As String = ""

                    For byt = 0 To 3
                        Find += p(X * 4 + byt, Y).ToString()
                    Next byt

                    ' The four-bit string is found in the table and its index is written as one
                    ' hex digit: "1010" has index 10 and gives "A".
                    For i = 0 To Bin_Values_Table.Length - 1
                        If Bin_Values_Table(i) = Find Then
                            Dim Bin_Value As String = i.ToString()
                            Select Case Bin_Value
                                Case "10"
                                    Bin_Value = "A"
                                Case "11"
                                    Bin_Value = "B"
                                Case "12"
                                    Bin_Value = "C"
                                Case "13"
                                    Bin_Value = "D"
                                Case "14"
                                    Bin_Value = "E"
                                Case "15"
                                    Bin_Value = "F"
                                Case Else 'Keep Bin_Value
                            End Select
                            ImageStream += Bin_Value
                            Exit For
                        End If
                    Next i
                Next X
                ImageStream += vbNewLine
            Next Y

            ' Same one-extra-byte allocation and trim of the trailing zero as ConvertToByte.
            Dim OutBytes(ImageStream.Length) As Byte
            For i As Long = 0 To ImageStream.Length - 1
                OutBytes(i) = Convert.ToByte(ImageStream(i))
            Next i

            'Last char is unneeded for line aligning
            If OutBytes(OutBytes.Length - 1) = 0 Then Array.Resize(OutBytes, OutBytes.Length - 1)

            Return OutBytes
            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Marks every slot free with "" so searches can compare names without meeting Nothing.
    ''' </summary>
    Private Sub InitializeItaloraPicturesArray()

        For i = 0 To ItaloraPictures.Length - 1
            ItaloraPictures(i) = ""
        Next

    End Sub
#End Region

#Region "Output methods"
    ''' <summary>
    ''' Empties the command buffer, typically after Output has been sent to the printer.
    ''' </summary>
    Public Sub ClearOutput()
        Array.Resize(_Output, 0)
    End Sub
    ''' <summary>
    ''' Grows the buffer by the new length and copies the bytes after the existing ones. Empty input
    ''' is ignored.
    ''' </summary>
    Private Sub WriteOut(ByVal bToWrite() As Byte)
        If bToWrite.Length = 0 Then Exit Sub
        Dim Start_Pointer As Integer = _Output.Length

        Array.Resize(_Output, _Output.Length + bToWrite.Length)
        For i As Integer = 0 To bToWrite.Length - 1
            _Output(i + Start_Pointer) = bToWrite(i)
        Next i

    End Sub
    ''' <summary>
    ''' Encodes command text with the code page GetWindowsCodePage resolves from CodePage, so
    ''' characters in labels follow that code page.
    ''' </summary>
    Private Sub WriteOut(ByVal sToWrite As String)
        If sToWrite.ToString().Length < 1 Then Exit Sub
        Dim CodificaTxt As Encoding = Encoding.GetEncoding(GetWindowsCodePage(CodePage))
        Dim testoInByte() As Byte = CodificaTxt.GetBytes(sToWrite)
        WriteOut(testoInByte)
    End Sub
#End Region

    ''' <summary>
    ''' The whole file content, less any trailing line break, becomes the marker. If the file is
    ''' missing or unreadable, "~" stays.
    ''' </summary>
    Private Sub SetUpBildEscapeCharacter()
        Try
            ' The marker file is looked up under AppPath(), the same base folder used for the PCX
            ' work files.
            If System.IO.File.Exists(AppPath() & "PrinterInterface_BoldChar.txt") Then
                BoldEscChar = System.IO.File.ReadAllText(AppPath() & "PrinterInterface_BoldChar.txt").TrimEnd(ControlChars.Cr, ControlChars.Lf)
            End If
        Catch
        End Try
    End Sub
    ''' <summary>
    ''' Each event fires right before its command is appended, passing this instance as the sender.
    ''' </summary>
    Public Event OnSendingHeader(ByVal sender As Object)
    Public Event OnSendingFooter(ByVal sender As Object)
    Public Event OnSendingText(ByVal sender As Object)
    Public Event OnSendingUploadPicture(ByVal sender As Object)
    Public Event OnSendingPutPicture(ByVal sender As Object)
    Public Event OnSendingBarcode(ByVal sender As Object)
    Public Event OnSendingLine(ByVal sender As Object)
    Public Event OnSendingBox(ByVal sender As Object)
    Public Event OnSendingQRcode(ByVal sender As Object)

End Class
