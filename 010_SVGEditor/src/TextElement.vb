' Models one label element that can be plain text, macro text, a linear barcode or a QR code,
' draws it with GDI+ and writes it out as an SVG text tag. Draw picks the path from Barcode and
' Macro, converts the colours for the requested pattern, hands off to DrawBarcode, one of the
' DrawQrCode methods, DrawMacro or DrawText, and then restores the colours. Several of those paths
' write back into the element (Width, Height, FontFamily, FontSize, Bold), so its geometry after a
' draw can differ from before. Barcode data is derived from Value by get128Text, get128Value or
' getEAN13Value, with codecs and switches read from the shared Personalization settings.
' getCodeSVG stores the settings that SVG cannot express as "#Key:'value'" tokens inside an XML
' comment built by getDescription_SVG.
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Drawing.Bitmap
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports BarcodeLib
Imports Gma.QrCodeNet.Encoding
Imports System.Text
Imports Macros

''' <summary>
''' Serializable element whose Barcode setting decides whether Value is shown as text or encoded as
''' a barcode or QR code; most geometry and style properties are stored by SvgElement and only
''' re-declared here to change their designer attributes.
''' </summary>
<Serializable()> _
Public Class TextElement
  Inherits SvgElement
  Private _barcodeSize As New Size

#Region " ----- Properties ----- "

  Private _value As String = String.Empty
  ''' <summary>
  ''' Label shown for the element kind: each known barcode type has its own label, and None or any
  ''' unlisted type, EAN8 included, reads "Text".
  ''' </summary>
  <System.ComponentModel.Browsable(False)> _
  Public Overrides ReadOnly Property Tag As String
    Get
      Select Case Me._Barcode
        Case eBarcodeType.CODE39
          Return "Barcode 3 of 9"
        Case eBarcodeType.EAN13
          Return "Barcode EAN 13"
        Case eBarcodeType.CODE128
          Return "Barcode EAN 128"
        Case eBarcodeType.QRCODE
          Return "QR Code"
        Case Else
          Return "Text"
      End Select

    End Get
  End Property

  Public Overrides Property ID As String
    Get
      Return MyBase.ID
    End Get
    Set(value As String)
      MyBase.ID = value
    End Set
  End Property

  '-----
  <System.ComponentModel.ReadOnly(True)> _
  Public Property Value As String
    Get
      Return Me._value
    End Get
    Set(value As String)
      ' Trim strips leading and trailing whitespace, CR and LF included, so a line break at either
      ' end of the text is lost; DrawMacro_Text writes Value back through here to re-apply the
      ' trim.
      Me._value = value.Trim
    End Set
  End Property

  '-----
  Public Overrides Property X As Integer
    Get
      Return MyBase.X
    End Get
    Set(value As Integer)
      MyBase.X = value
    End Set
  End Property

  '-----
  Public Overrides Property Y As Integer
    Get
      Return MyBase.Y
    End Get
    Set(value As Integer)
      MyBase.Y = value
    End Set
  End Property

  '-----
  Public Overrides Property Width As Integer
    Get
      Return MyBase.Width
    End Get
    Set(value As Integer)
      MyBase.Width = value
    End Set
  End Property

  '-----
  Public Overrides Property Height As Integer
    Get
      Return MyBase.Height
    End Get
    Set(value As Integer)
      MyBase.Height = value
    End Set
  End Property

  '-----
  <System.ComponentModel.Browsable(True)> _
  <System.ComponentModel.DisplayName("Background")> _
  Public Overrides Property Fill As Color
    Get
      Return MyBase.Fill
    End Get
    Set(value As Color)
      MyBase.Fill = value
    End Set
  End Property

  '-----
  <System.ComponentModel.Browsable(True)> _
  Public Overrides Property Stroke As Color
    Get
      Return MyBase.Stroke
    End Get
    Set(value As Color)
      MyBase.Stroke = value
    End Set
  End Property

  '-----
  Public Overrides Property StrokeWidth As Decimal
    Get
      Return MyBase.StrokeWidth
    End Get
    Set(value As Decimal)
      MyBase.StrokeWidth = value
    End Set
  End Property

  Public Overrides Property Bold As Boolean
    Get
      Return MyBase.Bold
    End Get
    Set(value As Boolean)
      MyBase.Bold = value
    End Set
  End Property


  '-----
  <System.ComponentModel.Category("Font")> _
  <System.ComponentModel.DisplayName("Color")> _
  Public Property ForeColor As Color = Color.Black

  '-----
  <System.ComponentModel.Category("Font")> _
  <System.ComponentModel.DisplayName("Family")> _
  <System.ComponentModel.ReadOnly(True)> _
  Public Property FontFamily As String = String.Empty

  '-----
  <System.ComponentModel.Category("Font")> _
  <System.ComponentModel.DisplayName("Size")> _
  <System.ComponentModel.ReadOnly(True)> _
  Public Property FontSize As Decimal = 16

  ''' <summary>
  ''' Horizontal placement used by DrawText and DrawMacro_StretchFont, and written to SVG as
  ''' text-anchor through SvgEncoder.EncodeAlign.
  ''' </summary>
  <System.ComponentModel.Browsable(False)> _
  Public Property TextAlign As eTextAlign = eTextAlign.Left
  ''' <summary>
  ''' Stored as Byte; the numeric values are not written to the SVG directly, only through
  ''' EncodeAlign.
  ''' </summary>
  Public Enum eTextAlign As Byte
    Left = 0
    Right = 1
    Center = 2
  End Enum

  Public Overrides Property Rotation As eRotation
    Get
      Return MyBase.Rotation
    End Get
    Set(value As eRotation)
      MyBase.Rotation = value
    End Set
  End Property

  '-----
  <System.ComponentModel.Browsable(False)> _
  Public Overrides Property Style As String
    Get
      Return MyBase.Style
    End Get
    Set(value As String)
      MyBase.Style = value
    End Set
  End Property

  ''' <summary>
  ''' Fraction of full opacity; Draw multiplies it by 255 to get the alpha used by the text and
  ''' macro paths.
  ''' </summary>
  Public Overrides Property Opacity As Decimal
    Get
      Return MyBase.Opacity
    End Get
    Set(value As Decimal)
      MyBase.Opacity = value
    End Set
  End Property

  '-----
  <System.ComponentModel.Browsable(True)> _
  <System.ComponentModel.ReadOnly(True)> _
  Public Overrides Property Macro As String
    Get
      Return MyBase.Macro
    End Get
    Set(value As String)
      MyBase.Macro = value
    End Set
  End Property

  '-----
  Private _macroFont As Integer = 0
  ''' <summary>
  ''' Matched against CustomFont.Code (converted with CDbl) in Personalization.Fonts by both macro
  ''' drawing paths; 0 is the default and finds a font only if one has code 0.
  ''' </summary>
  <System.ComponentModel.Browsable(False)> _
  Public Property MacroFont As Integer
    Get
      Return Me._macroFont
    End Get
    Set(value As Integer)
      Me._macroFont = value
    End Set
  End Property

  '----- 
  <System.ComponentModel.Category("Barcode")> _
  <System.ComponentModel.Browsable(False)> _
  Public Property Barcode As eBarcodeType = eBarcodeType.None

  '----- 
  <System.ComponentModel.Category("Barcode")> _
  <System.ComponentModel.Browsable(True)> _
  Public Property BarcodeBarWidth As Integer = 2

  '----- 
  <System.ComponentModel.Browsable(False)> _
  Public Property MaxLenght As Integer = 9999

#End Region

#Region " ----- Costructor ----- "
  ''' <summary>
  ''' The ID goes straight to the SvgElement constructor; every other setting starts from its
  ''' property default (Text type, left aligned, size 16, bar width 2).
  ''' </summary>
  Public Sub New(ID As String)
    MyBase.New(ID)
  End Sub

#End Region


#Region " ----- Methods ----- "

  ''' <summary>
  ''' Builds one SVG text element: geometry, stroke, font and opacity become attributes, the text
  ''' colour ForeColor is written as fill, and Fill, Macro, Barcode and Rotation travel as tokens in
  ''' an XML comment placed before the escaped Value. The non-SVG attributes max-len and bold are
  ''' also written. dy equals the font size so the baseline sits one font size below y.
  ''' </summary>
  Public Overrides Function getCodeSVG() As String
    Dim pgbCode As New StringBuilder
    Dim pstrDescrizione As String = Me.getDescription_SVG

    '1) apertura tag grafico
    pgbCode.Append("<text xml:space ='preserve' ")

    '2) id
    pgbCode.AppendFormat("id='{0}' ", Me.ID)

    '3) posizione
    pgbCode.AppendFormat("x='{0}' ", Me.X)
    pgbCode.AppendFormat("y='{0}' ", Me.Y)

    '4) width
    pgbCode.AppendFormat("width='{0}' ", Me.Width)

    '5) height
    pgbCode.AppendFormat("height='{0}' ", Me.Height)

    '7) Stroke
    pgbCode.AppendFormat("stroke-width='{0}' ", SvgEncoder.EncodeDecimal(Me.StrokeWidth))
    ' ColorTranslator.ToHtml gives a colour name for named colours and a #RRGGBB form otherwise.
    pgbCode.AppendFormat("stroke='{0}' ", ColorTranslator.ToHtml(Me.Stroke))

    '8) Background
    pgbCode.AppendFormat("fill='{0}' ", ColorTranslator.ToHtml(Me._ForeColor))

    '9) Font
    pgbCode.AppendFormat("font-size='{0}' ", SvgEncoder.EncodeDecimal(Me._FontSize))

    ' A family such as "Arial Bold" is cut to "Arial" and Bold is set to True; the change stays on
    ' the element, so later draws and exports see the shortened family. The index must be above 0,
    ' so a family that starts with " BOLD" is left alone.
    Dim pintIndexBold As Integer = Me._FontFamily.ToUpper.IndexOf(" BOLD")
    If pintIndexBold > 0 Then
      Me._FontFamily = Me._FontFamily.Substring(0, pintIndexBold)
      Me.Bold = True
    End If

    ' The family is written after the bold split above, so the attribute never carries the " Bold"
    ' suffix that triggered it.
    pgbCode.AppendFormat("font-family='{0}' ", Me._FontFamily)

    '10) Allineato
    pgbCode.AppendFormat("text-anchor='{0}' ", SvgEncoder.EncodeAlign(Me._TextAlign))
    '11) verticale
    pgbCode.Append("alignment-baseline='baseline' ")

    '12MXLEN
    pgbCode.AppendFormat("max-len='{0}' ", Me.MaxLenght)

    '13) opacità
    pgbCode.AppendFormat("opacity='{0}' ", SvgEncoder.EncodeDecimal(Me.Opacity))

    '14) ROTAZIONE
    'Stile preso dal GENERICO,impossibile da sostituire
    pgbCode.AppendFormat("style='{0}' ", Me.Style)

    'correzione VISUALIZZAZIONE-
    pgbCode.AppendFormat("dy='{0}' ", SvgEncoder.EncodeDecimal(_FontSize))
    'VARIABILI AGGIUNTIVE
    pgbCode.AppendFormat("bold='{0}' ", Bold)

    '15 )chiusura tag grafico
    pgbCode.AppendLine(">")

    '16) descrizione
    If pstrDescrizione.Length > 0 Then
      ' The description goes inside the text element as an XML comment on its own tab-indented
      ' line, ahead of the text content.
      pgbCode.AppendFormat("{0}<!-- {1} -->", vbTab, pstrDescrizione)
      pgbCode.AppendLine()
    End If
    ' SvgEncoder.EncodeString prepares Value for XML text content; it is written with a leading
    ' tab and followed by a line break before the closing tag.
    pgbCode.AppendFormat("{0}{1}", vbTab, SvgEncoder.EncodeString(Me.Value))
    pgbCode.AppendLine()

    pgbCode.Append("</text>")


    Return pgbCode.ToString
  End Function

  ''' <summary>
  ''' Produces space-separated "#Key:'value'" tokens for the SVG comment, for example "#Macro:'@[X]'
  ''' #MacroFont:'3' #Background:'...' #Rotation:'0'" when a macro is set and Barcode is None. The
  ''' Background and Rotation tokens are always present, so the result is never empty.
  ''' </summary>
  Private Function getDescription_SVG() As String
    Dim pstrDesc As String = String.Empty

    '----- Macro
    If Me.Macro.Trim.Length > 0 Then
      pstrDesc &= String.Format("#Macro:'{0}' #MacroFont:'{1}' ", Me.Macro.Trim, Me.MacroFont)
    End If

    '----- Barcode
    Select Case Me._Barcode
      Case eBarcodeType.None
        'nulla
      Case eBarcodeType.QRCODE
        ' QRCODE writes the fixed byte 5 and no bar width, unlike the linear types below.
        pstrDesc &= String.Format("#Barcode:'{0}' ", CByte(5))
      Case Else
        ' Linear types write the enum value as a byte followed by BarcodeBarWidth.
        pstrDesc &= String.Format("#Barcode:'{0}' #BarcodeBarWidth:'{1}' ", CByte(Me.Barcode), Me._BarcodeBarWidth)
    End Select

    '7) Background
    pstrDesc &= String.Format("#Background:'{0}' ", ColorTranslator.ToHtml(Me.Fill))

    '14) Rotation
    pstrDesc &= String.Format("#Rotation:'{0}' ", CByte(Me.Rotation))

    ' Removes the trailing space left by the last token.
    pstrDesc = pstrDesc.Trim

    Return pstrDesc
  End Function

  Private Function getTransform_SVG() As String
    Dim pstrTransform As String = String.Empty
    Dim TranslateX As Integer = 0
    Dim TranslateY As Integer = 0

    '----- LEFT/CENTER/RIGHT
    Select Case Me._TextAlign
      Case eTextAlign.Left
        'niente da fare

      Case eTextAlign.Center
        Using mGraphic As Graphics = Graphics.FromImage(New Bitmap(1, 1))
          Using mFont As New Font(Me._FontFamily, Me._FontSize)
            TranslateX = Me.Width / 2 - Me.getStringWidth(mGraphic, Me.Value, mFont) / 2
          End Using
        End Using

      Case eTextAlign.Right
        Using mGraphic As Graphics = Graphics.FromImage(New Bitmap(1, 1))
          Using mFont As New Font(Me._FontFamily, Me._FontSize)
            TranslateX = Me.Width - Me.getStringWidth(mGraphic, Me.Value, mFont)
          End Using
        End Using
    End Select

    Select Case Me.Rotation
      Case eRotation.Rotate_0, eRotation.Rotate_180
        TranslateY += SvgEncoder.EncodeDecimal(Me._FontSize)
      Case eRotation.Rotate_90, eRotation.Rotate_270
        TranslateX += SvgEncoder.EncodeDecimal(Me._FontSize)
    End Select

    Return pstrTransform
  End Function

  ''' <summary>
  ''' Bounding box used by callers for hit-testing and layout. The four linear types listed take the
  ''' pivot-based box; every other type, QRCODE and EAN13_Advanced included, keeps X and Y as the
  ''' top-left and swaps width and height for quarter turns.
  ''' </summary>
  Public Overrides Function getRectangle() As Rectangle
    Dim prectReturn As Rectangle

    Select Case Me._Barcode
      Case eBarcodeType.CODE39, eBarcodeType.CODE128, eBarcodeType.EAN13, eBarcodeType.EAN8
        prectReturn = Me.getRectangle_Barcode

      Case Else
        Select Case Me.Rotation
          Case eRotation.Rotate_0, eRotation.Rotate_180
            prectReturn = New Rectangle(Me.X, Me.Y, Me.Width, Me.Height)
          ' At 90 or 270 degrees the element's Width runs vertically, so the box is Height wide
          ' and Width tall.
          Case eRotation.Rotate_90, eRotation.Rotate_270
            prectReturn = New Rectangle(Me.X, Me.Y, Me.Height, Me.Width)
        End Select

    End Select

    Return prectReturn
  End Function

  ''' <summary>
  ''' Treats X, Y as the pivot of the rotation. Example with X=100, Y=50, Width=80, Height=30: at 90
  ''' the box is (70, 50, 30, 80); at 180 it is (20, 20, 80, 30); at 270 it is (100, -30, 30, 80).
  ''' </summary>
  Private Function getRectangle_Barcode() As Rectangle
    Dim prectReturn As Rectangle

    Select Case Me.Rotation
      Case eRotation.Rotate_0
        prectReturn = New Rectangle(Me.X, Me.Y, Me.Width, Me.Height)
      Case eRotation.Rotate_90
        prectReturn = New Rectangle(Me.X - Me.Height, Me.Y, Me.Height, Me.Width)
      Case eRotation.Rotate_180
        prectReturn = New Rectangle(Me.X - Me.Width, Me.Y - Me.Height, Me.Width, Me.Height)
      Case eRotation.Rotate_270
        prectReturn = New Rectangle(Me.X, Me.Y - Me.Width, Me.Height, Me.Width)
    End Select

    Return prectReturn
  End Function

  ''' <summary>
  ''' Fix truncates the measured float width, so 45.9 pixels counts as 45; MeasureString includes
  ''' the font's usual padding around the string.
  ''' </summary>
  Public Function getStringWidth(ByRef g As Graphics, value As String, font As Font) As Integer
    Return CInt(Fix(g.MeasureString(value, font).Width))
  End Function

#Region " ----- BarCode Value ----- "
  ''' <summary>
  ''' Strips every "(", ")" and "*" and uppercases the rest, so "(01)abc*" becomes "01ABC"; the
  ''' DrawBarcode fallback encodes this string.
  ''' </summary>
  Public Function get128Value() As String
    Dim pstrReturn As String = String.Empty

    pstrReturn = Me.Value.Replace("(", "").Replace(")", "").Replace("*", "").ToUpper
    Return pstrReturn
  End Function

  ''' <summary>
  ''' Turns Value into Code 128 data by splitting it into AI segments, resolving macros inside them,
  ''' fixing decimals and length, and joining code and value. A value longer than a positive
  ''' Info.MaxLen keeps only its last MaxLen characters: with MaxLen 6, "12345678" becomes "345678".
  ''' With displayMode and ShowAI_EAN128 each code appears as " (code) value" for the human-readable
  ''' label; otherwise codes and values are joined plainly. Text before the first bracketed code is
  ''' dropped.
  ''' </summary>
  Private Function get128Text(Optional displayMode As Boolean = False) As String
    Dim pstrReturn As String = String.Empty

    Dim pintStartAI As Integer
    Dim plenAI As Integer
    Dim pstrAI As String
    Dim plistAI As New List(Of String)

    'ricerca degli identificativi AI
    Dim pmcCode = Regex.Matches(Value, "\(\d{1,}\*\)|\(\d{1,}\)")
    For pintAI As Integer = 0 To pmcCode.Count - 1
      'estraggo l'indice iniziale
      pintStartAI = pmcCode(pintAI).Index

      'calcolo la lunghezza del codice
      If pintAI < pmcCode.Count - 1 Then
        ' Example: for "(01)123(10)ABC" the matches sit at 0 and 7, giving segments "(01)123" and
        ' "(10)ABC".
        plenAI = pmcCode(pintAI + 1).Index - pintStartAI
      Else
        plenAI = Value.Length - pintStartAI
      End If

      'Estraggo il codice/valore AI
      pstrAI = Value.Substring(pintStartAI, plenAI)
      plistAI.Add(pstrAI)
    Next

    For Each pstrAI In plistAI
      ' AI.Load parses one segment; its Code, Value, FixedValue and Info drive the rest of the
      ' loop.
      Dim pobjAI As AI = AI.Load(pstrAI)
      Dim pobjInfo As AI.Info = pobjAI.getInfo
      Dim pcodeValue As String = pobjAI.Value

      ' Values flagged as fixed skip macro substitution but still go through the decimal and
      ' length steps below.
      If pobjAI.FixedValue Then
        'NULLA
      Else
        '---------------------------------
        '---------- SOSTITUZIONE MACRO VALUE
        '  "10@[TMP].@[MES]
        '---------------------------------
        If pcodeValue.Contains("@[") AndAlso pcodeValue.Contains("]") Then
          ' Each "@[Name]" token is looked up in MacroManager; tokens with no macro stay in the
          ' text unchanged.
          For Each pobjRegex As Object In Regex.Matches(pcodeValue, "(@\[)\w{1,}(\])")
            Dim pobjMacro As Macros.Macro = Macros.MacroManager.SearchMacro(pobjRegex.Value)
            If pobjMacro IsNot Nothing Then
              ' An empty or whitespace macro value falls back to the macro's DefaultValue; the
              ' replacement targets Macro.Name, not the matched token text.
              Dim pstrValue As String = If(pobjMacro.Value Is Nothing OrElse pobjMacro.Value.Trim.Length <= 0, pobjMacro.DefaultValue, pobjMacro.Value)
              pcodeValue = pcodeValue.Replace(pobjMacro.Name, pstrValue)
            End If
          Next
        End If

      End If

      ' When the AI definition holds 'y' placeholders, the number of decimals is read from the
      ' tail of the AI code itself: with one 'y' and code "3102", CInt("2") gives 2 decimals.
      If pobjInfo.Code.Contains("y") Then
        '--- NUMERIC + DECIMAL
        '01)11@[MES]yyy
        Dim pintCodeDecimal As Integer = CInt(pobjAI.Code.Substring(pobjAI.Code.Length - CountCharacter(pobjInfo.Code, "y"c)))

        ' A numeric value is formatted with that many decimals, stripped of the decimal separator
        ' and left-padded with zeros to Info.MaxLen; a non-numeric value, such as a formatted
        ' date, passes through unchanged.
        If isDecimal(pcodeValue) Then
          'is decimal
          pcodeValue = Common.FormatNumber(CastDecimal(pcodeValue), pintCodeDecimal).Replace(DecimalSeparator, "").PadLeft(pobjInfo.MaxLen, "0"c)
        Else
          'Value STRING (@[DAT]yyyyMMdd)
        End If
      End If

      '------------------------------
      '---------- TRIM VALUE
      'dopo l'ultima sostituzione, controllo per il trim
      '------------------------------
      If Not (pcodeValue.Length <= pobjInfo.MaxLen Or pobjInfo.MaxLen <= 0) Then
        'taglio carattere da sinistra mantenendo le ultime N cifre
        pcodeValue = pcodeValue.Substring(pcodeValue.Length - pobjInfo.MaxLen)
      End If

      ' Display mode is only requested when getBarcodeImage builds the printed label, never for
      ' the encoded data.
      If Personalization.ShowAI_EAN128 AndAlso displayMode Then
        pstrReturn &= String.Format(" ({0}) {1}", pobjAI.Code, pcodeValue)
      Else
        pstrReturn &= String.Format("{0}{1}", pobjAI.Code, pcodeValue)
      End If
    Next

    ' Uppercasing applies to the whole result, including values that came from macros.
    pstrReturn = pstrReturn.ToUpper.Trim
    Return pstrReturn
  End Function

  ''' <summary>
  ''' Builds EAN-13 data from ";"-separated parts: each part that names a macro contributes that
  ''' macro's DefaultValue (not its current Value), any other part is copied literally. The result
  ''' is always exactly 12 characters: "123;45" gives "12345", padded to "123450000000", and
  ''' anything longer is cut after the twelfth character.
  ''' </summary>
  Public Function getEAN13Value() As String
    Dim pstrReturn As String = String.Empty

    Dim pmacrosRowValue() As String = Me.Value.Split(";"c)
    For n As Integer = 0 To pmacrosRowValue.Length - 1
      ' Empty parts, such as those from ";;" or a trailing ";", add nothing.
      If pmacrosRowValue(n).Length = 0 Then Continue For

      Dim pmacro As Macros.Macro = Macros.MacroManager.SearchMacro(pmacrosRowValue(n))
      If pmacro IsNot Nothing Then
        pstrReturn &= pmacro.DefaultValue
      Else
        pstrReturn &= pmacrosRowValue(n)
      End If
    Next

    If pstrReturn.Length > 12 Then
      pstrReturn = pstrReturn.Substring(0, 12)
    End If
    pstrReturn = pstrReturn.PadRight(12, "0"c)


    Return pstrReturn
  End Function

  ''' <summary>
  ''' Splits the raw value into an ordered list of literal runs and "@[...]" macro tokens, for
  ''' example "A@[X]B" gives {"A", "@[X]", "B"}; an empty value gives an empty array and a value
  ''' without tokens gives one element.
  ''' </summary>
  Public Function getQRValues() As String()
    Dim plistMacro As New List(Of String)

    If Me._value.Length > 0 Then
      Dim pstrValue As String = Me._value

      Do While pstrValue.Contains("@[")
        Dim pindexMacro As Integer = pstrValue.IndexOf("@[")
        ' The token ends at the first "]" in the remaining text, and the text before "@[" is
        ' emitted first so the original order is kept.
        Dim pmacro As String = pstrValue.Substring(pindexMacro, pstrValue.IndexOf("]") + 1 - pindexMacro)

        If pindexMacro > 0 Then
          plistMacro.Add(pstrValue.Substring(0, pindexMacro))
        End If
        plistMacro.Add(pmacro)

        ' Continues after the token, so adjacent tokens like "@[X]@[Y]" produce two entries with
        ' no empty literal between them.
        pstrValue = pstrValue.Substring(pindexMacro + pmacro.Length)
      Loop

      If pstrValue.Length > 0 Then
        plistMacro.Add(pstrValue)
      End If

    End If

    Return plistMacro.ToArray
  End Function

