' Holds one label definition and turns it into printer output. A label is one of three things: raw
' serial text bytes, a set of positioned texts, lines, barcodes, images and QR codes sent as
' commands through a ClassPrinterInterface, or a Document of elements printed on a Windows
' printer. Serialize and DeSerialize turn the whole object into XML and back, and DeSerialize also
' moves fields of older saved formats into place. Before printing, ReplaceMacros puts macro values
' into every part of the label, and ProcessMacro parses each bracketed macro and its formatting
' options. PrintToByte saves the command-path templates before this replacement and puts them back
' afterwards, while the Windows text elements are reset from their OriginalText at the start of
' each replacement.
Imports System.Xml.Serialization
Imports System.Text
Imports System.IO
Imports System.Text.RegularExpressions

<Serializable()> _
Public Class ClassEtichetta
    ''' <summary>
    ''' The five element lists start as Nothing but are created by the constructor, so the For Each
    ''' loops over them in this class find a list on any object built with New.
    ''' </summary>
    Private _LabelTextList As List(Of LabelText) = Nothing
    Private _LabelLineList As List(Of LabelLine) = Nothing
    Private _LabelBarcodeList As List(Of LabelBarcode) = Nothing
    Private _LabelImageList As List(Of LabelImage) = Nothing
    Private _LabelQrList As List(Of LabelQrcode) = Nothing
    ''' <summary>
    ''' Width and Height are copied to the interface's LabelWidth and LabelHeight before each
    ''' command-path print. Their default is 20.
    ''' </summary>
    Private _Width As Integer = 20
    Private _Height As Integer = 20
    Private _Name As String = String.Empty
    Private _Model As ClassPrinterInterface.ePrinterModel = ClassPrinterInterface.ePrinterModel.None
    ''' <summary>
    ''' Working buffer for the serial text with macros applied. ReplaceMacros rebuilds it from
    ''' SerialText on every call, and PrintToByte reads it, so SerialText itself is never changed by
    ''' printing.
    ''' </summary>
    Private _SerialTextOutput As Byte()

#Region "Nuove proprietà"
    ''' <summary>
    ''' PrintToByte only tests for SerialText. Every other value, Windows included, takes the
    ''' command path through the printer interface.
    ''' </summary>
    Private m_LabelType As enLabelType = enLabelType.Serial
#Region "Proprieta per il solo tipo di etichetta seriale"
    ''' <summary>
    ''' Kept as a string and turned into a Windows code page by Common.GetWindowsCodePage when
    ''' PrintToString decodes the output. PrintToByte also hands it to the interface.
    ''' </summary>
    Private m_CodePage As String = "1252"
    ''' <summary>
    ''' Raw template bytes for SerialText labels. An empty array gives an empty output, because
    ''' ReDim to length minus one yields a zero-length array.
    ''' </summary>
    Private m_SerialText As Byte() = New Byte() {}
    Public Property LabelType() As enLabelType
        Get
            Return m_LabelType
        End Get
        Set(ByVal value As enLabelType)
            m_LabelType = value
        End Set
    End Property

    ''' <summary>
    ''' Imposta e restituisce il formato scelto per la stampante
    ''' </summary>
    ''' <value>Formato etichetta</value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Width() As Integer
        Get
            Return _Width
        End Get
        Set(ByVal value As Integer)
            _Width = value
        End Set
    End Property

    Public Property Height() As Integer
        Get
            Return _Height
        End Get
        Set(ByVal value As Integer)
            _Height = value
        End Set
    End Property

    ''' <summary>
    ''' Imposta e restituisce il nome del formato utilizzato
    ''' </summary>
    ''' <value>Nome formato</value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    Public Property CodePage() As String
        Get
            Return m_CodePage
        End Get
        Set(ByVal value As String)
            m_CodePage = value
        End Set
    End Property

    Public Property SerialText() As Byte()
        Get
            Return m_SerialText
        End Get
        Set(ByVal value As Byte())
            m_SerialText = value
        End Set
    End Property
#End Region

    ''' <summary>
    ''' Imposta e restituisce il modello di stampante con cui stampare
    ''' </summary>
    ''' <value>modello stampante</value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Model() As ClassPrinterInterface.ePrinterModel
        Get
            Return _Model
        End Get
        Set(ByVal value As ClassPrinterInterface.ePrinterModel)
            _Model = value
        End Set
    End Property

#Region "Proprietà etichette visuall"
    ''' <summary>
    ''' Imposta e restituisce il formato di testo completo
    ''' </summary>
    ''' <value>testo completo</value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property LabelTextList() As List(Of LabelText)
        Get
            Return _LabelTextList
        End Get
        Set(ByVal value As List(Of LabelText))
            _LabelTextList = value
        End Set
    End Property
    Public Property LabelLineList() As List(Of LabelLine)
        Get
            Return _LabelLineList
        End Get
        Set(ByVal value As List(Of LabelLine))
            _LabelLineList = value
        End Set
    End Property
    Public Property LabelBarcodeList() As List(Of LabelBarcode)
        Get
            Return _LabelBarcodeList
        End Get
        Set(ByVal value As List(Of LabelBarcode))
            _LabelBarcodeList = value
        End Set
    End Property
    Public Property LabelImageList() As List(Of LabelImage)
        Get
            Return _LabelImageList
        End Get
        Set(ByVal value As List(Of LabelImage))
            _LabelImageList = value
        End Set
    End Property
    Public Property LabelQrList() As List(Of LabelQrcode)
        Get
            Return _LabelQrList
        End Get
        Set(ByVal value As List(Of LabelQrcode))
            _LabelQrList = value
        End Set
    End Property

    ''' <summary>
    ''' Created eagerly, so a new label always has a Document. DeSerialize and ReplaceMacros still
    ''' check it and its Elements for Nothing, because XML loading can replace it.
    ''' </summary>
    Private m_WindowsLabel As New Document
    Public Property WindowsLabel() As Document
        Get
            Return m_WindowsLabel
        End Get
        Set(ByVal value As Document)
            m_WindowsLabel = value
        End Set
    End Property
#End Region

#End Region


    'Costruttore della classe
    Public Sub New()
        ' Every list is created here so that loops over a fresh label see empty lists instead of
        ' Nothing.
        Me._LabelTextList = New List(Of LabelText)
        Me._LabelLineList = New List(Of LabelLine)
        Me._LabelBarcodeList = New List(Of LabelBarcode)
        Me._LabelImageList = New List(Of LabelImage)
        Me._LabelQrList = New List(Of LabelQrcode)
    End Sub

    'Serializzazione della classe
    ''' <summary>
    ''' Serializza la classe
    ''' </summary>
    ''' <returns>Classe Serializzata</returns>
    ''' <remarks></remarks>
    Public Function Serialize() As Byte()
        ' Starts empty, so a failure before serialization completes returns an empty array.
        Dim _bResult As Byte() = New Byte() {}
        Dim xmlSerializer As XmlSerializer = Nothing
        Dim iStream As Stream = Nothing
        Try
            xmlSerializer = New XmlSerializer(GetType(ClassEtichetta))
            iStream = New MemoryStream()
            xmlSerializer.Serialize(iStream, Me)
            ' GetBuffer returns the stream's whole internal buffer, which can be longer than the
            ' XML written. The unused tail is zero bytes, and the loop below cuts it off.
            _bResult = DirectCast(iStream, MemoryStream).GetBuffer()

            ' j marks the new length. It stays at the full length when every byte is zero.
            ' Example: with a 256-byte buffer whose last nonzero byte is at index 199, j becomes
            ' 200 and the array is resized to 200 bytes.
            Dim j As Integer = _bResult.Length
            For i As Integer = _bResult.Length - 1 To 0 Step -1
                If Not _bResult(i) = 0 Then
                    j = i + 1
                    Exit For
                End If
            Next

            Array.Resize(_bResult, j)
        Catch ex As Exception
            ' Errors are only shown in a message box. The function still returns whatever _bResult
            ' holds at that point.
            MsgBox(ex.Message)
        Finally
            If Not iStream Is Nothing Then
                iStream.Dispose()
                iStream.Close()
            End If
            xmlSerializer = Nothing
        End Try
        Return _bResult
    End Function
    'Deserializzazione della classe
    ''' <summary>
    ''' Deserializza un array di byte in una classe
    ''' </summary>
    ''' <param name="_bBuff">classe serializzata</param>
    ''' <returns>Classe deserializzata</returns>
    ''' <remarks></remarks>
    Public Shared Function DeSerialize(ByRef _bBuff As Byte()) As ClassEtichetta
        ' The XML is read back as UTF-8 text. A Nothing buffer skips everything and returns
        ' Nothing, and any exception during loading or fix-up also returns Nothing.
        Dim xmlSerializer As XmlSerializer = New XmlSerializer(GetType(ClassEtichetta))
        Dim _Obj As ClassEtichetta = Nothing

        Try
            If Not _bBuff Is Nothing Then
                Dim xmlString As String = Encoding.UTF8.GetString(_bBuff)
                Dim xmlTextReader As StringReader = New StringReader(xmlString)
                _Obj = DirectCast(xmlSerializer.Deserialize(xmlTextReader), ClassEtichetta)
                ' The parameter is ByRef, so the caller's own array variable is set to Nothing
                ' after a successful parse.
                _bBuff = Nothing

                xmlTextReader.Close()
                xmlTextReader.Dispose()
                xmlTextReader = Nothing

                'sistema le cose errate dei formati vecchi
                If Not _Obj.WindowsLabel Is Nothing Then
                    ' Each text element's current Text is stored as OriginalText. ReplaceMacros
                    ' later restores Text from it before every replacement, so macros are applied
                    ' to the saved template and not to the last printed values.
                    If Not _Obj.WindowsLabel.Elements Is Nothing Then
                        For Each elem As Object In _Obj.WindowsLabel.Elements
                            If TypeOf elem Is TextElement Then
                                DirectCast(elem, TextElement).OriginalText = (CType(elem, TextElement)).Text
                            End If
                        Next
                    End If
                End If

                Dim text1 As LabelText = Nothing
                For Each text1 In _Obj.LabelTextList
                Next

                Dim bar As LabelBarcode = Nothing
                For Each bar In _Obj.LabelBarcodeList
                Next


                Dim img As LabelImage = Nothing
                ' Older formats kept an image macro in a separate Macro field. It is appended to
                ' FileName and cleared, so that ProcessMacro on FileName handles it like any other
                ' macro in the template.
                For Each img In _Obj.LabelImageList
                    If Not String.IsNullOrEmpty(img.Macro) Then
                        img.FileName &= img.Macro
                        img.Macro = ""    'elimino pure la Macro
                    End If
                Next

                Dim qr As LabelQrcode = Nothing
                ' The same move for QR codes: the Macro field is appended to Testo, where
                ' ReplaceMacros looks for macros.
                For Each qr In _Obj.LabelQrList
                    If Not String.IsNullOrEmpty(qr.Macro) Then
                        qr.Testo &= qr.Macro
                        qr.Macro = ""    'elimino pure la Macro
                    End If
                Next
            End If
        Catch ex As Exception
            Return Nothing
        Finally
            xmlSerializer = Nothing
        End Try

        Return _Obj
    End Function

    'Stampa etichetta
    ''' <summary>
    ''' Invio etichette alla porta con cui è connessa la stampante
    ''' </summary>
    ''' <param name="_Interface">Interfaccia con cui si sta comunicando</param>
    ''' <param name="MacrosVal">Contiene le macro e la loro descrizione</param>
    ''' <remarks></remarks>
    Public Function PrintToString(ByVal _Interface As ClassPrinterInterface, ByVal MacrosVal As List(Of Common.stMacro), ByVal Copies As Integer, ByVal _Mode As enPrintMode) As String
        ' The bytes are decoded with the label's code page, not as UTF-8. The string therefore
        ' shows each byte as that code page maps it.
        Dim StrToSend As Byte() = PrintToByte(_Interface, MacrosVal, Copies, _Mode)
        Dim ascii As Encoding = Encoding.GetEncoding(Common.GetWindowsCodePage(CodePage))


        Return ascii.GetString(StrToSend)
    End Function


    Public Function PrintToByte(ByVal _Interface As ClassPrinterInterface, ByVal MacrosVal As List(Of Common.stMacro), ByVal Copies As Integer, ByVal _Mode As enPrintMode) As Byte()
        ' The code page is given to the interface even on the SerialText path, where the interface
        ' is otherwise not used.
        If Not _Interface Is Nothing Then _Interface.CodePage = Me.CodePage
        If LabelType = enLabelType.SerialText Then
            ' This copy is redone inside ReplaceMacros, which overwrites _SerialTextOutput with
            ' the macro-substituted bytes.
            ReDim _SerialTextOutput(SerialText.Length - 1)
            Array.Copy(SerialText, _SerialTextOutput, SerialText.Length)

            Dim ret As Byte() = New Byte() {}
            Me.ReplaceMacros(MacrosVal)
            Dim j As Integer = 0
            ' The substituted text is repeated once per copy. Example: 10 output bytes and Copies
            ' 3 give a 30-byte result. Copies of zero or less give an empty array.
            For cp As Integer = 0 To Copies - 1
                Array.Resize(ret, ret.Length + _SerialTextOutput.Length)
                For i As Integer = 0 To _SerialTextOutput.Length - 1
                    ret(j) = _SerialTextOutput(i)
                    j += 1
                Next
            Next
            Return ret
        Else
            ' The command path needs an interface and returns Nothing without one. The SerialText
            ' path above works without one.
            If _Interface Is Nothing Then Return Nothing

            ' The macros go into the serial elements for this print only: their templates stay.
            Dim texts As String() = LabelTextList.Select(Function(t) t.Content).ToArray()
            Dim bars As String() = LabelBarcodeList.Select(Function(b) b.Content).ToArray()
            Dim readables As String() = LabelBarcodeList.Select(Function(b) If(b.TextLabel Is Nothing, Nothing, b.TextLabel.Content)).ToArray()
            Dim images As String() = LabelImageList.Select(Function(i) i.FileName).ToArray()
            Dim qrs As String() = LabelQrList.Select(Function(q) q.Testo).ToArray()
            ' ReplaceMacros writes the substituted values into the lists themselves. The arrays
            ' captured just above let the loops at the end put the templates back.
            Me.ReplaceMacros(MacrosVal)

            _Interface.LabelWidth = Me.Width
            _Interface.LabelHeight = Me.Height
            ' The interface builds its Output from the calls that follow, so it is cleared first
            ' to avoid carrying commands over from a previous label.
            _Interface.ClearOutput()
            'Header
            If _Mode <> enPrintMode.EndFormat Then
                ' In Full and PreFormat modes the header is sent. In EndFormat mode it is left
                ' out, because that mode continues a format already started.
                _Interface.SendHeader()
            End If

            'etichette
            Dim text1 As LabelText = Nothing
            For Each text1 In Me.LabelTextList
                Dim retText As List(Of LabelText)
                If text1.Multiline Then
                    ' A multiline text is split by Common.ExpandText into several LabelText
                    ' entries, and each one is sent as its own text command.
                    retText = Common.ExpandText(text1, text1.Content)
                    For Each txt As LabelText In retText
                        _Interface.SendText(txt.X, txt.Y, txt.Font, Common.enOrientation.No, txt.Stretch_X, txt.Stretch_Y, txt.Content)
                    Next
                Else
                    _Interface.SendText(text1.X, text1.Y, text1.Font, Common.enOrientation.No, text1.Stretch_X, text1.Stretch_Y, text1.Content)
                End If
            Next

            Dim line As LabelLine = Nothing
            For Each line In Me.LabelLineList
                _Interface.SendLine(line.X, line.Y, line.Width, line.Tickness)
            Next

            Dim bar As LabelBarcode = Nothing
            For Each bar In Me.LabelBarcodeList
                ' A barcode with its own TextLabel is sent with the printer's human-readable line
                ' turned off, and the label's text is printed at its own position instead.
                ' Otherwise the barcode's HumanReadable flag decides.
                If bar.TextLabel Is Nothing Then
                    _Interface.SendBarcode(bar.X, bar.Y, Common.enOrientation.No, bar.BarcodeType, bar.Height, bar.ExpandFactor, bar.HumanReadable, bar.Content)
                Else
                    _Interface.SendBarcode(bar.X, bar.Y, Common.enOrientation.No, bar.BarcodeType, bar.Height, bar.ExpandFactor, False, bar.Content)
                    _Interface.SendText(bar.TextLabel.X, bar.TextLabel.Y, bar.TextLabel.Font, Common.enOrientation.No, bar.TextLabel.Stretch_X, bar.TextLabel.Stretch_Y, bar.TextLabel.Content)
                End If
            Next

            Dim img As LabelImage = Nothing
            For Each img In Me.LabelImageList
                Dim _filename As String = img.FileName
                ' A preloaded image is only placed, using its file name without folder in upper
                ' case. Any other image is first uploaded from its full path and then placed by
                ' the part of the path after the last backslash.
                If img.PreLoaded Then
                    _Interface.SendPutPicture(img.X, img.Y, Path.GetFileName(_filename).ToUpper, False)
                Else
                    Try
                        _Interface.SendUploadPicture(img.FileName, True)
                        If img.FileName.LastIndexOf("\") > -1 Then
                            _Interface.SendPutPicture(img.X, img.Y, _filename.Substring(img.FileName.LastIndexOf("\") + 1), True)
                        Else
                            _Interface.SendPutPicture(img.X, img.Y, _filename, True)
                        End If
                    Catch ex As Exception
                        ' A failed upload shows a message box and the loop goes on with the next
                        ' image, so the label is still produced.
                        MsgBox(ex.Message)
                    End Try
                End If
            Next

            Dim qr As LabelQrcode = Nothing
            For Each qr In Me.LabelQrList
                _Interface.SendQRcode(qr.X, qr.Y, Common.enOrientation.No, qr.CellSize, qr.Testo)
            Next


            'Footer
            If _Mode <> enPrintMode.PreFormat Then
                ' In PreFormat mode no footer is sent. Full and EndFormat send it with the copy
                ' count, so copies are left to the printer here and not repeated in the output.
                _Interface.SendFooter(Copies)
            End If
            ' The templates are put back by position. This relies on the lists keeping the same
            ' order and count during the call.
            For i As Integer = 0 To texts.Length - 1 : LabelTextList(i).Content = texts(i) : Next
            For i As Integer = 0 To bars.Length - 1 : LabelBarcodeList(i).Content = bars(i) : Next
            For i As Integer = 0 To readables.Length - 1
                If readables(i) IsNot Nothing Then LabelBarcodeList(i).TextLabel.Content = readables(i)
            Next
            For i As Integer = 0 To images.Length - 1 : LabelImageList(i).FileName = images(i) : Next
            For i As Integer = 0 To qrs.Length - 1 : LabelQrList(i).Testo = qrs(i) : Next
            Return _Interface.Output
        End If
    End Function
    ''' <summary>
    ''' Holds one match of a macro in a text: where it is, how long it is, the options parsed from
    ''' it, and the text that replaces it. ProcessMacro fills one per match and then applies them in
    ''' order.
    ''' </summary>
    Public Structure MacroReplacer
        Public StartIndex As Integer
        Public MacroLenght As Integer
        Public OriginalString As String
        Public Value As String
        Public MacroName As String
        Public ReplacedValue As String
        Public FixedLenght As Integer
        Public Padding As String
        Public PaddingChar As String
        Public NDecimal As Integer
        Public SeparatorChar As String
        Public IncludeSeparator As Boolean
        Public MaximumLenght As Integer
    End Structure
    Public Enum enLabelType As Byte
        Serial = 0
        Windows = 1
        SerialText = 2
    End Enum
    ''' <summary>
    ''' PrintToByte uses these only to decide whether to send the header and the footer. The element
    ''' commands are sent in every mode.
    ''' </summary>
    Public Enum enPrintMode As Byte
        ''' <summary>
        '''  Usato quando si stampa l'etichetta una sola volta e si stampa 
        '''  la pagina dall'inizio alla fine senza interruzioni. Ad 
        '''  esempio e' la modalita' che si deve utilizzare quando con 
        '''  una singola pagina si stamperanno piu' etichette tutte 
        '''  uguali.
        ''' </summary>
        Full = 1
        ''' <summary>
        '''  Utilizzato quando l'etichetta verra' stampata identica piu' 
        '''  volte e si vuole rendere piu' veloce la stampa memorizzando 
        '''  in un buffer l'impaginazione fissa dell'etichetta stessa.
        ''' </summary>
        PreFormat = 2
        ''' <summary>
        '''  Se dopo il preformat si vogliono inserire dei parametri 
        '''  variabili che sono comuni a piu' etichette ma non ancora 
        '''  disponibili nel caso delle seriali.
        ''' </summary>
        EndFormat = 3
    End Enum

    ''' <summary>
    ''' Applies every macro, in list order, to the serial text, the command-path lists and the
    ''' Windows document elements. The serial text always starts from SerialText and the Windows
    ''' texts from OriginalText, while the command-path lists are changed in place.
    ''' </summary>
    Public Sub ReplaceMacros(ByVal MacrosVal As List(Of Common.stMacro))
        'copy of original SerialText
        ReDim _SerialTextOutput(SerialText.Length - 1)
        Array.Copy(SerialText, _SerialTextOutput, SerialText.Length)
        ' Restoring the Windows texts first means each call substitutes into the template. Without
        ' it, a macro already replaced on an earlier print would no longer be found.
        If Not Me.WindowsLabel Is Nothing Then
            If Not Me.WindowsLabel.Elements Is Nothing Then
                For Each elem As Object In Me.WindowsLabel.Elements
                    If TypeOf elem Is TextElement Then
                        DirectCast(elem, TextElement).Text = (CType(elem, TextElement)).OriginalText
                    End If
                Next
            End If
        End If

        Dim strSerial As String
        ' The serial bytes are treated as UTF-8 for replacement and are encoded back as UTF-8 at
        ' the end.
        strSerial = Encoding.UTF8.GetString(_SerialTextOutput)

        Dim macro As Common.stMacro = Nothing
        For Each macro In MacrosVal
            strSerial = ProcessMacro(strSerial, macro)
            Dim text1 As LabelText = Nothing
            ' Each text is rebuilt by ProcessText with the full macro list, not only the current
            ' macro.
            For Each text1 In Me.LabelTextList
                'uso il contenuto normale perchè quello multiline è solo per la stampa
                text1.Content = ProcessText(text1, MacrosVal)
            Next

            Dim bar As LabelBarcode = Nothing
            For Each bar In Me.LabelBarcodeList
                ' Every caret in barcode content is turned into "!102" before the macro is
                ' applied.
                bar.Content = bar.Content.Replace("^", "!102")
                If bar.ContentStructure.Count > 0 Then
                    'aggiornato e messo ciclo interno per asn 
                    If ProcessMacro(bar.Content, macro) <> bar.Content Then
                        bar.Content = ProcessStructure(bar.ContentStructure, MacrosVal)
                    End If
                Else
                    ' An exact macro name, such as "[Lotto]", is replaced directly. A form with
                    ' options, such as "[Lotto;10]", does not contain the exact name and goes
                    ' through ProcessMacro.
                    If bar.Content.Contains(macro.Name) Then
                        bar.Content = bar.Content.Replace(macro.Name, macro.Value)
                    Else
                        bar.Content = ProcessMacro(bar.Content, macro)
                    End If
                End If
                If bar.TextLabel IsNot Nothing Then bar.TextLabel.Content = ProcessMacro(bar.TextLabel.Content, macro)
            Next

            Dim img As LabelImage = Nothing
            For Each img In Me.LabelImageList
                img.FileName = ProcessMacro(img.FileName, macro)
            Next

            Dim qr As LabelQrcode = Nothing
            For Each qr In Me.LabelQrList
                qr.Testo = ProcessMacro(qr.Testo, macro)
            Next


            If Me.WindowsLabel IsNot Nothing Then
                If Me.WindowsLabel.Elements IsNot Nothing Then
                    For Each elem As Object In Me.WindowsLabel.Elements
                        If TypeOf elem Is TextElement Then
                            Dim txt As TextElement = CType(elem, TextElement)
                            txt.Text = ProcessMacro(txt.Text, macro)
                        End If
                        If TypeOf elem Is ImageElement Then
                            Dim imgElem As ImageElement = CType(elem, ImageElement)
                            Try
                                If Not String.IsNullOrEmpty(imgElem.Macro) Then
                                    ' The image path is the processed macro text. Load failures
                                    ' are ignored, so the element keeps its previous image.
                                    imgElem.Image = System.Drawing.Image.FromFile(ProcessMacro(imgElem.Macro, macro))
                                End If
                            Catch ex As Exception

                            End Try
                        End If
                        If TypeOf elem Is QRCodeElement Then
                            Dim qrElem As QRCodeElement = CType(elem, QRCodeElement)
                            qrElem.Testo = ProcessMacro(qrElem.Testo, macro)
                            ' The QR image is generated again after every macro, so it matches the
                            ' current Testo.
                            qrElem.GenerateQR()
                        End If
                    Next
                End If
            End If
        Next
        macro = Nothing

        'Pulizia di eventuale codice estraneo (ad esempio nelle QRCODE campate male)
        If strSerial.Length > 5 Then
            Dim strTmp As String = ""
            Dim strCheck As String = ""
            For i As Integer = 0 To strSerial.Length - 1
                If strSerial.Chars(i) = CChar("@") And i <= strSerial.Length - 6 Then '6 e' la lunghezza massima della stringa che mi interessa
                    strCheck = strSerial.Substring(i, 6)
                    If strCheck.StartsWith("@[") And strCheck.EndsWith("]") Then
                        'ho trovato il pattern @[127]
                        If IsNumeric(strCheck.Substring(2, 3)) Then
                            'il carattere estratto dovrebbe essere un numero', verifico che non sia maggiore di 255
                            If Not CInt(strCheck.Substring(2, 3)) > 255 Then
                                strTmp = strTmp & ChrW(CInt(strCheck.Substring(2, 3)))
                                ' Skips the rest of the six-character pattern. With Continue For,
                                ' the loop's own step then moves past the closing bracket.
                                i += 5
                                Continue For
                            Else
                                strTmp = strTmp & strSerial.Chars(i)
                            End If
                        Else
                            strTmp = strTmp & strSerial.Chars(i)
                        End If
                    Else
                        strTmp = strTmp & strSerial.Chars(i)
                    End If
                Else
                    strTmp = strTmp & strSerial.Chars(i)
                End If
            Next
            strSerial = strTmp
        End If

        ' The result goes only to _SerialTextOutput. SerialText keeps the template for the next
        ' print.
        _SerialTextOutput = ASCIIEncoding.UTF8.GetBytes(strSerial)
    End Sub
    ''' <summary>
    ''' Replaces every occurrence of one macro in FullText, including occurrences with options
    ''' written as "[Name;fixed;pad;padchar;decimals;separator;includeSeparator;max]". An empty
    ''' FullText is returned as it is, and Nothing gives an empty string.
    ''' </summary>
    Function ProcessMacro(FullText As String, Macro As Common.stMacro) As String
        Dim lstReplacers As List(Of MacroReplacer) = New List(Of MacroReplacer) 'containing macro found inText to replace
        Dim curMacroReplacer As MacroReplacer = New MacroReplacer 'current objetc in replacing
        Dim result As String = FullText
        Dim elements As String()
        curMacroReplacer.StartIndex = 0
        curMacroReplacer.MacroLenght = 0
        result = FullText

        If FullText Is Nothing Then Return ""
        If FullText.Length < 1 Then Return FullText

        'matches of the Macroname in the string
        Dim matches As MatchCollection = Regex.Matches(FullText, "(" & Regex.Escape(Macro.Name.Replace("]", "")) & "[^\]]*\])")

        For Each m As Match In matches
            curMacroReplacer = New MacroReplacer

            'fillin the item
            curMacroReplacer.StartIndex = m.Index
            curMacroReplacer.MacroLenght = m.Length
            curMacroReplacer.OriginalString = m.Value
            ' The closing bracket is cut off before the split. "[Peso;8;dx;0;2]" gives "[Peso",
            ' "8", "dx", "0" and "2": fixed length 8, padding "dx", pad character "0" and 2
            ' decimals.
            elements = curMacroReplacer.OriginalString.Substring(0, curMacroReplacer.OriginalString.Length - 1).Split(";"c)

            'possibile conflitto nel caso ci siano due macro una contenuta dentro l'altra
            'ad esempio [Imball] & [Imballo_Desc]

            ' The match is this macro when its name, before any ";", is the macro's name.
            If (elements(0) & "]").Trim().ToUpper() = Macro.Name.ToString().Trim().ToUpper() Then
                curMacroReplacer.MacroName = elements(0)
                curMacroReplacer.Value = elements(0)
                curMacroReplacer.Value = Macro.Value
                If elements.Length >= 2 AndAlso IsNumeric(elements(1)) Then
                    curMacroReplacer.FixedLenght = CInt(elements(1))
                Else
                    ' Without a numeric length, the fixed length is the value's own length, so no
                    ' padding happens.
                    curMacroReplacer.FixedLenght = curMacroReplacer.Value.Length
                End If
                If elements.Length >= 3 AndAlso elements(2).Length > 0 Then
                    curMacroReplacer.Padding = elements(2)
                Else
                    ' "sx" pads on the right, which puts the value on the left. Any other text
                    ' pads on the left.
                    curMacroReplacer.Padding = "sx" 'di default è a sinistra
                End If
                If elements.Length >= 4 AndAlso elements(3).Length > 0 Then
                    curMacroReplacer.PaddingChar = elements(3)
                Else
                    curMacroReplacer.PaddingChar = " " 'di default ci sono gli spazi
                End If
                If elements.Length >= 5 AndAlso IsNumeric(elements(4)) Then
                    ' A negative decimals option leaves NDecimal at the structure's default of 0,
                    ' which still counts as set in the test below.
                    If CInt(elements(4)) >= 0 Then 'valori negativi come input non sono consentiti
                        curMacroReplacer.NDecimal = CInt(elements(4))
                    End If
                Else
                    curMacroReplacer.NDecimal = -1
                End If
                If elements.Length >= 6 AndAlso elements(5).Length > 0 Then
                    curMacroReplacer.SeparatorChar = elements(5)
                Else
                    curMacroReplacer.SeparatorChar = Common.DecimalSeparator
                End If
                If elements.Length >= 7 AndAlso (CBool(elements(6).ToUpper) = True Or CBool(elements(6).ToUpper) = False) Then 'bBoolean
                    curMacroReplacer.IncludeSeparator = CBool(elements(6))
                Else
                    curMacroReplacer.IncludeSeparator = True
                End If
                If elements.Length >= 8 AndAlso IsNumeric(elements(7)) Then
                    If CInt(elements(7)) >= 0 Then
                        curMacroReplacer.MaximumLenght = CInt(elements(7))
                    Else
                        ' A negative maximum (-1 for a variable-length AI) means no truncation.
                        curMacroReplacer.MaximumLenght = -1
                    End If
                Else
                    curMacroReplacer.MaximumLenght = -1
                End If

                Dim newValue As String = Nothing
                ' An OnReplacingMacro handler can return the final text. A non-empty result is
                ' used as it is, and the decimal, padding and length rules below are then skipped.
                Common.OnReplacingMacro(Macro.Name, Macro.Value, curMacroReplacer.FixedLenght, curMacroReplacer.Padding, curMacroReplacer.PaddingChar, curMacroReplacer.NDecimal, curMacroReplacer.SeparatorChar, curMacroReplacer.IncludeSeparator, curMacroReplacer.MaximumLenght, newValue)
                If Not String.IsNullOrEmpty(newValue) Then
                    curMacroReplacer.ReplacedValue = newValue
                Else
                    curMacroReplacer.ReplacedValue = Macro.Value
                    ' The value goes through the decimal handling only when an option asks for it:
                    ' decimals given, a separator other than the system one, or the separator left
                    ' out.
                    If curMacroReplacer.NDecimal > -1 Or curMacroReplacer.SeparatorChar <> Common.DecimalSeparator Or Not curMacroReplacer.IncludeSeparator Then 'trasformo in decimal se obbligatorio
                        Dim trans As Decimal = 0
                        Decimal.TryParse(Common.DecimalString(curMacroReplacer.ReplacedValue), trans)
                        ' With zero decimals the value is not rounded and keeps its text. The "F"
                        ' format adds no group separators.
                        If curMacroReplacer.NDecimal > 0 Then
                            trans = Decimal.Round(trans, curMacroReplacer.NDecimal)
                            curMacroReplacer.ReplacedValue = trans.ToString("F" & curMacroReplacer.NDecimal.ToString())
                        End If

                        If Not curMacroReplacer.IncludeSeparator Then 'if I don't have to include the separator, I remove it
                            ' With the separator left out, "12.50" would become "1250", assuming
                            ' the system separator is ".".
                            curMacroReplacer.ReplacedValue = curMacroReplacer.ReplacedValue.Replace(CStr(Common.DecimalSeparator), "")
                        Else 'then I have to include separator
                            If curMacroReplacer.SeparatorChar <> Common.DecimalSeparator Then
                                'and if it is not the system separator, I replace the macrofound one
                                curMacroReplacer.ReplacedValue = curMacroReplacer.ReplacedValue.Replace(CStr(Common.DecimalSeparator), curMacroReplacer.SeparatorChar)
                            End If
                        End If
                    End If
                    ' Example: with fixed length 8, padding "dx" and pad character "0", a
                    ' four-character value such as "3.46" becomes "00003.46". A value already at
                    ' or over the fixed length is left as it is.
                    If curMacroReplacer.FixedLenght > 0 And curMacroReplacer.ReplacedValue.Length < curMacroReplacer.FixedLenght Then
                        If curMacroReplacer.Padding.ToUpper.Trim = "SX" Then  'appendo lo spazio
                            curMacroReplacer.ReplacedValue = curMacroReplacer.ReplacedValue.PadRight(curMacroReplacer.FixedLenght, CChar(curMacroReplacer.PaddingChar))
                        Else
                            curMacroReplacer.ReplacedValue = curMacroReplacer.ReplacedValue.PadLeft(curMacroReplacer.FixedLenght, CChar(curMacroReplacer.PaddingChar))
                        End If
                    End If
                    ' Truncation comes after padding, so a maximum shorter than the fixed length
                    ' wins. Fixed length 10 with maximum 6 yields 6 characters.
                    If (curMacroReplacer.MaximumLenght >= 0 And curMacroReplacer.ReplacedValue.Length > curMacroReplacer.MaximumLenght) Then
                        curMacroReplacer.ReplacedValue = curMacroReplacer.ReplacedValue.Substring(0, curMacroReplacer.MaximumLenght)
                    End If
                End If

                lstReplacers.Add(curMacroReplacer)
            End If
        Next

        ' The matches are applied from left to right, and charDelta shifts each later start index
        ' by the length already gained or lost. Example: in "[A] x [A]", with value "12345", the
        ' first replacement adds 2 characters, so the second match moves from index 6 to 8.
        Dim charDelta As Integer = 0
        For Each mR As MacroReplacer In lstReplacers
            result = result.Remove(mR.StartIndex + charDelta, mR.MacroLenght).Insert(mR.StartIndex + charDelta, mR.ReplacedValue)
            charDelta += (mR.ReplacedValue.Length - mR.MacroLenght)
        Next

        Return result
    End Function
    ''' <summary>
    ''' Fills in the macros and then prints the document's elements once per copy through a new
    ''' Printer for the named printer. Any exception only shows a message box.
    ''' </summary>
    Sub PrintWindows(_NomeStampante As String, MacrosVal As List(Of Common.stMacro), Copies As Integer)
        Me.ReplaceMacros(MacrosVal)
        Try
            Dim _IPrinter As IPrinter = Nothing
            _IPrinter = New Printer(_NomeStampante, False)
            Dim err As Exception = Nothing
            For i As Integer = 0 To Copies - 1
                _IPrinter.Print(Me.WindowsLabel.Elements, err)
            Next
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds a text's or a barcode's content from its structure template, applying every macro.
    ''' </summary>
    Private Function ProcessStructure(ContentStructure As List(Of Common.stStructureElement), MacrosVal As List(Of Common.stMacro)) As String
        ' Joins the MacroStr of every structure element into one template, then applies each macro
        ' to the whole. Example: elements "[Ordine]" and "-[Riga;3;dx;0]" give
        ' "[Ordine]-[Riga;3;dx;0]" before replacement.
        Dim result As String = ""
        ' Per ogni elemento (es. 400VEST-TNT-BCO-L)
        For Each StructureElement As Common.stStructureElement In ContentStructure
            ' Qui ci sarà qualcosa del tipo [Ordine];[5.5.1.1]
            result &= StructureElement.MacroStr
        Next
        For Each macro As Common.stMacro In MacrosVal
            result = ProcessMacro(result, macro)
        Next
        Return result
    End Function
    Private Function ProcessText(txt As LabelText, MacrosVal As List(Of Common.stMacro)) As String
        Dim tmpSerial As String = ""

        ' A text with a structure is always rebuilt from it, ignoring its current Content.
        ' Otherwise the macros are applied in order to the current Content.
        If (txt.ContentStructure.Count > 0) Then
            tmpSerial = ProcessStructure(txt.ContentStructure, MacrosVal)
        Else ' Sostituisce solo macro (es. [Ordine];[6]) 
            tmpSerial = txt.Content
            For Each macro As Common.stMacro In MacrosVal
                tmpSerial = ProcessMacro(tmpSerial, macro)
            Next
        End If
        Return tmpSerial
    End Function
End Class
