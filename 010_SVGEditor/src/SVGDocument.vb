' Models a whole SVG document as the root element: it holds child elements, writes them out as SVG
' text, rebuilds itself from SVG text or a file, rasterizes itself to a bitmap and substitutes
' macro values into tagged elements. getCodeSVG stores Colors and Notes as XML comments, and
' LoadFromString reads those comments back while ParseXmlNode turns each recognised tag into an
' element, recursing into groups. ExportBMP_Engine draws the children depth first through
' DrawElements and then the banners. getBMP_Bytes and ExportBMP_File then convert that bitmap
' according to Colors. Clone depends on this text round trip.
Imports System.Text.RegularExpressions
Imports System.Text
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Xml
Imports Macros

<Serializable()>
Public Class SVGDocument
    Inherits SvgElement

    Private _notes As String
    Public Property Notes As String
        Get
            Return _notes
        End Get
        Set(value As String)
            ' Kept trimmed, so the emptiness test in getCodeSVG and the text read back by
            ' LoadFromString see the same value.
            _notes = value.Trim
        End Set
    End Property

    Public Overrides ReadOnly Property Tag As String
        Get
            Return "SVG"
        End Get
    End Property

    Public Overrides Property ID As String
        Get
            Return MyBase.ID
        End Get
        Set(ByVal value As String)
            MyBase.ID = value
        End Set
    End Property

    ''' <summary>
    ''' Colour mode of the document. It sets each child's Style filter in getCodeSVG, the format in
    ''' getPixelFormat and the conversion in getBMP_Bytes and ExportBMP_File. It is saved as its
    ''' integer value inside a #Colors comment.
    ''' </summary>
    Public Property Colors() As Common.eColorType

    Public Overrides Property Width As Integer
        Get
            Return MyBase.Width
        End Get
        Set(value As Integer)
            MyBase.Width = value
        End Set
    End Property

    Public Overrides Property Height As Integer
        Get
            Return MyBase.Height
        End Get
        Set(value As Integer)
            MyBase.Height = value
        End Set
    End Property

    ReadOnly Property Size() As System.Drawing.Size
        Get
            ' A new Size is built on each read, so changing the returned value does not resize the
            ' document.
            Dim _s As New System.Drawing.Size(Width, Height)
            Return _s
        End Get
    End Property


    Public Overrides Property Opacity As Decimal
        Get
            Return MyBase.Opacity
        End Get
        Set(value As Decimal)
            MyBase.Opacity = value
        End Set
    End Property

    Private _viewbox As String
    Public Property ViewBox() As String
        Get
            Return _viewbox
        End Get
        Set(value As String)
            ' A value is accepted only if it holds exactly four runs of digits. "0 0 800 600" is
            ' kept, trimmed. "0 0 800" (three runs) and "0 0 1.5 600" (five runs: 0, 0, 1, 5, 600)
            ' both fall back to "0 0 0 0".
            Dim _matches As MatchCollection = Regex.Matches(value, "\d{1,}")
            If _matches.Count = 4 Then
                _viewbox = value.Trim
            Else
                _viewbox = "0 0 0 0"
            End If
        End Set
    End Property

    Public Overrides Property SubElements As System.Collections.Generic.List(Of SvgElement)
        Get
            Return MyBase.SubElements
        End Get
        Set(value As System.Collections.Generic.List(Of SvgElement))
            MyBase.SubElements = value
        End Set
    End Property

    ''' <summary>
    ''' Both constructors set the same defaults. The view box is written to the field directly, so
    ''' the setter's digit check is not applied here.
    ''' </summary>
    Public Sub New(ByVal id As String, ByVal w As Integer, ByVal h As Integer)
        MyBase.New(id)
        Me._notes = String.Empty
        Me.Colors = Common.eColorType.RGB
        Me._viewbox = "0 0 0 0"
        Me.Width = w
        Me.Height = h
    End Sub

    Public Sub New(ByVal ID As String, ByVal Size As System.Drawing.Size)
        MyBase.New(ID)
        Me._notes = String.Empty
        Me.Colors = Common.eColorType.RGB
        Me._viewbox = "0 0 0 0"
        Me.Width = Size.Width
        Me.Height = Size.Height
    End Sub

    Public Overrides Function getCodeSVG() As String
        ' Before writing, the Style of each direct child is overwritten to match Colors, so a
        ' style read from a file is replaced on every save. This loop does not reach elements
        ' nested inside groups.
        For Each _element As SvgElement In SubElements()
            Select Case Colors
                Case Common.eColorType.RGB
                    _element.Style = String.Empty
                Case Common.eColorType.Grayscale
                    _element.Style = "filter:url(#grayscale)"
                Case Common.eColorType.Black_White
                    _element.Style = "filter:url(#black_white)"
            End Select
        Next
        Dim _sb As New StringBuilder()
        ' The viewBox comes from the field as stored, which is either a four-number value or the
        ' "0 0 0 0" fallback.
        _sb.AppendFormat("<svg width='{0}' height='{1}' id='{2}' viewBox='{3}' xmlns='http://www.w3.org/2000/svg' xmlns:xlink='http://www.w3.org/1999/xlink'>", Width, Height, ID, Me._viewbox)
        _sb.AppendLine()
        ' Both filters are always written, so the filter:url references set in the loop above
        ' resolve whichever mode is chosen.
        _sb.AppendLine("<filter id='grayscale'> <feColorMatrix type='saturate' values='0'/> </filter>")
        _sb.AppendLine("<filter id='black_white'> <feColorMatrix type='saturate' values='0'/> </filter>")
        ' LoadFromString finds this comment through the "#Colors:'" pattern and turns the quoted
        ' integer back into Colors.
        _sb.AppendFormat("<!-- #Colors:'{0}' -->", CInt(Me.Colors))
        _sb.AppendLine()

        If Me.Notes.Trim.Length > 0 Then
            ' Each "-" followed by another "-" becomes "- ", so "a--b" is written as "a- -b" and
            ' "---" as "- - -". An XML comment may not contain "--". The spacing is not removed
            ' when the notes are read back.
            _sb.AppendFormat("<!-- #Notes:'{0}' -->", Regex.Replace(Me.Notes, "-(?=-)", "- "))
            _sb.AppendLine()
        End If

        For Each _element As SvgElement In SubElements
            _sb.AppendLine(_element.getCodeSVG)
        Next
        _sb.AppendLine("</svg>")
        Dim _res As String = _sb.ToString
        _sb = Nothing
        Return _res
    End Function

    ''' <summary>
    ''' Returns Nothing when the file does not exist. Otherwise it returns whatever LoadFromString
    ''' makes of the file's text, which can also be Nothing.
    ''' </summary>
    Public Shared Function LoadFromFile(ByVal filepath As String) As SVGDocument
        Dim _document As SVGDocument = Nothing
        If File.Exists(filepath) Then
            Dim _code As String = File.ReadAllText(filepath)
            _document = LoadFromString(_code)
        End If
        Return _document
    End Function

    ''' <summary>
    ''' Returns Nothing for an empty string or for XML that raises XmlException. Other exceptions,
    ''' such as a failed number conversion in ParseXmlNode, reach the caller.
    ''' </summary>
    Public Shared Function LoadFromString(ByVal code As String) As SVGDocument
        Dim _doc As New SVGDocument("", New System.Drawing.Size(0, 0))
        Dim xml As New XmlDocument
        Try
            If code <> "" Then
                xml.LoadXml(code)
                xml.Normalize()
                ' The temporary document starts with no children, so only elements parsed from the
                ' root end up in it.
                _doc.SubElements.Clear()
                Dim xn As XmlElement = xml.DocumentElement
                ' When the root has no children, its attributes are not read either, and the
                ' result keeps an empty ID and a zero size.
                If xn.HasChildNodes Then
                    ' The name is compared in upper case, so "svg" and "SVG" both match. With any
                    ' other root name, the children are still parsed but the ID, size and view box
                    ' stay at their defaults.
                    If xn.Name.ToUpper.Trim = "SVG" Then 'il primo elemento è lo svg che contiene tutto
                        _doc.ID = getAttributeString(xn.Attributes, "id", "")
                        _doc.Width = getAttributeInteger(xn.Attributes, "width", 0)
                        _doc.Height = getAttributeInteger(xn.Attributes, "height", 0)
                        _doc.ViewBox = getAttributeString(xn.Attributes, "viewBox", "")
                        ' Reset to RGB here. A #Colors comment met later among the children
                        ' overrides it.
                        _doc.Colors = Common.eColorType.RGB
                    End If

                    ' Only the root's direct children are visited. Comment nodes make ParseXmlNode
                    ' return Nothing, because "#comment" matches none of its cases, but they still
                    ' reach the extended-property check below.
                    For Each node As XmlNode In xn.ChildNodes
                        Dim _element As SvgElement = ParseXmlNode(node)
                        If _element IsNot Nothing Then _doc.SubElements.Add(_element)

                        'parsing extended property
                        If node.InnerText.Trim.Length > 0 Then
                            ' Takes the first "#name:'" pattern in the trimmed inner text. For a
                            ' comment node that is the comment body. The check also runs on
                            ' element nodes whose text happens to hold such a pattern.
                            Dim token As String = Regex.Match(node.InnerText.Trim, "#\S{1,}:'").Value
                            If token.Trim.Length > 0 Then
                                If token.ToUpper.Trim.StartsWith("#COLORS") Then
                                    ' The quoted text, for example "1" from #Colors:'1', is
                                    ' converted to the enum. The default 0 is used when the
                                    ' closing apostrophe is missing.
                                    _doc.Colors = getValueFromComment(node.InnerText, "#Colors", 0)
                                ElseIf token.ToUpper.Trim.StartsWith("#NOTES") Then
                                    ' Keeps everything after the first apostrophe and then drops
                                    ' the final character. For " #Notes:'hello' " this gives
                                    ' "hello' " trimmed to "hello'", and then "hello".
                                    token = node.InnerText.Substring(node.InnerText.IndexOf("'") + 1).Trim
                                    token = token.Substring(0, token.Length - 1)
                                    _doc.Notes = token.Trim
                                End If
                            End If
                        End If
                    Next
                End If
            Else
                _doc = Nothing
            End If
        Catch ex As XmlException
            _doc = Nothing
        End Try
        xml = Nothing
        Return _doc
    End Function

    ''' <summary>
    ''' Load one element without any parent
    ''' </summary>
    ''' <param name="code">svg string that represent the element</param>
    ''' <returns>element or nothing</returns>
    Public Shared Function LoadElementFromString(ByVal code As String) As SvgElement
        ' No exception is caught here, so malformed XML throws to the caller. The tag must be the
        ' first top-level node, because only ChildNodes(0) is parsed.
        Dim xml As New XmlDocument
        xml.LoadXml(code)
        Return ParseXmlNode(xml.ChildNodes(0))
    End Function

    ''' <summary>
    ''' Chooses the element type from the upper-cased node name. Any other name, including comments
    ''' and text nodes, returns Nothing. Missing attributes take the defaults given in each call.
    ''' ColorTranslator.FromHtml turns a missing stroke or fill, read as "", into Color.Empty.
    ''' </summary>
    Private Shared Function ParseXmlNode(ByVal node As XmlNode) As SvgElement
        Dim _element As SvgElement = Nothing

        Dim _nomeNodo As String = node.Name.ToUpper.Trim
        Select Case _nomeNodo
            Case "LINE"
                Dim _obj As LineElement = New LineElement(getAttributeString(node.Attributes, "id", ""))
                _obj.X = getAttributeInteger(node.Attributes, "x1", 0)
                _obj.X2 = getAttributeInteger(node.Attributes, "x2", 0)
                _obj.Y = getAttributeInteger(node.Attributes, "y1", 0)
                _obj.Y2 = getAttributeInteger(node.Attributes, "y2", 0)
                ' Stroke width defaults to 0 and opacity to 1 when absent. The same defaults hold
                ' for rect, ellipse, text and path.
                _obj.StrokeWidth = getAttributeDecimal(node.Attributes, "stroke-width", 0)
                _obj.Stroke = Drawing.ColorTranslator.FromHtml(getAttributeString(node.Attributes, "stroke", ""))
                _obj.Opacity = getAttributeDecimal(node.Attributes, "opacity", 1)
                _obj.Style = getAttributeString(node.Attributes, "style", "")
                _element = _obj
            Case "RECT"
                Dim _obj As RectangleElement = New RectangleElement(getAttributeString(node.Attributes, "id", ""))
                _obj.X = getAttributeInteger(node.Attributes, "x", 0)
                _obj.Y = getAttributeInteger(node.Attributes, "y", 0)
                _obj.Width = getAttributeInteger(node.Attributes, "width", 0)
                _obj.Height = getAttributeInteger(node.Attributes, "height", 0)
                _obj.CornerRadius = getAttributeInteger(node.Attributes, "rx", 0)
                _obj.StrokeWidth = getAttributeDecimal(node.Attributes, "stroke-width", 0)
                _obj.Stroke = Drawing.ColorTranslator.FromHtml(getAttributeString(node.Attributes, "stroke", ""))
                _obj.Fill = Drawing.ColorTranslator.FromHtml(getAttributeString(node.Attributes, "fill", ""))
                _obj.Opacity = getAttributeDecimal(node.Attributes, "opacity", 1)
                _obj.Style = getAttributeString(node.Attributes, "style", "")
                _element = _obj
            Case "ELLIPSE"
                Dim _obj As EllipseElement = New EllipseElement(getAttributeString(node.Attributes, "id", ""))
                _obj.CenterX = getAttributeInteger(node.Attributes, "cx", 0)
                _obj.CenterY = getAttributeInteger(node.Attributes, "cy", 0)
                _obj.RadiusX = getAttributeInteger(node.Attributes, "rx", 0)
                _obj.RadiusY = getAttributeInteger(node.Attributes, "ry", 0)
                _obj.StrokeWidth = getAttributeDecimal(node.Attributes, "stroke-width", 0)
                _obj.Stroke = Drawing.ColorTranslator.FromHtml(getAttributeString(node.Attributes, "stroke", ""))
                _obj.Fill = Drawing.ColorTranslator.FromHtml(getAttributeString(node.Attributes, "fill", ""))
                _obj.Opacity = getAttributeDecimal(node.Attributes, "opacity", 1)
                _obj.Style = getAttributeString(node.Attributes, "style", "")
                _element = _obj
            Case "IMAGE"
                Dim _obj As ImageElement = New ImageElement(getAttributeString(node.Attributes, "id", ""))
                _obj.X = getAttributeInteger(node.Attributes, "x", 0)
                _obj.Y = getAttributeInteger(node.Attributes, "y", 0)
                _obj.Width = getAttributeInteger(node.Attributes, "width", 0)
                _obj.Height = getAttributeInteger(node.Attributes, "height", 0)
                _obj.URL = getAttributeString(node.Attributes, "xlink:href", "")
                _obj.Opacity = getAttributeDecimal(node.Attributes, "opacity", 1)
                _obj.Style = getAttributeString(node.Attributes, "style", "")
                ' Extended properties come from the element's inner XML, that is, from
                ' #Name:'value' comments placed inside the tag. They are read by
                ' getValueFromComment and converted to each property's type.
                _obj.Preprint = getValueFromComment(node.InnerXml, "#Preprint", False)
                _obj.Macro = getValueFromComment(node.InnerXml, "#Macro")
                _obj.Rotation = getValueFromComment(node.InnerXml, "#Rotation", 0)
                _obj.Stretch = getValueFromComment(node.InnerXml, "#Stretch", False)
                ' The image is dropped only when it is marked Preprint and
                ' Common.ExcludePrintImage is set. Otherwise it is kept.
                If (Not _obj.Preprint) Or (Not Common.ExcludePrintImage) Then 'if preprint=true, exclude it from exportation
                    _element = _obj
                End If

            Case "TEXT"
                Dim _obj As TextElement = New TextElement(getAttributeString(node.Attributes, "id", ""))
                _obj.X = getAttributeInteger(node.Attributes, "x", 0)
                _obj.Y = getAttributeInteger(node.Attributes, "y", 0)
                _obj.Width = getAttributeInteger(node.Attributes, "width", 0)
                _obj.Height = getAttributeInteger(node.Attributes, "height", 0)
                _obj.StrokeWidth = getAttributeDecimal(node.Attributes, "stroke-width", 0)
                _obj.Stroke = Drawing.ColorTranslator.FromHtml(getAttributeString(node.Attributes, "stroke", ""))
                _obj.ForeColor = Drawing.ColorTranslator.FromHtml(getAttributeString(node.Attributes, "fill", ""))
                _obj.FontFamily = getAttributeString(node.Attributes, "font-family", "")
                _obj.FontSize = getAttributeDecimal(node.Attributes, "font-size", 0)
                _obj.MaxLenght = getAttributeInteger(node.Attributes, "max-len", 0)
                _obj.Opacity = getAttributeDecimal(node.Attributes, "opacity", 1)
                _obj.Style = getAttributeString(node.Attributes, "style", "")
                ' The text content is trimmed and then passed through SvgEncoder.DecodeString
                ' before it is stored.
                _obj.Value = SvgEncoder.DecodeString(node.InnerText.Trim)

                'try to read "bold=true" attribute
                _obj.Bold = False
                Try
                    Dim _val As String = getAttributeString(node.Attributes, "bold", "")
                    ' Only the text "true", in any letter case, sets Bold. Any other value or a
                    ' missing attribute leaves it False.
                    If _val.ToUpper = "TRUE" Then _obj.Bold = True
                Catch ex As Exception
                    _obj.Bold = False
                End Try

                ' Both SVG anchor names and left/center/right names are accepted. An unrecognised
                ' value leaves TextAlign at whatever TextElement sets by default.
                Dim align As String = getAttributeString(node.Attributes, "text-anchor", "").ToLower.Trim
                Select Case align
                    Case "left", "start"
                        _obj.TextAlign = TextElement.eTextAlign.Left
                    Case "middle", "center"
                        _obj.TextAlign = TextElement.eTextAlign.Center
                    Case "right", "end"
                        _obj.TextAlign = TextElement.eTextAlign.Right
                End Select

                _obj.Macro = getValueFromComment(node.InnerXml, "#Macro")
                _obj.MacroFont = getValueFromComment(node.InnerXml, "#MacroFont", 0)
                ' The search pattern needs a colon right after the tag, so looking up "#Barcode"
                ' does not pick up "#BarcodeBarWidth:'".
                _obj.Barcode = getValueFromComment(node.InnerXml, "#Barcode", CByte(0))
                _obj.BarcodeBarWidth = getValueFromComment(node.InnerXml, "#BarcodeBarWidth", 2)
                _obj.Rotation = getValueFromComment(node.InnerXml, "#Rotation", 0)
                'Read and assign filling for text box
                'if not specified a transparent color will be assigned
                Dim bgc As String = getValueFromComment(node.InnerXml, "#Background").Trim
                ' An empty or missing #Background gives a transparent fill instead of passing ""
                ' to FromHtml.
                _obj.Fill = If(bgc.Length > 0, Drawing.ColorTranslator.FromHtml(bgc), Drawing.Color.Transparent)

                _element = _obj

            Case "DESC"
                Dim _obj As DescriptionElement = New DescriptionElement(getAttributeString(node.Attributes, "id", ""), node.InnerText.Trim)
                _element = _obj

            Case "G"
                Dim _group As New GroupElement(getAttributeString(node.Attributes, "id", ""))
                ' Group opacity defaults to 0 when absent, unlike the 1 used by the other element
                ' types.
                _group.Opacity = getAttributeDecimal(node.Attributes, "opacity", 0)
                ' Children are parsed recursively, and unrecognised nodes are skipped, so groups
                ' can nest to any depth.
                For Each _node As XmlNode In node.ChildNodes
                    Dim _ele = ParseXmlNode(_node)
                    If _ele IsNot Nothing Then
                        _group.SubElements.Add(_ele)
                    End If
                Next
                _element = _group

            Case "PATH"
                Dim _obj As ShapeElement = New ShapeElement(getAttributeString(node.Attributes, "id", ""))
                _obj.X = getAttributeInteger(node.Attributes, "x", 0)
                _obj.Y = getAttributeInteger(node.Attributes, "y", 0)
                _obj.Width = getAttributeInteger(node.Attributes, "width", 0)
                _obj.Height = getAttributeInteger(node.Attributes, "height", 0)
                ' The path data "d" is stored unchanged in Drawing. Its x, y, width and height
                ' come from separate attributes, not from the path itself.
                _obj.Drawing = getAttributeString(node.Attributes, "d", "")
                _obj.StrokeWidth = getAttributeDecimal(node.Attributes, "stroke-width", 0)
                _obj.Stroke = Drawing.ColorTranslator.FromHtml(getAttributeString(node.Attributes, "stroke", ""))
                _obj.Fill = Drawing.ColorTranslator.FromHtml(getAttributeString(node.Attributes, "fill", ""))
                _obj.Opacity = getAttributeDecimal(node.Attributes, "opacity", 1)
                _obj.Style = getAttributeString(node.Attributes, "style", "")
                _obj.Rotation = getValueFromComment(node.InnerXml, "#Rotation", 0)
                _element = _obj
        End Select
        Return _element
    End Function

    Private Function isBarcode(ByVal node As XmlNode) As Boolean
        Dim res As Boolean = False
        Try
            If node.ChildNodes.Count >= 4 Then
                ' True only when the node has at least four child nodes and its id contains
                ' "BARCODE" in any case. A missing id throws inside the Try, and the result stays
                ' False.
                res = node.Attributes.GetNamedItem("id").InnerText.ToUpper.Trim.Contains("BARCODE")
            End If
        Catch ex As Exception

        End Try

        Return res
    End Function

    Private Shared Function getAttributeString(ByVal attributes As XmlAttributeCollection, ByVal tag As String, Optional ByVal defaultValue As String = "") As String
        Dim res As String = defaultValue
        If attributes.GetNamedItem(tag) IsNot Nothing Then
            ' The value is returned trimmed. The default is returned only when the attribute is
            ' absent, not when it is present but empty.
            res = attributes.GetNamedItem(tag).InnerText.Trim
        Else

        End If
        Return res
    End Function
    Private Shared Function getAttributeInteger(ByVal attributes As XmlAttributeCollection, ByVal tag As String, Optional ByVal defaultValue As Integer = 0) As Integer
        Dim res As Integer = defaultValue
        If attributes.GetNamedItem(tag) IsNot Nothing Then
            ' Both "," and "." are replaced by Common.DecimalSeparator before conversion, so
            ' "12.6" and "12,6" are read alike. CInt then rounds, giving 13.
            res = CInt(attributes.GetNamedItem(tag).InnerText.Trim.Replace(",", Common.DecimalSeparator).Replace(".", Common.DecimalSeparator))
        Else

        End If
        Return res
    End Function
    Private Shared Function getAttributeDecimal(ByVal attributes As XmlAttributeCollection, ByVal tag As String, Optional ByVal defaultValue As Decimal = 0) As Decimal
        Dim res As Decimal = defaultValue
        If attributes.GetNamedItem(tag) IsNot Nothing Then
            ' Uses the same separator normalisation as getAttributeInteger but keeps the fraction,
            ' so "0.5" and "0,5" both give 0.5.
            res = CDec(attributes.GetNamedItem(tag).InnerText.Trim.Replace(",", Common.DecimalSeparator).Replace(".", Common.DecimalSeparator))
        Else

        End If
        Return res
    End Function

    ''' <summary>
    ''' Extrac value from commen Example: #Macro:'VALUE'   #Rotation:'90'
    ''' </summary>
    ''' <param name="tag">source tag as #Macro, #Rotation</param>
    Private Shared Function getValueFromComment(ByVal source As String, ByVal tag As String, Optional ByVal defaultValue As String = "") As String
        ' The tag search ignores letter case, and the tag must be followed directly by ":'". For
        ' "#Rotation:'90'", pos moves 9 + 2 = 11 characters past the '#' to the first character
        ' inside the quotes, and the value runs up to the next apostrophe, giving "90". A missing
        ' closing apostrophe makes Substring throw, which is caught, and the default is returned.
        Dim res As String = defaultValue
        Try
            Dim pos As Integer = source.ToLower.IndexOf(tag.ToLower & ":'")
            If pos >= 0 Then
                pos += tag.Length + 2
                res = source.Substring(pos, source.IndexOf("'", pos) - pos)
            End If
        Catch ex As Exception
        End Try
        Return res
    End Function

    Public Function getPixelFormat() As PixelFormat
        ' RGB and any unlisted value map to Undefined. Only Grayscale and Black_White ask for
        ' indexed formats.
        Select Case Me.Colors
            Case Common.eColorType.RGB
                Return System.Drawing.Imaging.PixelFormat.Undefined
            Case Common.eColorType.Grayscale
                Return System.Drawing.Imaging.PixelFormat.Format8bppIndexed
            Case Common.eColorType.Black_White
                Return System.Drawing.Imaging.PixelFormat.Format1bppIndexed
            Case Else
                Return System.Drawing.Imaging.PixelFormat.Undefined
        End Select
    End Function

    ''' <summary>
    ''' Return the bytes array of svg element rasterized. If the array is empty the bmp not exist.
    ''' </summary>
    Public Function getBMP_Bytes() As Byte()
        ' An empty array means the document has no positive width or height, so ExportBMP returned
        ' Nothing. It also results when Colors matches none of the cases below.
        Dim res As Byte() = {}
        Using _bmp As Bitmap = ExportBMP()
            If _bmp Is Nothing Then Return res
            Dim _bmp16bit As Bitmap = Nothing
            Select Case Me.Colors

                Case Common.eColorType.RGB
                    ' RGB keeps the rendered 32-bit image as a copy, so the Using block can
                    ' dispose the original.
                    _bmp16bit = _bmp.Clone
                Case Common.eColorType.Grayscale
                    _bmp16bit = BitmapEncoder.ConvertBitmapTo16bppGrayscale(_bmp)
                Case Common.eColorType.Black_White
                    _bmp16bit = BitmapEncoder.ConvertBitmapTo1bpp(_bmp)

            End Select

            ' The converted bitmap is encoded as BMP into memory and disposed here. Only the byte
            ' array leaves the method.
            If _bmp16bit IsNot Nothing Then
                Using _ms As New System.IO.MemoryStream
                    _bmp16bit.Save(_ms, System.Drawing.Imaging.ImageFormat.Bmp)
                    res = _ms.ToArray()
                    _ms.Close()
                End Using
                _bmp16bit.Dispose()
            End If
        End Using
        Return res
    End Function
    Public Function getBMP_Size() As Integer
        ' Renders and encodes the whole document on every call, just to measure the length of the
        ' result.
        Return getBMP_Bytes().Length 'bytearray size
    End Function

    ''' <summary>
    ''' Prepare and return one bmp for the document. The background is transparent. Each element is rasterized
    ''' </summary>
    Public Function ExportBMP() As Bitmap
        ' No background is passed, so nothing is filled first and undrawn pixels stay transparent.
        Return ExportBMP_Engine(True)
    End Function

    ''' <summary>
    ''' Prepare and return one bmp withouth transparency in background
    ''' </summary>
    Public Function ExportBMP_FastPreview() As Bitmap
        ' Uses faster rendering modes and a white fill under the elements.
        Return ExportBMP_Engine(False, Color.White)
    End Function

    ''' <summary>
    ''' Private method that implements all the algoritm about exportation to bmp
    ''' </summary>
    Private Function ExportBMP_Engine(ByVal highQuality As Boolean, Optional ByVal background As Color = Nothing) As Bitmap
        ' Returns Nothing unless both Width and Height are positive. The caller owns the returned
        ' bitmap and must dispose it.
        Dim res As Bitmap = Nothing
        If Width > 0 AndAlso Height > 0 Then
            ' A new Bitmap of this size starts fully transparent in 32bpp ARGB, which is what
            ' keeps the ExportBMP background transparent.
            Dim Source As New Bitmap(Width, Height)
            Using g As Graphics = Graphics.FromImage(Source)
                If highQuality Then
                    g.InterpolationMode = InterpolationMode.HighQualityBicubic
                    g.CompositingQuality = CompositingQuality.HighQuality
                    g.SmoothingMode = SmoothingMode.HighQuality
                Else
                    g.InterpolationMode = InterpolationMode.Bicubic
                    g.CompositingQuality = CompositingQuality.HighSpeed
                    g.SmoothingMode = SmoothingMode.HighSpeed
                End If
                ' Comparing with Nothing compares with the default Color value. The fill therefore
                ' happens only when a real, non-transparent colour was passed.
                If background <> Nothing AndAlso background <> Color.Transparent Then
                    Using _brush As New SolidBrush(background)
                        g.FillRectangle(_brush, 0, 0, Source.Width, Source.Height)
                    End Using
                End If
                ' Elements are drawn first and banners afterwards, so banners always appear on
                ' top.
                DrawElements(Me, g)
                DrawBanner(g)
            End Using

            res = Source
        End If
        Return res
    End Function


    Public Sub ExportBMP_File(destinationFile As String)

        ' Always rendered at high quality on white, so none of the saved formats carries
        ' transparency.
        Using bmp As Bitmap = ExportBMP_Engine(True, Color.White)
            If bmp IsNot Nothing Then
                ' RGB and Grayscale save the rendered bitmap unchanged. Black_White goes through
                ' Apply_MonochromeFilter, which writes the file itself. Any other Colors value
                ' writes nothing.
                Select Case Me.Colors
                    Case Common.eColorType.RGB
                        bmp.Save(destinationFile, Imaging.ImageFormat.Bmp)
                    Case Common.eColorType.Grayscale
                        bmp.Save(destinationFile, Imaging.ImageFormat.Bmp)
                    Case Common.eColorType.Black_White
                        ' Passed ByRef because the filter swaps in a new Bitmap. If the reference
                        ' changed, the new one is disposed here, and the Using block still
                        ' disposes the original.
                        Dim _mono As Bitmap = bmp
                        Apply_MonochromeFilter(_mono, destinationFile)
                        If _mono IsNot bmp Then _mono.Dispose()
                End Select

            End If
        End Using
    End Sub

    ''' <summary>
    ''' Recurses into sub-elements before drawing the element itself, so children are painted under
    ''' their parent. An element whose rectangle has no area is not drawn, but its children still
    ''' are.
    ''' </summary>
    Public Sub DrawElements(ByVal element As SvgElement, ByRef g As Drawing.Graphics)
        'draw sub elements
        If element.SubElements.Count > 0 Then
            For Each _sub As SvgElement In element.SubElements
                DrawElements(_sub, g)
            Next
        End If

        'draw element
        Dim rect As Rectangle = element.getRectangle
        If (rect.Width > 0) AndAlso (rect.Height > 0) Then
            'check for printexport exclusion
            Dim canbeExported As Boolean = True
            Try
                ' The comparison with "Image" uses exact text. If the cast fails, the exception is
                ' only logged and the element is drawn.
                If element.Tag = "Image" AndAlso CType(element, ImageElement).Preprint AndAlso Common.ExcludePrintImage Then
                    canbeExported = False
                End If
            Catch ex As Exception
                Debug.WriteLine("Image PrePrint not exist: " & ex.Message)
            End Try

            If canbeExported Then
                ' Colors is passed so each element can draw itself in the document's colour mode.
                element.Draw(g, rect, Colors)
            End If
        End If


    End Sub

    Public Sub DrawBanner(ByRef g As Drawing.Graphics)
        ' When Personalization.Banners is Nothing, nothing extra is drawn. Otherwise each banner
        ' draws itself with this document and the same Graphics.
        If Personalization.Banners IsNot Nothing Then
            For Each band As Banner In Personalization.Banners
                band.Draw(Me, g)
            Next
        End If
    End Sub

    Private Sub Apply_MonochromeFilter(ByRef bmp As Bitmap, Optional destinationFile As String = "")
        ' GetTempFileName creates real files, so both are deleted at once and only their names are
        ' reused with a .bmp extension. Without a destination, the output also goes to a temporary
        ' file that the Finally block removes, and only the ByRef bitmap carries the result out.
        Dim sourceFile As String = System.IO.Path.GetTempFileName
        Dim FilePath As String = If(destinationFile.Trim.Length > 0, destinationFile, System.IO.Path.GetTempFileName)
        File.Delete(sourceFile)
        If destinationFile.Trim.Length = 0 Then File.Delete(FilePath)
        sourceFile = IO.Path.ChangeExtension(sourceFile, "bmp")
        FilePath = IO.Path.ChangeExtension(FilePath, "bmp")
        Try
            If bmp IsNot Nothing Then
                'convert to 1bpp bmp
                Using _bmp As Bitmap = BitmapEncoder.ConvertBitmapTo1bpp(bmp)
                    _bmp.Save(sourceFile, Imaging.ImageFormat.Bmp) 'save bmp 1bpp
                End Using
                Dim bytesSource As New List(Of Byte)
                ' Reads the saved file one byte at a time until the list holds as many bytes as
                ' the stream's length.
                Using streamReader As New FileStream(sourceFile, FileMode.Open)
                    While bytesSource.Count < streamReader.Length
                        bytesSource.Add(streamReader.ReadByte())
                    End While
                    streamReader.Flush()
                    streamReader.Close()
                End Using
                ' The file is patched in place. The file length minus 62 is written to bytes
                ' 34–37. For a 1,000-byte file that is 938, written as AA 03 00 00 in
                ' little-endian BitConverter order. Bytes 38–57 are then zeroed. The value 2 is
                ' written to bytes 46–49 after the zeroing loop, which is why it survives.
                Dim _imagesize As Integer = bytesSource.Count - 62
                Dim _BPP As Integer = 2
                bytesSource(34) = BitConverter.GetBytes(_imagesize)(0)
                bytesSource(35) = BitConverter.GetBytes(_imagesize)(1)
                bytesSource(36) = BitConverter.GetBytes(_imagesize)(2)
                bytesSource(37) = BitConverter.GetBytes(_imagesize)(3)
                For index = 38 To 57
                    bytesSource(index) = 0
                Next
                bytesSource(46) = BitConverter.GetBytes(_BPP)(0)
                bytesSource(47) = BitConverter.GetBytes(_BPP)(1)
                bytesSource(48) = BitConverter.GetBytes(_BPP)(2)
                bytesSource(49) = BitConverter.GetBytes(_BPP)(3)
                File.WriteAllBytes(FilePath, bytesSource.ToArray)

                'update image byte format
                bmp = New Bitmap(New System.IO.MemoryStream(bytesSource.ToArray))
            End If

        Catch ex As Exception
            Debug.WriteLine("Apply_MonochromeFilter Exception: " & ex.Message)
            ' The exception is logged and rethrown, and the Finally block still removes the
            ' temporary files.
            Throw
        Finally
            'delete source tmp file (not needed)
            If File.Exists(sourceFile) Then File.Delete(sourceFile)

            'delete destination in case was not specified an external file
            If File.Exists(FilePath) AndAlso destinationFile.Trim.Length = 0 Then
                File.Delete(FilePath)
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Counts only direct children with a macro assigned. Elements nested in groups are not
    ''' counted, unlike in getUsedMacros.
    ''' </summary>
    Public Function CountMacros() As Integer
        Dim res As Integer = 0
        For Each element As SvgElement In SubElements
            If element.isMacroAssigned Then
                res += 1
            End If
        Next
        Return res
    End Function

    Public Sub ReplaceMacro(ByVal macro As Macro, ByVal value As Object)
        ' Starts the recursive replacement at the document itself. The Object value is converted
        ' to String to match the private overload.
        ReplaceMacro(Me, macro, value)
    End Sub

    Private Sub ReplaceMacro(ByRef element As SvgElement, ByVal macro As Macro, ByVal value As String)
        ' An image marked Preprint keeps its URL even when its macro matches.
        If element.Macro = macro.Name Then
            If TypeOf (element) Is ImageElement Then
                If Not CType(element, ImageElement).Preprint Then CType(element, ImageElement).URL = value
            ElseIf TypeOf (element) Is TextElement Then
                CType(element, TextElement).Value = value
            End If
        End If
        ' A QR code text element gets every occurrence of the macro name in its value replaced,
        ' whatever its own Macro is. With macro name "NUM" and value "42", "ID=NUM" becomes
        ' "ID=42".
        If TypeOf (element) Is TextElement AndAlso CType(element, TextElement).Barcode = Common.eBarcodeType.QRCODE Then
            CType(element, TextElement).Value = CType(element, TextElement).Value.Replace(macro.Name, value)
        End If

        ' Descends into every sub-element, so matches inside groups are replaced too.
        For Each _element As SvgElement In element.SubElements
            ReplaceMacro(_element, macro, value)
        Next
    End Sub

    ''' <summary>
    ''' Collects IDs in pre-order, each element before its descendants. The document's own ID is
    ''' left out, and duplicates and empty IDs are kept.
    ''' </summary>
    Public Function getIDs(Optional ByVal father As SvgElement = Nothing) As String()
        Dim res As New List(Of String)
        If father Is Nothing Then father = Me
        For Each element As SvgElement In father.SubElements

            res.Add(element.ID)

            Dim ids As String() = getIDs(element)
            If ids.Length > 0 Then
                res.AddRange(ids)
            End If
        Next
        Return res.ToArray
    End Function

    ''' <summary>
    ''' Walks the tree in the same pre-order as getIDs, testing each element against ty before
    ''' descending into it.
    ''' </summary>
    Public Function getElements(ty As Type, Optional ByVal father As SvgElement = Nothing) As SvgElement()
        Dim res As New List(Of SvgElement)
        If father Is Nothing Then father = Me
        For Each element As SvgElement In father.SubElements

            If element.GetType.ToString Is ty.ToString Then res.Add(element)
            Dim elements As SvgElement() = getElements(ty, element)
            If elements.Length > 0 Then
                res.AddRange(elements)
            End If
        Next
        Return res.ToArray
    End Function

    Public Function getUsedMacros(Optional ByVal father As SvgElement = Nothing) As String()
        Dim res As New List(Of String)
        If father Is Nothing Then father = Me
        For Each element As SvgElement In father.SubElements
            ' Blank macro names are skipped. Each name is added once, in the order it is first
            ' met.
            If element.Macro.Trim.Length > 0 AndAlso Not res.Contains(element.Macro) Then res.Add(element.Macro)
            Dim macros As String() = getUsedMacros(element)
            If macros.Length > 0 Then
                For Each m As String In macros
                    If Not res.Contains(m) Then res.Add(m)
                Next
            End If
        Next
        Return res.ToArray
    End Function

    ''' <summary>
    ''' Copies by writing the document to SVG text and parsing it back. The copy therefore holds
    ''' only what getCodeSVG writes and ParseXmlNode reads, and the styles of the original's direct
    ''' children are reset along the way. Preprint images are dropped when Common.ExcludePrintImage
    ''' is set, and the result is Nothing if parsing raises XmlException.
    ''' </summary>
    Public Overrides Function Clone() As SvgElement
        Return LoadFromString(getCodeSVG)
    End Function
End Class