#End Region

  ''' <summary>
  ''' Wraps Value into lines no wider than Width, measured with a regular-style pixel font of
  ''' FontSize. An empty Value still yields one empty line, which keeps Draw's height sum and
  ''' DrawText's loop working.
  ''' </summary>
  Private Function getStrings(ByRef g As Graphics) As String()
    Dim plistReturn As New List(Of String)

    plistReturn.Add(String.Empty)

    ' Bold is ignored here, so bold text can run wider than the width used for wrapping.
    Using pfont As New Font(Me.FontFamily, Me.FontSize, FontStyle.Regular, GraphicsUnit.Pixel)
      For n As Integer = 0 To Me.Value.Length - 1
        Dim pchrCurrent As Char = Me.Value(n)
        ' Width is checked before the character is added, so a line may exceed Width by one
        ' character before the next character starts a new line.
        Dim pstrCurrent As String = plistReturn(plistReturn.Count - 1)

        ' LF is dropped and CR alone starts the next line, so a CRLF pair breaks the line exactly
        ' once.
        If Me.Value(n) = vbLf Then
          Continue For
        ElseIf Me.Value(n) = vbCr Then
          plistReturn.Add(String.Empty)
          Continue For
        ElseIf Me.getStringWidth(g, pstrCurrent, pfont) > Me.Width Then
          'AGGIUNGI_RIGA
          plistReturn.Add(pchrCurrent)
        Else
          pstrCurrent &= pchrCurrent
          plistReturn(plistReturn.Count - 1) = pstrCurrent
        End If
      Next
    End Using


    Return plistReturn.ToArray
  End Function

  ''' <summary>
  ''' Same wrapping as getStrings, but by character count for the fixed-cell macro font instead of
  ''' measured width.
  ''' </summary>
  Private Function getStrings_StretchMacro(ByRef g As Graphics, charWidth As Integer) As String()
    Dim plistReturn As New List(Of String)
    ' Example: Width 100 and charWidth 12 give Int(8.33) = 8, and because the test is "length > 8"
    ' a line takes up to 9 characters before wrapping.
    Dim pintNMax As Integer = Int(Me.Width / charWidth)
    plistReturn.Add(String.Empty)


    For n As Integer = 0 To Me.Value.Length - 1
      Dim pchrCurrent As Char = Me.Value(n)
      Dim pstrCurrent As String = plistReturn(plistReturn.Count - 1)

      If Me.Value(n) = vbLf Then
        Continue For
      ElseIf Me.Value(n) = vbCr Then
        plistReturn.Add(String.Empty)
        Continue For
      ElseIf pstrCurrent.Length > pintNMax Then
        'AGGIUNGI_RIGA
        plistReturn.Add(pchrCurrent)
      Else
        pstrCurrent &= pchrCurrent
        plistReturn(plistReturn.Count - 1) = pstrCurrent
      End If
    Next


    Return plistReturn.ToArray
  End Function

  ''' <summary>
  ''' Maps the configured Personalization.Codec_EAN128 to a BarcodeLib symbology; any setting other
  ''' than the three listed falls back to CODE128A.
  ''' </summary>
  Private Function get128Encode() As BarcodeLib.TYPE
    Select Case Personalization.Codec_EAN128
      Case eCode128.Code_128
        Return BarcodeLib.TYPE.CODE128
      Case eCode128.Code_128B
        Return BarcodeLib.TYPE.CODE128B
      Case eCode128.Code_128C
        Return BarcodeLib.TYPE.CODE128C
      Case Else
        Return BarcodeLib.TYPE.CODE128A
    End Select
  End Function

  ''' <summary>
  ''' Plain text without a macro grows Height to fit all wrapped lines, and never shrinks it. A
  ''' Grayscale or Black_White pattern converts Fill, ForeColor and Stroke for this draw only;
  ''' the element's own colours are put back after it.
  ''' </summary>
  Public Overrides Sub Draw(ByRef g As Graphics, rect As System.Drawing.Rectangle, pattern As eColorType)
    'controllo parametri multipli
    If Me.Barcode = eBarcodeType.None AndAlso Me.Macro.Trim.Length = 0 Then
      ' Plain text only: the wrapped lines are measured and their heights summed so the element
      ' can grow to show them all; barcodes and macro text keep their size here.
      Dim plistStrings() As String = Me.getStrings(g)
      Dim pheight As Integer = 0

      Using pfont As New Font(Me.FontFamily, Me.FontSize, GraphicsUnit.Pixel)
        For Each pstrCurrent As String In plistStrings
          ' Each Single height is converted to Integer on every addition, so the total is a sum of
          ' per-line rounded values.
          pheight += g.MeasureString(pstrCurrent, pfont).Height
        Next
      End Using

      If Me.Height < pheight Then
        Me.Height = pheight
      End If
    End If

    ' The drawing box is inset by half the stroke on each side, so a stroke of 4 moves the origin
    ' 2 pixels in and shrinks width and height by 4.
    Dim prectDraw As New Rectangle(rect.X + CInt(Me.StrokeWidth / 2), rect.Y + CInt(Me.StrokeWidth / 2), Me.Width - Me.StrokeWidth, Me.Height - Me.StrokeWidth)
    ' Example: Opacity 0.5 gives 127.5, and CInt rounds to the even neighbour 128.
    Dim pintAlfa As Integer = CInt(Me.Opacity * 255)
    ' This exit comes before the colour conversion, so a zero-sized element leaves its colours
    ' untouched.
    If Me.Width = 0 OrElse Me.Height = 0 Then Exit Sub

    '----- COLOR SETTING
    Dim storedColors As Color() = {Me.Fill, Me.ForeColor, Me.Stroke}
    Select Case pattern
      Case eColorType.RGB
        'niente
      Case eColorType.Grayscale
        Me.Fill = ColorUtils.ColorTo_Grayscale(Me.Fill)
        Me.ForeColor = ColorUtils.ColorTo_Grayscale(Me.ForeColor)
        Me.Stroke = ColorUtils.ColorTo_Grayscale(Me.Stroke)
      Case eColorType.Black_White
        Me.Fill = ColorUtils.ColorTo_BlackAndWhite(Me.Fill)
        Me.ForeColor = ColorUtils.ColorTo_BlackAndWhite(Me.ForeColor)
        Me.Stroke = ColorUtils.ColorTo_BlackAndWhite(Me.Stroke)
    End Select

    Select Case Me.Barcode
      ' All linear barcode types, EAN13_Advanced included, go through DrawBarcode.
      Case eBarcodeType.CODE39, eBarcodeType.CODE128, eBarcodeType.EAN13, eBarcodeType.EAN8, eBarcodeType.EAN13_Advanced
        Me.DrawBarcode(g, prectDraw)

      Case eBarcodeType.QRCODE
        ' The dynamic QR path gets the full rect, while the fixed path and the other paths get the
        ' stroke-inset box.
        If Personalization.DynamicContent_QRCode Then
          Me.DrawQrCode_Dynamic(g, rect)
        Else
          Me.DrawQrCode_Fixed(g, prectDraw)
        End If

      Case Else
        ' A non-empty Macro selects the macro font path; otherwise the text is drawn with
        ' FontFamily and FontSize.
        If Me.Macro.Trim.Length > 0 Then
          Me.DrawMacro(g, prectDraw, pintAlfa)
        Else
          Me.DrawText(g, prectDraw, pintAlfa)
        End If
    End Select
    ' Restores the colours saved before the conversion; the array was filled before any change, so
    ' RGB draws restore identical values.
    Me.Fill = storedColors(0)
    Me.ForeColor = storedColors(1)
    Me.Stroke = storedColors(2)

  End Sub

  ''' <summary>
  ''' Renders the element into its own Width x Height bitmap at the origin and then copies that onto
  ''' bmp at (0, 0). A Nothing bmp is ignored, and plain text first grows Height to fit its wrapped
  ''' lines, as Draw does.
  ''' </summary>
  Public Sub DrawBitmap(ByRef bmp As Bitmap, pattern As eColorType)
    If bmp Is Nothing Then Exit Sub

    'controllo parametri multipli
    If Me.Barcode = eBarcodeType.None AndAlso Me.Macro.Trim.Length = 0 Then
      Using pgraph As Graphics = Graphics.FromImage(bmp)
        Dim plistStrings() As String = Me.getStrings(pgraph)
        Dim pheight As Integer = 0

        Using pfont As New Font(Me.FontFamily, Me.FontSize, GraphicsUnit.Pixel)
          For Each pstrCurrent As String In plistStrings
            pheight += pgraph.MeasureString(pstrCurrent, pfont).Height
          Next
        End Using

        If Me.Height < pheight Then
          Me.Height = pheight
        End If
      End Using

    End If

    If Me.Width = 0 OrElse Me.Height = 0 Then Exit Sub

    ' The temporary bitmap is sized before Draw runs, so a Width set by a barcode or QR path
    ' during this draw does not enlarge it.
    Using pmapFinal As New Bitmap(Me.Width, Me.Height)
      '----- DISEGNO SU BITMAP
      Using gObj As Graphics = Graphics.FromImage(pmapFinal)

        With gObj
          .InterpolationMode = InterpolationMode.HighQualityBicubic
          .CompositingQuality = CompositingQuality.HighQuality
          .PixelOffsetMode = PixelOffsetMode.HighQuality
          .SmoothingMode = SmoothingMode.HighQuality

          ' The element is drawn at the bitmap's origin, as Draw draws it on a label.
          Me.Draw(gObj, New Rectangle(0, 0, Me.Width, Me.Height), pattern)
        End With
      End Using

      '----- DISEGNO MAPPA
      Using gObj As Graphics = Graphics.FromImage(bmp)
        With gObj
          .InterpolationMode = InterpolationMode.HighQualityBicubic
          .CompositingQuality = CompositingQuality.HighQuality
          .PixelOffsetMode = PixelOffsetMode.HighQuality
          .SmoothingMode = SmoothingMode.HighQuality

          ' Drawn unscaled at the top-left of the target bitmap; anything beyond bmp's bounds is
          ' clipped.
          .DrawImage(pmapFinal, 0, 0)
        End With
      End Using
    End Using

  End Sub

  ''' <summary>
  ''' Lays out the wrapped lines into one GraphicsPath, rotates the whole path, then fills the
  ''' background, fills the glyphs and optionally outlines them. A pair of "‼" markers within the
  ''' text makes the enclosed run bold with extra spacing. Any exception turns the box solid red.
  ''' </summary>
  Private Sub DrawText(ByRef g As Graphics, rect As Rectangle, opacity As Decimal)
    Try

      Using path As New Drawing2D.GraphicsPath
        Dim pintX As Integer = rect.X
        Dim pintY As Integer = rect.Y
        'AGGIUNGO STILE BOLD
        Dim pFntStyle_Src As FontStyle = FontStyle.Regular
        ' Element-wide bold applies to every run; marked runs are bold even when this is off.
        If Me.Bold Then pFntStyle_Src = FontStyle.Bold

        Using myFont As New Font(Me.FontFamily, Me.FontSize, pFntStyle_Src, GraphicsUnit.Pixel)

          ' Wrapping measures the marker characters too, since they are still in Value at this
          ' point.
          Dim plistLine() As String = Me.getStrings(g)

          Dim pbuffer As String = 0
          Dim pstrIn As Integer
          Dim pblnCentered As Boolean = False
          Dim pblnSigned As Boolean = False

          For Each pstrLine In plistLine
            ' A run opened but not closed on the previous line continues here: the line gets a
            ' leading "‼" so the scan below treats it as an opening marker.
            If pblnCentered Then
              pstrLine = "‼" & pstrLine
              pblnCentered = False
            End If


            pbuffer = pstrLine
            pstrIn = 0

            Dim y As Integer = 0
            ' Scans the untouched copy pbuffer while inserting into pstrLine; pstrIn counts
            ' insertions so that indexes stay aligned. An opening "‼" gets "‽" after it and a
            ' closing "‼" gets "†" before it, so "a‼b‼c" becomes "a‼‽b†‼c".
            For y = 0 To pbuffer.Length - 1 Step 1
              If (pbuffer(y) = "‼" And pblnCentered = False) Then
                'setto "CENTRATURA"
                pstrLine = pstrLine.Insert(y + 1 + pstrIn, "‽")
                pstrIn += 1
                pblnCentered = True

              ElseIf (pbuffer(y) = "‼" And pblnCentered = True) Then
                'setto "FINE CENTRATURA"
                pstrLine = pstrLine.Insert(y + pstrIn, "†")
                pstrIn += 1
                y += 1
                pblnCentered = False
              End If

            Next

            '--- INSERISCO RIGA
            Dim k As Short = 0

            ' Splitting on "‼" gives plain runs and runs starting with "‽"; each run is placed
            ' after the previous one using the offset k.
            For Each pstr As String In pstrLine.Split("‼"c)
              Select Case TextAlign
                Case eTextAlign.Left
                  'In allineato LEFT, usare la X del RECT
                  pintX = rect.X
                Case eTextAlign.Center
                  'x calcolata + relativa al RECT
                  pintX = rect.X + (CInt(rect.Width / 2) - CInt(getStringWidth(g, pstrLine, myFont) / 2))
                Case eTextAlign.Right
                  'x calcolata + relativa al RECT
                  pintX = rect.Right - getStringWidth(g, pstrLine, myFont)
              End Select

              Dim z As Short = 0

              ' A "‽" prefix marks a run that must be drawn bold; the flag also adds extra spacing
              ' after the run.
              If (pstr.StartsWith("‽")) Then
                pstr = pstr.Replace("‽", "")
                pblnSigned = True
              End If

              If (pblnSigned = True) Then
                z = 1
              End If

              If pstr.EndsWith("†") Then
                pstr = pstr.Replace("†", "")
              End If

              ' An element-wide bold font forces style 1 for every run.
              If Not (myFont.Bold = False) Then
                z = 1
              End If

              ' z is passed as the FontStyle value, where 0 is Regular and 1 is Bold; the size is
              ' the font's pixel size.
              path.AddString(pstr, myFont.FontFamily, z, myFont.Size, New Point(k + pintX, pintY), StringFormat.GenericDefault)

              Dim pdecSpace As Decimal = Nothing
              If (pblnSigned = True) Then
                pdecSpace = 0.55D
                pblnSigned = False
              End If

              ' The 0.55 pixels per character for bold runs is added before conversion to Short;
              ' Nothing leaves the Decimal at 0 for regular runs.
              k += getStringWidth(g, pstr, myFont) + (pstr.Length * pdecSpace)

            Next

            'aggiungo altezza nuova prossima riga
            pintY += g.MeasureString(pstrLine, myFont).Height

          Next

          ' The path is built unrotated and then turned about the box's top-left, with a
          ' translation that brings the text back into the area starting at rect.X, rect.Y.
          Select Case Me.Rotation
            Case eRotation.Rotate_0

            Case eRotation.Rotate_90
              Dim m As New Matrix
              ' A clockwise quarter turn puts the text to the left of rect.X, so it is shifted
              ' right by rect.Height.
              m.RotateAt(90, New PointF(rect.X, rect.Y))
              m.Translate(rect.Height, 0, MatrixOrder.Append)
              path.Transform(m)

            Case eRotation.Rotate_180
              Dim m As New Matrix
              m.RotateAt(90, New PointF(rect.X, rect.Y))
              m.RotateAt(90, New PointF(rect.X, rect.Y), MatrixOrder.Append)
              ' Two quarter turns make a half turn, which leaves the text above and to the left,
              ' so it is shifted by rect.Width and rect.Height.
              m.Translate(rect.Width, rect.Height, MatrixOrder.Append)
              path.Transform(m)

            Case eRotation.Rotate_270
              Dim m As New Matrix
              m.RotateAt(90F, New PointF(rect.X, rect.Y))
              m.RotateAt(90, New PointF(rect.X, rect.Y), MatrixOrder.Append)
              m.RotateAt(90, New PointF(rect.X, rect.Y), MatrixOrder.Append)
              ' Three quarter turns leave the text above rect.Y, so it is shifted down by
              ' rect.Width.
              m.Translate(0, rect.Width, MatrixOrder.Append)
              path.Transform(m)

          End Select


          '----- disegno background
          Dim pcolBack As Color = Me.Fill
          ' Only a non-transparent background gets the opacity alpha; Transparent keeps its own
          ' zero alpha.
          If pcolBack <> Color.Transparent Then
            pcolBack = Color.FromArgb(CInt(opacity), Me.Fill)
          End If

          ' For quarter turns the background covers the swapped area the rotated path now
          ' occupies.
          Using pbrBack As New SolidBrush(pcolBack)
            Select Case Me.Rotation
              Case eRotation.Rotate_0, eRotation.Rotate_180
                g.FillRectangle(pbrBack, rect.X, rect.Y, rect.Width, rect.Height)
              Case eRotation.Rotate_90, eRotation.Rotate_270
                g.FillRectangle(pbrBack, rect.X, rect.Y, rect.Height, rect.Width)
            End Select
          End Using

          '-----
          Using pbrFore As New SolidBrush(Color.FromArgb(CInt(opacity), Me.ForeColor))
            ' The opacity argument is an alpha on the 0 to 255 scale; outside that range FromArgb
            ' throws and the catch paints the box red.
            g.FillPath(pbrFore, path)
          End Using
          If Me.StrokeWidth > 0 Then
            ' A pen is centred on the outline, so a width of twice StrokeWidth reaches StrokeWidth
            ' beyond each glyph edge; the fill is already drawn, so the inner half covers the
            ' glyph.
            Using pen As New Pen(Color.FromArgb(CInt(opacity), Me.Stroke), CSng(Me.StrokeWidth * 2))
              g.DrawPath(pen, path)
            End Using
          End If

        End Using
      End Using

    Catch ex As Exception
      ' The red box uses the inset drawing rectangle and ignores rotation.
      g.FillRectangle(Brushes.Red, rect)
    End Try

  End Sub

  ''' <summary>
  ''' Personalization.MacroStretchFont chooses between bitmap-scaled cells and ordinary text drawn
  ''' with the macro font's family.
  ''' </summary>
  Private Sub DrawMacro(ByRef g As Graphics, rect As System.Drawing.Rectangle, opacity As Decimal)
    If Personalization.MacroStretchFont Then
      Me.DrawMacro_StretchFont(g, rect, opacity)
    Else
      Me.DrawMacro_Text(g, rect, opacity)
    End If
  End Sub

  ''' <summary>
  ''' Draws each character into a square bitmap, scales it to the macro font's fixed cell size and
  ''' lines the cells up. Each wrapped line is composed on a transparent bitmap of the element's
  ''' size, rotated, and drawn at rect's top-left. Nothing is drawn when no font matches MacroFont
  ''' or the value is blank.
  ''' </summary>
  Private Sub DrawMacro_StretchFont(ByRef g As Graphics, rect As System.Drawing.Rectangle, opacity As Decimal)
    Dim plistImages As New List(Of Bitmap)
    Dim fontCustom As New CustomFont(String.Empty)
    Dim myFont As Font = Nothing

    For Each pmyFont As CustomFont In Personalization.Fonts
      ' The first font whose numeric code equals MacroFont wins.
      If CDbl(pmyFont.Code) = Me._macroFont Then
        fontCustom = pmyFont
        myFont = pmyFont.getWindowsFont
        Exit For
      End If
    Next

    ' Exiting here also leaves the background unpainted, since background is only painted per
    ' character cell.
    If myFont Is Nothing OrElse Me._value.Trim.Length <= 0 Then Exit Sub

    Try
      Dim pintXDraw As Integer = rect.X
      Dim rypDraw As Integer = 0

      '--- elenco posizioni
      Dim plistStrings() As String = Me.getStrings_StretchMacro(g, fontCustom.Width)
      Dim pblnCentered As Boolean = False

      For Each pstrLine In plistStrings
        Dim pstrMacro As String = pstrLine

        For Each pChar As Char In pstrMacro
          If pChar = "‼"c And pblnCentered = True Then
            pblnCentered = False
          ElseIf pChar = "‼"c Then
            pblnCentered = True
          Else
            ' The temporary cell is square with side myFont.Height and filled with Fill, so each
            ' character gets its own background.
            Using bmpTemp As New Bitmap(myFont.Height, myFont.Height)
              Using gTemp As Graphics = Graphics.FromImage(bmpTemp), pbrFill As New SolidBrush(Color.FromArgb(CInt(opacity), Me.Fill)), pbrFore As New SolidBrush(Color.FromArgb(CInt(opacity), Me.ForeColor))
                gTemp.SmoothingMode = SmoothingMode.HighQuality
                gTemp.CompositingQuality = CompositingQuality.HighQuality
                gTemp.InterpolationMode = InterpolationMode.HighQualityBicubic
                gTemp.PixelOffsetMode = PixelOffsetMode.HighQuality

                gTemp.FillRectangle(pbrFill, 0, 0, bmpTemp.Width, bmpTemp.Height)
                gTemp.DrawString(pChar, myFont, pbrFore, 0, 0)
                ' Inside a "‼" run the character is drawn again 2 pixels to the right to thicken
                ' it; the marker itself gets no cell, and the run state carries over to the next
                ' line.
                If pblnCentered Then
                  gTemp.DrawString(pChar, myFont, pbrFore, 2, 0)
                End If
                gTemp.Flush()

                ' Scaling to the font's Width x Height lets glyphs of any shape fill the same
                ' fixed cell; the bitmaps are kept in plistImages until the line is drawn.
                Dim bmpFix As New Bitmap(fontCustom.Width, fontCustom.Height)
                Using gFix As Graphics = Graphics.FromImage(bmpFix)
                  gFix.SmoothingMode = SmoothingMode.HighQuality
                  gFix.CompositingQuality = CompositingQuality.HighQuality
                  gFix.InterpolationMode = InterpolationMode.HighQualityBicubic
                  gFix.PixelOffsetMode = PixelOffsetMode.HighQuality

                  gFix.DrawImage(bmpTemp, 0, 0, bmpFix.Width, bmpFix.Height)
                  gFix.Flush()
                  plistImages.Add(bmpFix)
                End Using
              End Using
            End Using
          End If
        Next

        '--- recuper width della riga
        Dim pwdtTotal As Integer = 0
        For Each pbmpImage As Bitmap In plistImages
          pwdtTotal += pbmpImage.Width
        Next

        '--- calcolo posizione X
        Select Case Me.TextAlign
          Case eTextAlign.Left
            pintXDraw = 0
          Case eTextAlign.Center
            ' Alignment uses the element's Width and starts from 0, since the line bitmap is later
            ' placed at rect. Example: Width 200 and cells totalling 120 give 100 - 60 = 40.
            pintXDraw = CInt(Me.Width / 2) - CInt(pwdtTotal / 2)
          Case eTextAlign.Right
            pintXDraw = Me.Width - pwdtTotal
        End Select

        '--- plotto elenco immagini secondo le proprietà
        Dim pintXTemp As Integer = pintXDraw

        ' A fresh element-sized bitmap per line means each line bitmap holds one row at offset
        ' rypDraw, while earlier rows stay on g.
        Using bmpLine As New Bitmap(Me.Width, Me.Height)
          Using gLine As Graphics = Graphics.FromImage(bmpLine)
            For Each pbmpImage As Bitmap In plistImages
              gLine.DrawImage(pbmpImage, pintXTemp, rypDraw)
              pintXTemp += pbmpImage.Width
            Next

            'ruoto bitmap prima del disegno
            Select Case Me.Rotation
              Case eRotation.Rotate_0
                'niente da fare
              Case eRotation.Rotate_90
                ' Rotating a 90 or 270 degree bitmap swaps its dimensions, so the line lands in
                ' the rotated footprint starting at rect's top-left.
                bmpLine.RotateFlip(RotateFlipType.Rotate90FlipNone)
              Case eRotation.Rotate_180
                bmpLine.RotateFlip(RotateFlipType.Rotate180FlipNone)
              Case eRotation.Rotate_270
                bmpLine.RotateFlip(RotateFlipType.Rotate270FlipNone)
            End Select

            '--- disegno riga su grafica
            g.DrawImage(bmpLine, rect.X, rect.Y)
          End Using
        End Using

        '--- avanza altezza immagine (1 riga sola di disegno)
        For Each pbmpImage As Bitmap In plistImages
          pbmpImage.Dispose()
        Next
        plistImages.Clear()
        ' The next line starts one cell height lower in its own bitmap.
        rypDraw += fontCustom.Height
      Next

    Catch ex As Exception
      g.FillRectangle(Brushes.Red, rect)
    End Try

    '--- clear memory
    For Each pbmpImage As Bitmap In plistImages
      ' After an exception part of a line's cell bitmaps can remain in the list; this loop
      ' disposes them.
      If pbmpImage IsNot Nothing Then pbmpImage.Dispose()
      pbmpImage = Nothing
    Next
    plistImages.Clear()
  End Sub

  ''' <summary>
  ''' Draws macro text with ordinary fonts: the matching CustomFont supplies the family and size,
  ''' with Arial 9 as the fallback when no font matches or the font cannot be created. The resolved
  ''' family, size and bold flag are written into the element before DrawText runs, so they remain
  ''' set afterwards.
  ''' </summary>
  Private Sub DrawMacro_Text(ByRef g As Graphics, rect As System.Drawing.Rectangle, opacity As Decimal)
    Dim fontCustom As New CustomFont(String.Empty)
    Dim myFont As Font = Nothing
    Dim pstrFamily As String = Nothing
    Dim pFntStyle_Src As FontStyle = FontStyle.Regular
    If Me.Bold Then pFntStyle_Src = FontStyle.Bold

    For Each pmyFont As CustomFont In Personalization.Fonts
      If CDbl(pmyFont.Code) = Me._macroFont Then
        fontCustom = pmyFont
        pstrFamily = pmyFont.Family

        Try
          ' The custom font's Height is used as the size, and the element's Bold decides the
          ' style.
          myFont = New Font(pstrFamily, pmyFont.Height, pFntStyle_Src)
          pstrFamily = pmyFont.Family
        Catch ex As Exception
          Debug.WriteLine(ex.Message)
        End Try

        Exit For
      End If
    Next

    If myFont Is Nothing Then
      ' The fallback applies both when no code matches and when the Font constructor failed in the
      ' loop.
      myFont = New Font("arial", 9)
      pstrFamily = myFont.FontFamily.Name
    End If

    ' DrawText builds its font in pixels from FontSize, so the numeric size copied here is used as
    ' a pixel size.
    Me._FontFamily = pstrFamily
    Me._FontSize = myFont.Size
    Me.Bold = myFont.Bold
    myFont.Dispose()

    ' Passes the stored text back through the Value setter, which re-applies the trim before
    ' drawing.
    Me.Value = Me._value
    Me.DrawText(g, rect, opacity)
  End Sub


  ''' <summary>
  ''' Draws a linear barcode through getBarcodeImage and makes Width match the image. When that
  ''' returns Nothing, a second BarcodeLib encoding is drawn straight onto g with a red label. A
  ''' blank Value draws nothing.
  ''' </summary>
  Private Sub DrawBarcode(ByRef g As Graphics, rect As Rectangle)
    If Me.Value.Trim.Length <= 0 Then Exit Sub

    '----- DIRECT DRAW
    '20160505: provo a disegnare direttamente sulla grafica senza BITMAP intermedio
    '20160907: RIabilitato BITMAP intermedio.causa legenda bar-code "missing"
    Using pbmp As Bitmap = Me.getBarcodeImage()
      If pbmp IsNot Nothing Then
        g.DrawImage(pbmp, rect.X, rect.Y)
        Select Case Me.Rotation
          Case eRotation.Rotate_0, eRotation.Rotate_180
            ' Width follows the image's extent along the element's own horizontal axis: the image
            ' width when unrotated or at 180, and its height for quarter turns, since the bitmap
            ' is already rotated.
            Me.Width = pbmp.Width
          Case eRotation.Rotate_90, eRotation.Rotate_270
            Me.Width = pbmp.Height
        End Select
        Exit Sub
      End If
    End Using

    'DRAW SENZA BITMAP INTERMEDIO (CASCADE SE FALLISCE IL PRECEDENTE)
    Try
      ' Fallback path, reached only when getBarcodeImage produced no bitmap.
      Dim pdata As String = Me.Value
      Dim pbarType As BarcodeLib.TYPE = BarcodeLib.TYPE.CODE39


      '----- SCELTA TIPO
      Select Case Me.Barcode
        Case eBarcodeType.None
          Exit Sub

        Case eBarcodeType.CODE39
          pbarType = BarcodeLib.TYPE.CODE39

        Case eBarcodeType.EAN8
          pbarType = BarcodeLib.TYPE.EAN8

        Case eBarcodeType.EAN13, eBarcodeType.EAN13_Advanced
          pbarType = BarcodeLib.TYPE.EAN13
          ' Both EAN-13 types draw twelve zeros here instead of Value.
          pdata = "000000000000"

        Case eBarcodeType.CODE128
          pbarType = BarcodeLib.TYPE.CODE128A
          pdata = Me.get128Value

      End Select

      '----- CREAZIONE BARCODE
      Using bcObject = New BarcodeLib.Barcode
        With bcObject
          .Alignment = BarcodeLib.AlignmentPositions.LEFT
          .BarWidth = Me._BarcodeBarWidth
          .IncludeLabel = False 'niente digit forzati
          .ForeColor = Color.Red 'make red to catch "ghost barcodes"
          .Height = rect.Height
          Select Case Me.Rotation
            Case eRotation.Rotate_0
              'niente
            Case eRotation.Rotate_90
              .RotateFlipType = Drawing.RotateFlipType.Rotate90FlipNone
            Case eRotation.Rotate_180
              .RotateFlipType = Drawing.RotateFlipType.Rotate180FlipNone
            Case eRotation.Rotate_270
              .RotateFlipType = Drawing.RotateFlipType.Rotate270FlipNone
          End Select

          ' The bars stop one label-font height short of rect's bottom, making room for the label
          ' strip drawn below.
          Using pImage = .Encode(pbarType, pdata, rect.Width, rect.Height - .LabelFont.Height)
            g.DrawImage(pImage, rect.X, rect.Y)
          End Using

          ' Picks the largest Arial size from 10 down to 1 whose text fits the width less two
          ' bars; if none fits, LabelFont keeps its prior value.
          For pintCounter As Integer = 10 To 1 Step -1
            Using pfont = New Font("Arial", pintCounter)

              If getStringWidth(g, pdata, pfont) < rect.Width - CInt(.BarWidth * 2) Then
                .LabelFont = New Font(pfont.FontFamily, pintCounter)
                Exit For
              End If

            End Using
          Next

          ' The white strip covers the bottom of the bars before the red label text is drawn on
          ' it.
          g.FillRectangle(Brushes.White, rect.X, rect.Bottom - .LabelFont.Height, rect.Width, .LabelFont.Height)
          g.DrawString(pdata, .LabelFont, Brushes.Red, rect.X + 1, rect.Bottom - .LabelFont.Height)

        End With

      End Using

    Catch ex As Exception
      ' Failures are only logged, so whatever was drawn before the error stays on g.
      Debug.WriteLine(ex.Message)
    End Try
  End Sub

  ''' <summary>
  ''' Copies any Image into a Bitmap and calls the Bitmap overload, which returns a new bitmap, so
  ''' disposing the copy does not affect the result.
  ''' </summary>
  Public Shared Function ResizeImage(SourceImage As Image, TargetWidth As Integer, TargetHeight As Integer) As Bitmap
    Using mBmp As New Bitmap(SourceImage)
      Return ResizeImage(mBmp, TargetWidth, TargetHeight)
    End Using
  End Function

  ''' <summary>
  ''' Scales bmSource into a new TargetWidth x TargetHeight 32-bit ARGB bitmap, keeping its aspect
  ''' ratio and centring it; the leftover bands are not painted.
  ''' </summary>
  Public Shared Function ResizeImage(bmSource As Bitmap, TargetWidth As Integer, TargetHeight As Integer) As Bitmap
    Dim bmResult As Bitmap
    bmResult = New Bitmap(TargetWidth, TargetHeight, System.Drawing.Imaging.PixelFormat.Format32bppArgb)

    'Dimensioni originali
    Dim bmpOriginalRation As Double = bmSource.Width / bmSource.Height
    Dim TargetRatio As Double = bmResult.Width / bmResult.Height

    Dim mLeft As Integer = 0
    Dim mTop As Integer = 0
    Dim mWidth As Integer = 0
    Dim mHeight As Integer = 0

    If TargetRatio = bmpOriginalRation Then
      mLeft = 0
      mTop = 0
      mWidth = bmResult.Width
      mHeight = bmResult.Height
    ElseIf TargetRatio > bmpOriginalRation Then
      ' A target wider than the source in ratio is fitted by height. Example: a 100x200 source
      ' into 100x100 draws at 50x100 with a left offset of 25.
      mHeight = bmResult.Height
      mWidth = Convert.ToInt32(Math.Floor((bmpOriginalRation * mHeight)))
      mLeft = Convert.ToInt32(Math.Floor(((bmResult.Width - mWidth) / 2)))
      mTop = 0
    Else
      ' A target narrower in ratio is fitted by width. Example: a 200x100 source into 100x100
      ' draws at 100x50 with a top offset of 25.
      mWidth = bmResult.Width
      mHeight = Convert.ToInt32(Math.Floor((1 / bmpOriginalRation * mWidth)))
      mLeft = 0
      mTop = Convert.ToInt32(Math.Floor(((bmResult.Height - mHeight) / 2)))
    End If
    Using grResult As Graphics = Graphics.FromImage(bmResult)

      With grResult
        .CompositingQuality = CompositingQuality.HighQuality
        .InterpolationMode = InterpolationMode.HighQualityBicubic
        .PixelOffsetMode = PixelOffsetMode.HighQuality
        .SmoothingMode = SmoothingMode.AntiAlias
        .CompositingMode = CompositingMode.SourceOver

        .DrawImage(bmSource, mLeft, mTop, mWidth, mHeight)
      End With

    End Using

    Return bmResult
  End Function

  ''' <summary>
  ''' Encodes the barcode data with BarcodeLib in the element's colours, draws its own text under
  ''' the bars, rotates the bitmap, and returns it for the caller to dispose. Returns Nothing for a
  ''' blank Value or on any failure, which sends DrawBarcode to its fallback.
  ''' </summary>
  Public Function getBarcodeImage() As Bitmap
    '2) scelta modalità + controllo controllo
    '3) formazione matrix img
    '4) creazione barcode

    Dim pbmpReturn As Bitmap = Nothing

    If Me.Value.Trim.Length > 0 Then
      Dim pdata As String = Me.Value
      Dim pbarType As BarcodeLib.TYPE = BarcodeLib.TYPE.CODE39


      '----- SCELTA TIPO
      Select Case Me.Barcode
        Case eBarcodeType.CODE39
          pbarType = BarcodeLib.TYPE.CODE39

        Case eBarcodeType.EAN8
          pbarType = BarcodeLib.TYPE.EAN8

        Case eBarcodeType.EAN13
          pbarType = BarcodeLib.TYPE.EAN13

        Case eBarcodeType.CODE128
          ' Code 128 uses the configured codec and the AI-processed data from get128Text.
          pbarType = Me.get128Encode
          pdata = Me.get128Text()

        Case eBarcodeType.EAN13_Advanced
          pbarType = BarcodeLib.TYPE.EAN13
          ' EAN13_Advanced encodes the 12-character value built by getEAN13Value, which leaves the
          ' check digit to the encoder.
          pdata = Me.getEAN13Value

      End Select

      '----- CREAZIONE BARCODE
      Using bcObject = New BarcodeLib.Barcode
        With bcObject
          .Alignment = BarcodeLib.AlignmentPositions.LEFT
          .IncludeLabel = False
          .LabelPosition = LabelPositions.BOTTOMLEFT
          .LabelPosition = LabelPositions.TOPLEFT
          .BarWidth = Me._BarcodeBarWidth
          .Height = Me.Height
          .BackColor = Me.Fill
          .ForeColor = Me._ForeColor

          Try
            '----- CREAZIONE
            Using mBarcode As Bitmap = .Encode(pbarType, pdata)
              '----- ADDEBBING PER EAN13 (SPOSTAMENTO + 26 VS DX)
              Dim pintWidth As Integer = mBarcode.Width
              Dim pintOffset As Integer = 0
              ' EAN-13 gets 26 extra pixels on the left, where the leading digit is printed
              ' outside the bars.
              If pbarType = BarcodeLib.TYPE.EAN13 Then
                pintOffset = 26
              End If

              pbmpReturn = New Bitmap(mBarcode.Width + pintOffset, mBarcode.Height)
              Using gobj As Graphics = Graphics.FromImage(pbmpReturn), pbrBack As New SolidBrush(.BackColor), pbrFore As New SolidBrush(.ForeColor)
                gobj.DrawImage(mBarcode, pintOffset, 0)

                '----- STRING BARCODE
                Dim pstrValue As String = pdata

                ' Code 128 shows the display form of its AI text; other types show BarcodeLib's
                ' RawData.
                If Me.Barcode = eBarcodeType.CODE128 Then
                  pstrValue = Me.get128Text(True)
                Else
                  pstrValue = .RawData
                End If

                ' Chooses the largest Courier New size from 16 down to 1 whose text fits the bar
                ' width less two bars.
                For pintCount As Integer = 16 To 1 Step -1
                  Using mfont As Font = New Font("Courier New", pintCount)
                    If Me.getStringWidth(gobj, pstrValue, mfont) < mBarcode.Width - CInt(.BarWidth * 2) Then
                      .LabelFont = New Font(mfont.FontFamily, pintCount)
                      Exit For
                    End If
                  End Using
                Next

                '----- STRING DRAW
                If pbarType = BarcodeLib.TYPE.EAN13 Then
                  Dim pintOffsetDx As Integer = pintOffset
                  ' Both pintTextX and pintTextY are horizontal positions of the two digit groups.
                  ' Example with BarWidth 2 and bar width 190: margin 6, half-width (190 - 18) / 2
                  ' = 86, left group at 26 + 6 = 32, right group at 26 + 6 + 86 + 6 = 124.
                  Dim pintMargin As Integer = .BarWidth * 3
                  Dim pintBarWidth As Integer = CInt((pintWidth - (3 * pintMargin)) / 2)
                  Dim pintTextX As Integer = pintOffsetDx + pintMargin
                  Dim pintTextY As Integer = pintOffsetDx + pintMargin + pintBarWidth + pintMargin

                  '----- BACKGROUND
                  gobj.FillRectangle(pbrBack, pintTextX, pbmpReturn.Height - .LabelFont.Height, pintBarWidth, .LabelFont.Height)
                  gobj.FillRectangle(pbrBack, pintTextY, pbmpReturn.Height - .LabelFont.Height, pintBarWidth, .LabelFont.Height)

                  '----- TEXT
                  gobj.DrawString(pstrValue.Substring(0, 1), .LabelFont, pbrFore, 0, pbmpReturn.Height - .LabelFont.Height)
                  ' Splitting the label into digit 1, digits 2 to 7 and the rest needs at least 7
                  ' characters; a shorter label throws and ends in the catch below.
                  gobj.DrawString(pstrValue.Substring(1, 6), .LabelFont, pbrFore, pintTextX, pbmpReturn.Height - .LabelFont.Height)
                  gobj.DrawString(pstrValue.Substring(7), .LabelFont, pbrFore, pintTextY, pbmpReturn.Height - .LabelFont.Height)
                Else
                  gobj.FillRectangle(pbrBack, 0, pbmpReturn.Height - .LabelFont.Height, pintWidth, .LabelFont.Height)
                  gobj.DrawString(pstrValue, .LabelFont, pbrFore, 0, pbmpReturn.Height - .LabelFont.Height)
                End If

              End Using

              'ruoto bitmap
              Select Case Me.Rotation
                Case eRotation.Rotate_0
                  'niente da fare
                Case eRotation.Rotate_90
                  pbmpReturn.RotateFlip(RotateFlipType.Rotate90FlipNone)
                Case eRotation.Rotate_180
                  pbmpReturn.RotateFlip(RotateFlipType.Rotate180FlipNone)
                Case eRotation.Rotate_270
                  pbmpReturn.RotateFlip(RotateFlipType.Rotate270FlipNone)
              End Select

            End Using

          Catch ex As Exception
            ' A half-built bitmap is disposed and Nothing is returned.
            If pbmpReturn IsNot Nothing Then pbmpReturn.Dispose()
            pbmpReturn = Nothing
          End Try

        End With

      End Using
    End If

    Return pbmpReturn
  End Function

  ''' <summary>
  ''' Encodes Value at error-correction level H, the same level DrawQrCode_Dynamic uses.
  ''' </summary>
  Public Function getQRCode() As QrCode
    Dim pqrEncoder As New QrEncoder(ErrorCorrectionLevel.H)


    Return pqrEncoder.Encode(Me.Value)
  End Function

  ''' <summary>
  ''' Draws each dark module as a square block of pixels and resizes the element to a square whole
  ''' number of modules, filled with Fill behind the modules.
  ''' </summary>
  Private Sub DrawQrCode_Dynamic(ByRef g As Graphics, rect As Rectangle)
    If Me.Value.Trim.Length <= 0 Then Exit Sub

    Dim pqrEncoder As New QrEncoder(ErrorCorrectionLevel.H)
    Dim pqrCode As QrCode = pqrEncoder.Encode(Me.Value)
    Dim pintBoxHeight As Integer = rect.Height
    ' Module size is rect.Height divided by the module count. Example: height 100 and 25 modules
    ' give 4, so the element becomes 100x100; 29 modules give 3.45, rounded to 3, making it 87x87;
    ' 40 modules give 2.5, which CInt rounds to 2.
    Dim pintBoxSize As Integer = CInt(pintBoxHeight / pqrCode.Matrix.Width)

    'controllo valore minimo (se QRCode > Height)
    If pintBoxSize = 0 Then pintBoxSize = 1
    If pqrCode.Matrix.Width > 0 Then
      Me.Width = pintBoxSize * pqrCode.Matrix.Width
      Me.Height = pintBoxSize * pqrCode.Matrix.Width
    End If

    Using mapFinal As New Bitmap(Me.Width, Me.Height)
      '----- DISEGNO SU BITMAP
      Using mGraphics As Graphics = Graphics.FromImage(mapFinal), pbrFore As New SolidBrush(Me._ForeColor)
        For i As Integer = 0 To pqrCode.Matrix.Width - 1
          For y As Integer = 0 To pqrCode.Matrix.Width - 1
            If pqrCode.Matrix(i, y) Then
              ' Matrix(i, y) is read with i as the column and y as the row.
              mGraphics.FillRectangle(pbrFore, i * pintBoxSize, y * pintBoxSize, pintBoxSize, pintBoxSize)
            End If
          Next
        Next

      End Using

      If mapFinal IsNot Nothing Then
        Select Case Me.Rotation
          Case eRotation.Rotate_0
            'niente
          Case eRotation.Rotate_90
            mapFinal.RotateFlip(RotateFlipType.Rotate90FlipNone)
          Case eRotation.Rotate_180
            mapFinal.RotateFlip(RotateFlipType.Rotate180FlipNone)
          Case eRotation.Rotate_270
            mapFinal.RotateFlip(RotateFlipType.Rotate270FlipNone)
        End Select
      End If

      '----- DISEGNO MAPPA
      Using pbrFill As New SolidBrush(Me.Fill)
        ' The background square uses the new Width and Height, which the quarter-turn rotations do
        ' not change because the image is square.
        g.FillRectangle(pbrFill, rect.X, rect.Y, Me.Width, Me.Height)
      End Using
      g.DrawImage(mapFinal, rect.X, rect.Y)

    End Using

  End Sub

  ''' <summary>
  ''' Pads or cuts the value to exactly MaxLenght characters, so every value reaches
  ''' QRCodeUtils.Generate with the same length, then draws the rotated bitmap and adopts its size.
  ''' </summary>
  Private Sub DrawQrCode_Fixed(ByRef g As Graphics, rect As Rectangle)
    If Me.Value.Trim.Length <= 0 Then Exit Sub

    Dim pstrValue As String = Me._value
    ' Example: MaxLenght 10 turns "ABC" into "ABC" followed by 7 spaces, and cuts a 12-character
    ' value after its tenth character.
    If pstrValue.Length > Me.MaxLenght Then pstrValue = pstrValue.Substring(0, Me.MaxLenght)
    pstrValue = pstrValue.PadRight(Me.MaxLenght, " "c)


    Using bmpQRCode As Bitmap = QRCodeUtils.Generate(pstrValue, Personalization.PixelSize_QRCode, Me)
      If bmpQRCode IsNot Nothing Then
        Select Case Me.Rotation
          Case eRotation.Rotate_0
            'niente
          Case eRotation.Rotate_90
            bmpQRCode.RotateFlip(RotateFlipType.Rotate90FlipNone)
          Case eRotation.Rotate_180
            bmpQRCode.RotateFlip(RotateFlipType.Rotate180FlipNone)
          Case eRotation.Rotate_270
            bmpQRCode.RotateFlip(RotateFlipType.Rotate270FlipNone)
        End Select
      End If

      If bmpQRCode Is Nothing Then Exit Sub

      ' A positive StrokeWidth gives a frame: the full area is filled with Stroke, and the code is
      ' drawn shrunk by twice StrokeWidth and inset by StrokeWidth on each side.
      If Me.StrokeWidth > 0 Then
        Using pbrStroke As New SolidBrush(Me.Stroke)
          g.FillRectangle(pbrStroke, rect.X, rect.Y, bmpQRCode.Width, bmpQRCode.Height)
        End Using
      End If

      g.DrawImage(bmpQRCode, rect.X + Me.StrokeWidth, rect.Y + Me.StrokeWidth, bmpQRCode.Width - (2 * Me.StrokeWidth), bmpQRCode.Height - (2 * Me.StrokeWidth))
      ' Width and Height take the rotated bitmap's size, so they are swapped relative to the
      ' unrotated code after a quarter turn.
      Me.Width = bmpQRCode.Width
      Me.Height = bmpQRCode.Height
    End Using

  End Sub

  ''' <summary>
  ''' Applies a rectangle from the editor, keeping Width and Height in the element's own unrotated
  ''' frame.
  ''' </summary>
  Public Overrides Sub Resize(newRectangle As System.Drawing.Rectangle)
    'NON può andare a 0 (invisibile alla vista)... e nemmeno ad altezza negativa .
    Me.X = newRectangle.X
    Me.Y = newRectangle.Y

    ' For quarter turns the on-screen width is the element's Height, so the values are swapped
    ' back.
    Select Case Me.Rotation
      Case eRotation.Rotate_0, eRotation.Rotate_180
        Me.Width = newRectangle.Width
        Me.Height = newRectangle.Height
      Case eRotation.Rotate_90, eRotation.Rotate_270
        Me.Width = newRectangle.Height
        Me.Height = newRectangle.Width
    End Select

    ' A size of 0 or less is raised to 1 so the element never collapses.
    If Me.Width <= 0 Then Me.Width = 1
    If Me.Height <= 0 Then Me.Height = 1

  End Sub

  ''' <summary>
  ''' True for every linear type; None and QRCODE give False.
  ''' </summary>
  Public Function isBarcode() As Boolean
    Select Case Me._Barcode
      Case eBarcodeType.None, eBarcodeType.QRCODE
        Return False
    End Select

    Return True
  End Function

#End Region

End Class
