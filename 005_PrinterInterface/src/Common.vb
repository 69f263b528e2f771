' Provides module-wide state and helpers for a label printing and editing program. Label
' definitions are serialized byte blobs loaded either from the ETICHETTE database table or from
' .XML files under SourceDir, depending on Source, and are rebuilt through
' ClassEtichetta.DeSerialize. Shared lists of macros and application identifiers are held here,
' and the identifier list is built lazily on first use. The module also wraps a multiline label
' text into single-line copies and paints editor elements with selection highlights. Errors are
' written to a self-truncating log file beside the executable.
Imports PrinterInterface.ClassPrinterInterface
Imports System.Drawing.Drawing2D
Imports Gma.QrCodeNet.Encoding
Imports Gma.QrCodeNet.Encoding.Windows.Render
Imports DataManager

Public Module Common

#Region "Properties"
    ''' <summary>
    ''' Defaults to the database, so GetLabelFromName and GetLabelsList query ETICHETTE until a
    ''' caller switches to File.
    ''' </summary>
    Private m_Source As enSource = enSource.DB
    Property Source() As enSource
        Get
            Return m_Source
        End Get
        Set(ByVal Value As enSource)
            m_Source = Value
        End Set
    End Property

    ''' <summary>
    ''' Label files are looked up here as SourceDir\&lt;name&gt;.XML; the default folder sits under
    ''' the executable's directory.
    ''' </summary>
    Property SourceDir() As String = AppPath() & "Configuration\Labels"

    ''' <summary>
    ''' The flag values are powers of two so they can be combined with Or; the default enables all
    ''' three label kinds.
    ''' </summary>
    Private m_AvailableLabelTypes As enUsedLabels = enUsedLabels.Serial Or enUsedLabels.Text Or enUsedLabels.Windows
    Property AvailableLabelTypes() As enUsedLabels
        Get
            Return m_AvailableLabelTypes
        End Get
        Set(ByVal value As enUsedLabels)
            m_AvailableLabelTypes = value
        End Set
    End Property

    Public Enum UnitMeasure
        Pixels = 0
        Inches = 1
        Centimeters = 2
    End Enum
    ''' <summary>
    ''' The values stay 1 and 2 as stored, so nothing here maps to zero.
    ''' </summary>
    Public Enum enSource As Byte
        File = 1
        DB = 2
    End Enum
    Public Enum enUsedLabels
        Serial = 1
        Text = 2
        Windows = 4
    End Enum

    Public Structure stMacro
        Public Name As String
        Public Value As String
        Public Descrizione As String
        Public Sub New(ByVal _name As String, ByVal _value As String, ByVal _Descrizione As String)
            Name = _name
            Value = _value
            Descrizione = _Descrizione
        End Sub
        Public Overrides Function ToString() As String 'to show correctly the macro names in ComboMacro.Items.Add list
            Return Descrizione
        End Function
    End Structure

    Public Structure AI
        Public Name As String
        Public Description As String
        Public MaxLength As Integer
        Public VariableLength As Boolean
        Public MacroAssociated As String
        Public Sub New(ByVal m_name As String, ByVal m_Description As String, ByVal m_MaxLength As Integer, ByVal m_VarLength As Boolean, ByVal m_Macro As String)
            Name = m_name
            Description = m_Description
            MaxLength = m_MaxLength
            VariableLength = m_VarLength
            MacroAssociated = m_Macro
        End Sub
    End Structure

    Public Structure stStructureElement
        Dim Ai As AI
        Dim Parametro As String
        Dim MacroStr As String
    End Structure

    ''' <summary>
    ''' Shared by every caller of the module; replacing it through Macros swaps the whole list
    ''' rather than copying entries.
    ''' </summary>
    Private m_Macros As New List(Of stMacro)
    Private _backgroundEditor As System.Drawing.Image = My.Resources.background_editor
    Private _logo As System.Drawing.Image = My.Resources.jalnotro_logo
    Private _AIs As List(Of AI) = Nothing

    Public Property Macros() As List(Of stMacro)
        Get
            Return m_Macros
        End Get
        Set(ByVal value As List(Of stMacro))
            m_Macros = value
        End Set
    End Property

    Public Property BackgroundEditor() As System.Drawing.Image
        Get
            Return _backgroundEditor
        End Get
        Set(ByVal value As System.Drawing.Image)
            _backgroundEditor = value
        End Set
    End Property

    Public Property Logo() As System.Drawing.Image
        Get
            Return _logo
        End Get
        Set(ByVal value As System.Drawing.Image)
            _logo = value
        End Set
    End Property

    ''' <summary>
    ''' NumberDecimalSeparator is a String; returning it as Char keeps only its first character, for
    ''' the current culture.
    ''' </summary>
    Public ReadOnly Property DecimalSeparator() As Char
        Get
            Return System.Globalization.NumberFormatInfo.CurrentInfo.NumberDecimalSeparator
        End Get
    End Property

    ''' <summary>
    ''' GetAIs runs once, on first read; later reads return the same list, so changes made by
    ''' SetAIMacro persist.
    ''' </summary>
    Public ReadOnly Property AIs() As List(Of AI)
        Get
            If _AIs Is Nothing Then
                _AIs = GetAIs()
            End If
            Return _AIs
        End Get
    End Property

    ''' <summary>
    ''' ReturnValue is ByRef, so a handler can write the replacement text back to whoever raised the
    ''' event.
    ''' </summary>
    Public Event ReplacingMacro(ByVal MacroName As String, ByVal MacroValue As String, ByVal FixedLenght As Integer, ByVal Allignement As String, ByVal CFiller As String, ByVal NDecimal As Integer, ByVal CSeparator As String, ByVal Separator As Boolean, ByVal MaximumLenght As Integer, ByRef ReturnValue As String)

    ''' <summary>
    ''' Friend, so only this assembly can raise the module-wide event; every subscriber sees every
    ''' replacement request.
    ''' </summary>
    Friend Sub OnReplacingMacro(ByVal MacroName As String, ByVal MacroValue As String, ByVal FixedLenght As Integer, ByVal Allignement As String, ByVal CFiller As String, ByVal NDecimal As Integer, ByVal CSeparator As String, ByVal Separator As Boolean, ByVal MaximumLenght As Integer, ByRef ReturnValue As String)
        RaiseEvent ReplacingMacro(MacroName, MacroValue, FixedLenght, Allignement, CFiller, NDecimal, CSeparator, Separator, MaximumLenght, ReturnValue)
    End Sub

    Private _Dm As DataManager.DataManager

#End Region

#Region "GetAIs"
    ''' <summary>
    ''' Builds a new list on each call, with a free "Text" entry tied to the TEXT macro first and
    ''' then fixed identifier codes. Each entry holds a maximum data length and a flag for variable
    ''' length. Only the Text entry has an associated macro until SetAIMacro assigns one. Code AI
    ''' reads the cached copy instead.
    ''' </summary>
    Public Function GetAIs() As List(Of AI)
        Dim _AI As New List(Of AI)

        _AI.Add(New AI("Text", "Text", 255, True, "TEXT"))

        _AI.Add(New AI("00", "Serial Shipping Container Code (SSCC)", 18, False, ""))
        _AI.Add(New AI("01", "Global Trade Item Number (GTIN)", 14, False, ""))
        _AI.Add(New AI("02", "GTIN of Contained Trade Items", 14, False, ""))
        _AI.Add(New AI("10", "Batch/Lot Number", 20, True, ""))
        _AI.Add(New AI("11", "Production Date", 6, False, ""))
        _AI.Add(New AI("12", "Due Date", 6, False, ""))
        _AI.Add(New AI("13", "Packaging Date", 6, False, ""))
        _AI.Add(New AI("15", "Best Before Date", 6, False, ""))
        _AI.Add(New AI("17", "Expiration Date", 6, False, ""))
        _AI.Add(New AI("20", "Product Variant", 2, False, ""))
        _AI.Add(New AI("21", "Serial Number", 20, True, ""))
        _AI.Add(New AI("22", "Secondary Data Fields", 29, True, ""))
        _AI.Add(New AI("240", "Additional Product Identification", 30, True, ""))
        _AI.Add(New AI("241", "Customer Part Number", 30, True, ""))
        _AI.Add(New AI("242", "Made-to-Order Variation Number", 6, True, ""))
        _AI.Add(New AI("250", "Secondary Serial Number", 30, True, ""))
        _AI.Add(New AI("251", "Reference to Source Entity", 30, True, ""))
        _AI.Add(New AI("253", "Global Document Type Identifier", 17, True, ""))
        _AI.Add(New AI("254", "GLN Extension Component", 20, True, ""))
        _AI.Add(New AI("30", "Count of items", 8, True, ""))
        _AI.Add(New AI("310y", "Product Net Weight in kg", 6, False, ""))
        _AI.Add(New AI("311y", "Product Length/1st Dimension, in meters", 6, False, ""))
        _AI.Add(New AI("312y", "Product Width/Diameter/2nd Dimension, in meters", 6, False, ""))
        _AI.Add(New AI("313y", "Product Depth/Thickness/Height/3rd Dimension, in meters", 6, False, ""))
        _AI.Add(New AI("314y", "Product Area, in square meters", 6, False, ""))
        _AI.Add(New AI("315y", "Product Net Volume, in liters", 6, False, ""))
        _AI.Add(New AI("316y", "Product Net Volume, in cubic meters", 6, False, ""))
        _AI.Add(New AI("320y", "Product Net Weight, in pounds", 6, False, ""))
        _AI.Add(New AI("321y", "Product Length/1st Dimension, in inches", 6, False, ""))
        _AI.Add(New AI("322y", "Product Length/1st Dimension, in feet", 6, False, ""))
        _AI.Add(New AI("323y", "Product Length/1st Dimension, in yards", 6, False, ""))
        _AI.Add(New AI("324y", "Product Width/Diameter/2nd Dimension, in inches", 6, False, ""))
        _AI.Add(New AI("325y", "Product Width/Diameter/2nd Dimension, in feet", 6, False, ""))
        _AI.Add(New AI("326y", "Product Width/Diameter/2nd Dimension, in yards", 6, False, ""))
        _AI.Add(New AI("327y", "Product Depth/Thickness/Height/3rd Dimension, in inches", 6, False, ""))
        _AI.Add(New AI("328y", "Product Depth/Thickness/Height/3rd Dimension, in feet", 6, False, ""))
        _AI.Add(New AI("329y", "Product Depth/Thickness/3rd Dimension, in yards", 6, False, ""))
        _AI.Add(New AI("330y", "Container Gross Weight (kg)", 6, False, ""))
        _AI.Add(New AI("331y", "Container Length/1st Dimension (Meters)", 6, False, ""))
        _AI.Add(New AI("332y", "Container Width/Diameter/2nd Dimension (Meters)", 6, False, ""))
        _AI.Add(New AI("333y", "Container Depth/Thickness/3rd Dimension (Meters)", 6, False, ""))
        _AI.Add(New AI("334y", "Container Area (Square Meters)", 6, False, ""))
        _AI.Add(New AI("335y", "Container Gross Volume (Liters)", 6, False, ""))
        _AI.Add(New AI("336y", "Container Gross Volume (Cubic Meters)", 6, False, ""))
        _AI.Add(New AI("340y", "Container Gross Weight (Pounds)", 6, False, ""))
        _AI.Add(New AI("341y", "Container Length/1st Dimension, in inches", 6, False, ""))
        _AI.Add(New AI("342y", "Container Length/1st Dimension, in feet", 6, False, ""))
        _AI.Add(New AI("343y", "Container Length/1st Dimension in, in yards", 6, False, ""))
        _AI.Add(New AI("344y", "Container Width/Diameter/2nd Dimension, in inches", 6, False, ""))
        _AI.Add(New AI("345y", "Container Width/Diameter/2nd Dimension, in feet", 6, False, ""))
        _AI.Add(New AI("346y", "Container Width/Diameter/2nd Dimension, in yards", 6, False, ""))
        _AI.Add(New AI("347y", "Container Depth/Thickness/Height/3rd Dimension, in inches", 6, False, ""))
        _AI.Add(New AI("348y", "Container Depth/Thickness/Height/3rd Dimension, in feet", 6, False, ""))
        _AI.Add(New AI("349y", "Container Depth/Thickness/Height/3rd Dimension, in yards", 6, False, ""))
        _AI.Add(New AI("350y", "Product Area (Square Inches)", 6, False, ""))
        _AI.Add(New AI("351y", "Product Area (Square Feet)", 6, False, ""))
        _AI.Add(New AI("352y", "Product Area (Square Yards)", 6, False, ""))
        _AI.Add(New AI("353y", "Container Area (Square Inches)", 6, False, ""))
        _AI.Add(New AI("354y", "Container Area (Square Feet)", 6, False, ""))
        _AI.Add(New AI("355y", "Container Area (Square Yards)", 6, False, ""))
        _AI.Add(New AI("356y", "Net Weight (Troy Ounces)", 6, False, ""))
        _AI.Add(New AI("357y", "Net Weight/Volume (Ounces)", 6, False, ""))
        _AI.Add(New AI("360y", "Product Volume (Quarts)", 6, False, ""))
        _AI.Add(New AI("361y", "Product Volume (Gallons)", 6, False, ""))
        _AI.Add(New AI("362y", "Container Gross Volume (Quarts)", 6, False, ""))
        _AI.Add(New AI("363y", "Container Gross Volume (U.S. Gallons)", 6, False, ""))
        _AI.Add(New AI("364y", "Product Volume (Cubic Inches)", 6, False, ""))
        _AI.Add(New AI("365y", "Product Volume (Cubic Feet)", 6, False, ""))
        _AI.Add(New AI("366y", "Product Volume (Cubic Yards)", 6, False, ""))
        _AI.Add(New AI("367y", "Container Gross Volume (Cubic Inches)", 6, False, ""))
        _AI.Add(New AI("368y", "Container Gross Volume (Cubic Feet)", 6, False, ""))
        _AI.Add(New AI("369y", "Container Gross Volume (Cubic Yards)", 6, False, ""))
        _AI.Add(New AI("37", "Number of Units Contained", 8, True, ""))
        _AI.Add(New AI("390y", "Amount payable (local currency)", 15, True, ""))
        _AI.Add(New AI("391y", "Amount payable (with ISO currency code)", 18, True, ""))
        _AI.Add(New AI("392y", "Amount payable per single item (local currency)", 15, True, ""))
        _AI.Add(New AI("393y", "Amount payable per single item (with ISO currency code)", 18, True, ""))
        _AI.Add(New AI("400", "Customer Purchase Order Number", 30, True, ""))
        _AI.Add(New AI("401", "Consignment Number", 30, True, ""))
        _AI.Add(New AI("402", "Bill of Lading number", 17, False, ""))
        _AI.Add(New AI("403", "Routing code", 30, True, ""))
        _AI.Add(New AI("410", "Ship To/Deliver To Location Code (Global Location Number)", 13, False, ""))
        _AI.Add(New AI("411", "Bill To/Invoice Location Code (Global Location Number)", 13, False, ""))
        _AI.Add(New AI("412", "Purchase From Location Code (Global Location Number)", 13, False, ""))
        _AI.Add(New AI("413", "Ship for, Deliver for, or Forward to Location Code (Global Location Number)", 13, False, ""))
        _AI.Add(New AI("414", "Identification of a physical location (Global Location Number)", 13, False, ""))
        _AI.Add(New AI("420", "Ship To/Deliver To Postal Code (Single Postal Authority)", 20, True, ""))
        _AI.Add(New AI("421", "Ship To/Deliver To Postal Code (with ISO country code)", 15, True, ""))
        _AI.Add(New AI("422", "Country of Origin (ISO country code)", 3, False, ""))
        _AI.Add(New AI("423", "Country or countries of initial processing", 15, True, ""))
        _AI.Add(New AI("424", "Country of processing", 3, False, ""))
        _AI.Add(New AI("425", "Country of disassembly", 3, False, ""))
        _AI.Add(New AI("426", "Country of full process chain", 3, False, ""))
        _AI.Add(New AI("7001", "NATO Stock Number (NSN)", 13, False, ""))
        _AI.Add(New AI("7002", "UN/ECE Meat Carcasses and cuts classification", 30, True, ""))
        _AI.Add(New AI("7003", "expiration date and time", 10, False, ""))
        _AI.Add(New AI("703n", "Processor approval (with ISO country code) -- n indicates sequence number of several processors", 30, True, ""))
        _AI.Add(New AI("8001", "Roll Products - Width/Length/Core Diameter/Direction/Splices", 14, False, ""))
        _AI.Add(New AI("8002", "Mobile phone identifier", 20, True, ""))
        _AI.Add(New AI("8003", "Global Returnable Asset Identifier", 30, True, ""))
        _AI.Add(New AI("8004", "Global Individual Asset Identifier", 30, True, ""))
        _AI.Add(New AI("8005", "Price per Unit of Measure", 6, False, ""))
        _AI.Add(New AI("8006", "identification of the components of an item", 18, False, ""))
        _AI.Add(New AI("8007", "International Bank Account Number", 30, True, ""))
        _AI.Add(New AI("8008", "Date/time of production", 12, True, ""))
        _AI.Add(New AI("8018", "Global Service Relation Number", 18, False, ""))
        _AI.Add(New AI("8020", "Payment slip reference number", 25, True, ""))
        _AI.Add(New AI("8100", "Coupon Extended Code: Number System and Offer", 6, False, ""))
        _AI.Add(New AI("8101", "Coupon Extended Code: Number System, Offer, End of Offer", 10, False, ""))
        _AI.Add(New AI("8102", "Coupon Extended Code: Number System preceded by 0", 2, False, ""))
        _AI.Add(New AI("8110", "Coupon code ID (North America)", 30, True, ""))
        _AI.Add(New AI("90", "Mutually Agreed Between Trading Partners", 99, True, ""))
        _AI.Add(New AI("91", "Internal Company Codes", 30, True, ""))
        _AI.Add(New AI("92", "Internal Company Codes", 30, True, ""))
        _AI.Add(New AI("93", "Internal Company Codes", 30, True, ""))
        _AI.Add(New AI("94", "Internal Company Codes", 30, True, ""))
        _AI.Add(New AI("95", "Internal Company Codes", 30, True, ""))
        _AI.Add(New AI("96", "Internal Company Codes", 30, True, ""))
        _AI.Add(New AI("97", "Internal Company Codes", 30, True, ""))
        _AI.Add(New AI("98", "Internal Company Codes", 30, True, ""))
        _AI.Add(New AI("99", "Internal Company Codes", 30, True, ""))

        Return _AI
    End Function
#End Region

    ''' <summary>
    ''' Returns the longest data the given barcode type accepts, with 999 acting as a large ceiling
    ''' for the variable-length symbologies. Any type not listed in the cases falls through and
    ''' returns 0, the Integer default.
    ''' </summary>
    Public Function GetBarcodeMaxLength(ByVal _bType As eBarcodeTypes) As Integer
        Dim retValue As Integer
        Select Case _bType
            Case eBarcodeTypes.B_3OF9, eBarcodeTypes.EAN128, eBarcodeTypes.CODABAR, eBarcodeTypes.MSI, eBarcodeTypes.PLESSEY, eBarcodeTypes.CODE128
                retValue = 999
            Case eBarcodeTypes.EAN13
                retValue = 13
            Case eBarcodeTypes.EAN14
                retValue = 14
            Case eBarcodeTypes.EAN8
                retValue = 8
            Case eBarcodeTypes.ITF14
                retValue = 14
            Case eBarcodeTypes.POSTNET
                retValue = 11
            Case eBarcodeTypes.UPCA, eBarcodeTypes.UPCE
                retValue = 12
        End Select
        Return retValue
    End Function

    ''' <summary>
    ''' The DataManager is created on first access and reused afterwards by every query in this
    ''' module.
    ''' </summary>
    ReadOnly Property Dm As DataManager.DataManager
        Get
            If _Dm Is Nothing Then
                _Dm = New DataManager.DataManager
            End If
            Return _Dm
        End Get
    End Property

#Region "AppPath"
    ''' <summary>
    ''' The returned path always ends with a backslash, so callers append relative names directly,
    ''' as SourceDir does with "Configuration\Labels".
    ''' </summary>
    Public Function AppPath() As String
        Return System.IO.Path.GetDirectoryName(System.Windows.Forms.Application.ExecutablePath) & "\"
    End Function
#End Region

    ''' <summary>
    ''' Fetches the raw bytes for one label from the current Source and deserializes them. If the
    ''' name is not found in the table, or the file does not exist, data stays Nothing and the
    ''' result then depends on how DeSerialize treats Nothing.
    ''' </summary>
    Public Function GetLabelFromName(ByVal LabelName As String) As ClassEtichetta
        Dim label As ClassEtichetta = Nothing
        Dim data As Byte() = Nothing
        Select Case Source
            Case enSource.DB
                Dim query As String = ""
                ' Single quotes in the name are doubled so they stay part of the SQL string
                ' literal; only the first matching row is used.
                query = "SELECT ETI_CONTENUTO FROM ETICHETTE WHERE ETI_NOME='" & LabelName.Replace("'", "''") & "'"
                Dim dtQuery As DataTable = Dm.ExecuteQuery(query)
                If dtQuery.Rows.Count > 0 Then
                    data = dtQuery.Rows(0).Item("ETI_CONTENUTO")
                End If
            Case enSource.File
                If System.IO.File.Exists(SourceDir & "\" & LabelName & ".XML") Then
                    data = System.IO.File.ReadAllBytes(SourceDir & "\" & LabelName & ".XML")
                End If
        End Select
        label = ClassEtichetta.DeSerialize(data)
        Return label
    End Function

#Region "GetLabelsList"
    ''' <summary>
    ''' Returns a table with ETI_NOME, ETI_CONTENUTO and ETI_TYPE, holding only labels whose name
    ''' contains Filter, compared case-insensitively. An empty Filter matches every label. ETI_TYPE
    ''' is filled by deserializing each blob, so a corrupt label raises an exception that is logged
    ''' rather than returned.
    ''' </summary>
    Public Function GetLabelsList(ByVal Filter As String) As DataTable
        Dim Label As New ClassEtichetta
        Dim RetDB As New DataTable
        RetDB.Columns.Add("ETI_NOME", GetType(String))
        RetDB.Columns.Add("ETI_CONTENUTO", GetType(Byte()))
        RetDB.Columns.Add("ETI_TYPE", GetType(Integer))
        Select Case Source
            Case enSource.File
                Dim FileDir As New System.IO.DirectoryInfo(SourceDir)
                For Each Etichetta As System.IO.FileInfo In FileDir.GetFiles
                    Try
                        ' The last four characters are compared in upper case, so ".xml" and
                        ' ".XML" both qualify. A name shorter than four characters makes Substring
                        ' throw, which the Catch logs before moving to the next file.
                        If Etichetta.Name.Substring(Etichetta.Name.Length - 4).ToUpper = ".XML" Then
                            If Etichetta.Name.Substring(0, Etichetta.Name.Length - 4).ToUpper.Contains(Filter.ToUpper) Then
                                Dim EtichettaNome As String = Etichetta.Name.Substring(0, Etichetta.Name.Length - Etichetta.Extension.Length)
                                Dim row As DataRow = RetDB.NewRow
                                row("ETI_NOME") = EtichettaNome.ToString.Trim
                                row("ETI_CONTENUTO") = System.IO.File.ReadAllBytes(Etichetta.FullName)
                                Dim data As Byte() = System.IO.File.ReadAllBytes(Etichetta.FullName)
                                Label = ClassEtichetta.DeSerialize(data)
                                row("ETI_TYPE") = Label.LabelType
                                RetDB.Rows.Add(row)
                            End If
                        End If
                    Catch ex As Exception
                        ' Failures are per file: one bad file is logged and skipped while the loop
                        ' continues with the rest.
                        AggiungiRiga(ex.Message)
                    End Try
                Next
            Case enSource.DB
                Try
                    ' Without a connection string, a bare table with no columns is returned
                    ' instead of querying.
                    If String.IsNullOrEmpty(Dm.ConnectionString) Then
                        Return New DataTable
                    End If

                    ' Here the filter is applied in code after reading every row, not in the SQL;
                    ' the table's sort by name is kept.
                    Dim query As String = "SELECT ETI_NOME, ETI_CONTENUTO FROM ETICHETTE ORDER BY ETI_NOME"
                    Dim _Dt As DataTable = Dm.ExecuteQuery(query)
                    For Each row As DataRow In _Dt.Rows
                        If row.Item("ETI_NOME").ToString.ToUpper.Contains(Filter.ToUpper) Then
                            Dim nRow As DataRow = RetDB.NewRow
                            nRow.Item("ETI_NOME") = row.Item("ETI_NOME").ToString
                            nRow.Item("ETI_CONTENUTO") = row.Item("ETI_CONTENUTO")
                            Dim data As Byte() = DirectCast(row.Item("ETI_CONTENUTO"), Byte())
                            Label = ClassEtichetta.DeSerialize(data)
                            row.Item("ETI_CONTENUTO") = data
                            nRow.Item("ETI_TYPE") = Label.LabelType
                            RetDB.Rows.Add(nRow)
                        End If
                    Next
                Catch ex As Exception
                    ' A single Try wraps the whole database loop, so an exception stops the scan,
                    ' but rows already added are still returned.
                    AggiungiRiga(ex.Message)
                End Try
        End Select
        If RetDB Is Nothing Then RetDB = New DataTable
        Return RetDB
    End Function
#End Region

    ''' <summary>
    ''' Calls GetLabelsList with an empty filter, which matches every label. The names come back in
    ''' the order of that table, which is sorted by name for the database source.
    ''' </summary>
    Public Function GetLabelNames() As List(Of String)
        Dim retList As New List(Of String)
        Dim t As DataTable = GetLabelsList("")
        For Each row As DataRow In t.Rows
            retList.Add(row("ETI_NOME").ToString)
        Next
        Return retList
    End Function

#Region "EXPANDTEXT"
    ''' <summary>
    ''' Splits _TextToShow at spaces into lines whose measured width, times FinalStretchX, fits
    ''' MultilineWidth. It returns one single-line clone of _Text per line, stacked downward from
    ''' the original position. For "aa bb cc" where only "aa bb" fits, the prefix grows to three
    ''' words, overflows, and steps back to two. It emits "aa bb", then emits "cc" on the next line.
    ''' </summary>
    Public Function ExpandText(ByVal _Text As LabelText, ByVal _TextToShow As String) As List(Of LabelText)
        'crea un oggetto bitmap che mi serve per misurare le stringhe
        Dim _BitmapTemp As New Bitmap(100, 100)
        ' A scratch 100x100 bitmap supplies a Graphics object for MeasureString only; nothing is
        ' drawn on it.
        Dim _GraphicsTemp As Graphics = Graphics.FromImage(_BitmapTemp)
        ' The font is sized in pixels so measurements match the render size reported by _Text.
        Dim _FontTemp As New Font(_Text.GetRenderFont, _Text.GetRenderSize, FontStyle.Regular, GraphicsUnit.Pixel)
        'Calcola l'altezza necessaria a disegnare il testo
        Dim _HeightNeeded As Integer = CInt((_GraphicsTemp.MeasureString("Qq", _FontTemp).Height * _Text.FinalStretchY) + _Text.MultilineInterline)

        'il testo da mandare a capo
        Dim _TextExpanded As New List(Of String)
        Dim _String As String = ""
        ' Consecutive spaces produce empty words, which are kept. Empty text yields one empty word
        ' and so one empty line.
        Dim _Words() As String = _TextToShow.Split(" ")

        'split delle parole
        Dim _ListWords As New List(Of String)
        For Each _w As String In _Words
            _ListWords.Add(_w)
        Next

        Dim _CurrentIndex As Integer = 0
        ' Each pass tries the first _CurrentIndex remaining words joined by single spaces, growing
        ' the prefix by one word until it overflows or uses every word.
        Do
            _CurrentIndex += 1
            ' Clamps the prefix to the words left, so the last line can be taken when all
            ' remaining words fit.
            If _CurrentIndex > _ListWords.Count Then _CurrentIndex = _ListWords.Count
            _String = ""
            'prepara la stringa
            For i As Integer = 0 To (_CurrentIndex - 1)
                If i > 0 Then _String += " "
                _String += _ListWords.Item(i)
            Next

            If (_GraphicsTemp.MeasureString(_String, _FontTemp).Width * _Text.FinalStretchX > _Text.MultilineWidth) Or _CurrentIndex = _ListWords.Count Then
                ' Stepping back one word undoes the overflow, but never below one word. A single
                ' word wider than MultilineWidth is therefore still placed alone on its own line
                ' instead of looping forever.
                If _CurrentIndex > 1 And (_GraphicsTemp.MeasureString(_String, _FontTemp).Width * _Text.FinalStretchX > _Text.MultilineWidth) Then _CurrentIndex -= 1
                _String = ""
                'Componi la stringa da stampare in questo momento
                For i As Integer = 0 To (_CurrentIndex - 1)
                    If i > 0 Then _String += " "
                    _String += _ListWords.Item(i)
                Next

                _TextExpanded.Add(_String)
                'rimuovo le parole già inserite
                _ListWords.RemoveRange(0, _CurrentIndex)
                ' After the placed words are removed, _CurrentIndex is reset to 0 so the next pass
                ' starts at one word.
                If _ListWords.Count = 0 Then Exit Do
                _CurrentIndex = 0
            End If

        Loop

        'a questo punto abbiamo la lista delle stringhe, facciamo un ciclo per creare le righe
        Dim _x As Integer = _Text.X
        ' Line spacing is the height of "Qq" times FinalStretchY plus MultilineInterline, rounded.
        ' For example, 20 × 1.5 + 2 = 32 pixels between successive lines.
        Dim _y As Integer = _Text.Y

        'Preparo il risultato
        Dim retList As New List(Of LabelText)
        ' Each clone has its change handlers removed and Multiline turned off. It gets one line of
        ' content, keeps the original X, and gets a Y that steps down by _HeightNeeded.
        For Each _line As String In _TextExpanded
            Dim _tl As LabelText = _Text.Clone
            _tl.RemoveChangedEventHandlers()
            _tl.Multiline = False
            _tl.Content = _line
            _tl.X = _x
            _tl.Y = _y

            retList.Add(_tl)
            _y += _HeightNeeded
        Next

        ' The temporary Graphics, bitmap and font are disposed here since they are needed only for
        ' measuring.
        _GraphicsTemp.Dispose()
        _BitmapTemp.Dispose()
        _FontTemp.Dispose()

        Return retList

    End Function
#End Region

    ''' <summary>
    ''' stMacro is a structure, so the parameter is ByRef; a ByVal copy would be changed and then
    ''' discarded.
    ''' </summary>
    Public Sub SetMacroValue(ByRef _Macro As stMacro, ByVal _Value As String)
        _Macro.Value = _Value
    End Sub

    ''' <summary>
    ''' Numeric input such as "1252" is converted directly. Among names, only "UTF-8" is recognised
    ''' and mapped to 65001. Any other text returns 0.
    ''' </summary>
    Public Function GetWindowsCodePage(ByVal code As String) As Integer
        Dim retValue As Integer = 0
        If IsNumeric(code) Then
            retValue = code
        Else
            Select Case code
                Case "UTF-8" : retValue = 65001
            End Select
        End If
        Return retValue
    End Function

#Region "DecimalString"
    ''' <summary>
    ''' Both "." and "," become the current culture's separator, so "1,5" and "1.5" read alike. A
    ''' string with thousands grouping would have both marks replaced.
    ''' </summary>
    Public Function DecimalString(ByVal str As String) As String
        Return str.Replace(".", DecimalSeparator).Replace(",", DecimalSeparator)
    End Function
#End Region

#Region "SetAIMacro"
    ''' <summary>
    ''' AI is a structure, so the loop variable is a copy and cannot be edited in place. The
    ''' matching entry is rebuilt with the new macro name and written back at the same index. Only
    ''' the first entry with that name changes, and an unknown name changes nothing.
    ''' </summary>
    Public Sub SetAIMacro(ByVal _Ai As String, ByVal _MacroName As String)
        Dim _Index As Integer = 0
        For Each item As AI In AIs
            If item.Name = _Ai Then
                ' The For Each over AIs has already built _AIs through the lazy property, so
                ' direct indexing into the field is valid here.
                Dim _found As AI = _AIs.Item(_Index)
                Dim _ai2 As New AI(_found.Name, _found.Description, _found.MaxLength, _found.VariableLength, _MacroName)
                _AIs.Item(_Index) = _ai2
                Exit For
            End If
            _Index += 1
        Next
    End Sub
#End Region

    ''' <summary>
    ''' Every message goes to Log.txt beside the executable, one per line.
    ''' </summary>
    Public Sub AggiungiRiga(ByVal str As String)
        Common.WriteLog("Log.txt", str & vbNewLine)
    End Sub
    ''' <summary>
    ''' Appends text to a log file in the application folder, first trimming the file when it has
    ''' grown past maxLength bytes.
    ''' </summary>
    Public Sub WriteLog(ByVal NomeFile As String, ByVal Contenuto As String)
        Dim maxLength As Long = 200000000
        Dim FileName As String = AppPath() & "\" & NomeFile
        Dim mioFile As System.IO.FileInfo
        If System.IO.File.Exists(FileName) Then
            mioFile = New System.IO.FileInfo(FileName)
            ' Trimming keeps only the newest maxLength / 2 bytes. For example, a 250,000,000-byte
            ' file is read from offset 150,000,000, so the last 100,000,000 bytes are kept. The
            ' cut can fall in the middle of a line.
            If mioFile.Length > maxLength Then
                'tronca il file
                Dim fsTemp As System.IO.FileStream = New System.IO.FileStream(FileName, System.IO.FileMode.Open, System.IO.FileAccess.Read)
                ' The tail is copied to a ".temp" file in 1024-byte chunks, and the original is
                ' then deleted and replaced by the copy.
                fsTemp.Seek(mioFile.Length - (maxLength / 2), System.IO.SeekOrigin.Begin)
                Dim fsSaveFile As System.IO.FileStream = New System.IO.FileStream(FileName & ".temp", System.IO.FileMode.Create, System.IO.FileAccess.Write)
                Dim chReaded As Byte()
                ReDim chReaded(1023)
                Dim nRead As Integer = 1
                Do While nRead > 0
                    nRead = fsTemp.Read(chReaded, 0, chReaded.Length)
                    If nRead > 0 Then fsSaveFile.Write(chReaded, 0, nRead)
                Loop
                fsSaveFile.Flush()
                fsSaveFile.Close()
                fsSaveFile.Dispose()
                fsTemp.Close()
                fsTemp.Dispose()

                System.IO.File.Delete(FileName)
                System.IO.File.Move((FileName & ".temp"), FileName)
            End If
        End If
        System.IO.File.AppendAllText(FileName, Contenuto)
    End Sub

    ''' <summary>
    ''' Deletes the same Log.txt that AggiguntiRiga appends to; the next log write recreates it.
    ''' </summary>
    Public Sub ClearLog()
        System.IO.File.Delete(AppPath() & "\Log.txt")
    End Sub

    ''' <summary>
    ''' Anything not containing the exact Jet 4.0 provider fragment counts as SQL. The match is
    ''' case-sensitive, so a differently cased provider name also counts as SQL.
    ''' </summary>
    Public Function IsSQLdb(ByVal ConnectionString As String) As Boolean
        Return Not ConnectionString.Contains("Provider=Microsoft.Jet.OLEDB.4.0;")
    End Function

#Region "AskConnection"
    ''' <summary>
    ''' Round-trips a connection string through a temporary .udl file. The file is written with an
    ''' [oledb] header and the current string, opened through its file association, and read back if
    ''' the process exits with code 0. Cancelling, a non-zero exit, or any exception returns
    ''' Nothing, and the exception text is shown in a message box.
    ''' </summary>
    Public Function AskConnection(ByVal ActualValue As String) As String
        'Questo codice mostra la finestra di configurazione di connessione standard windows e ritorna il valore della stringa di connessione. Ritorna nothing se premo annulla
        Try
            Dim InitString As String = ""
            ' With no current value, a Jet 4.0 string pointing at the Configuration\CountConfig
            ' folder is offered as the starting point.
            If ActualValue.Trim <> "" Then
                InitString = "[oledb]" & vbCrLf & "; Everything after this line is an OLE DB initstring" & vbCrLf & ActualValue.Trim & vbCrLf
            Else
                InitString = "[oledb]"  'senza questa intestazione il file udl non funziona.
                InitString &= vbCrLf & "; Everything after this line is an OLE DB initstring" & vbCrLf
                InitString &= "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & AppPath() & "Configuration\CountConfig\;Persist Security Info=False" & vbCrLf
            End If
            ' Any leftover temp file from an earlier run is deleted first so stale content cannot
            ' be read back.
            Dim tempFile As String = AppPath() & "TempConnection.udl"
            Dim FileinfoFile As System.IO.FileInfo = New System.IO.FileInfo(tempFile)
            If FileinfoFile.Exists Then FileinfoFile.Delete()
            If InitString <> "" Then
                ' The .udl content is written as Unicode text.
                System.IO.File.WriteAllText(tempFile, InitString, System.Text.Encoding.Unicode)
            Else
                System.IO.File.WriteAllText(tempFile, InitString, System.Text.Encoding.ASCII)
            End If

            Dim p As New Process
            p.StartInfo.FileName = tempFile
            p.StartInfo.WindowStyle = ProcessWindowStyle.Normal
            p.Start()
            p.WaitForExit()
            Dim ExitCode As Integer = p.ExitCode
            p.Close()
            ' Exit code 0 is read as confirmation. The third CR-separated segment, the line after
            ' the header and the comment line, is taken as the edited connection string.
            If ExitCode = 0 Then
                Dim lettore As System.IO.StreamReader = System.IO.File.OpenText(tempFile)
                Dim ConnString As String = lettore.ReadToEnd
                lettore.Close()
                lettore.Dispose()
                lettore = Nothing
                'separo la stringa di connessione \r\n
                ConnString = ConnString.Split(Chr(13))(2)
                'Cancello il file temporaneo
                FileinfoFile.Delete()
                Return ConnString
            Else
                FileinfoFile.Delete()
                Return Nothing
            End If
        Catch ex As Exception
            ' The error is reported to the user here rather than logged, and Nothing is returned
            ' the same as for a cancel.
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
#End Region

#Region "WindowsDraw"
    ''' <summary>
    ''' Paints every element in _Elements onto the paint event's Graphics, dispatching on the
    ''' concrete element type. When SelectedElement's Tag is the same object as an element, it also
    ''' draws a translucent yellow, red-bordered highlight. For editable text it draws a blue edit
    ''' frame. ForCompilation hides editor-only content: text marked ForEdit and the no-image
    ''' placeholder.
    ''' </summary>
    Public Sub GeneraEtichettaWindows(sender As Object, ByRef e As System.Windows.Forms.PaintEventArgs, ByVal _Elements As Elements, Optional ByVal SelectedElement As System.Windows.Forms.TreeNode = Nothing, Optional ByVal ForCompilation As Boolean = False, Optional ByVal Zoom As Single = 1)
        Dim elem As Object = Nothing
        Try
            ' Quality settings are best effort; a failure here is ignored and drawing continues
            ' with defaults.
            e.Graphics.SmoothingMode = SmoothingMode.AntiAlias
            e.Graphics.InterpolationMode = InterpolationMode.HighQualityBicubic
        Catch ex As Exception

        End Try

        ' The zoom is applied before the Nothing check, so it stays on the Graphics even when
        ' there is nothing to draw.
        If Zoom <> 1 Then e.Graphics.ScaleTransform(Zoom, Zoom)

        If _Elements Is Nothing Then Exit Sub

        'Creo 2 rectangles uno giallo per l'elemento selezionato e uno blu per l'elemento da scalare
        Dim _rectSelected As Rectangle = Nothing
        Dim _rectEdit As Rectangle = Nothing

        ' Each element has its own Try, so one that fails to draw is written to the debug output
        ' and the rest are still painted.
        For Each elem In _Elements
            'try to draw the element
            Try

                Select Case True
                    Case TypeOf elem Is TextElement
                        Dim _Text As TextElement = DirectCast(elem, TextElement)
                        ' Text shows unless this is a compilation pass and the element is marked
                        ' ForEdit.
                        If (_Text.ForEdit = False And ForCompilation = True) Or ForCompilation = False Then
                            If _Text Is Nothing Then Throw New Exception("TextElement is nothing")
                            e.Graphics.DrawString(_Text.Text, _Text.GetFont, _Text.Brush, _Text.X, _Text.Y)

                            'Se selezionato preparo il rettangolo di evidenziazione
                            If SelectedElement IsNot Nothing Then
                                If SelectedElement.Tag Is elem Then
                                    ' The highlight pads the measured text by 5 pixels on each
                                    ' side. The edit frame uses EditWidth, and for height either
                                    ' EditMultilineHeight or the text height measured in the edit
                                    ' font.
                                    _rectSelected = New Rectangle(_Text.X - 5, _Text.Y - 5, e.Graphics.MeasureString(_Text.Text, _Text.Font).Width + 10, e.Graphics.MeasureString(_Text.Text, _Text.Font).Height + 10)
                                    If _Text.ForEdit Then _rectEdit = New Rectangle(_Text.X, _Text.Y, _Text.EditWidth, IIf(_Text.EditMultiline, _Text.EditMultilineHeight, e.Graphics.MeasureString(_Text.Text, _Text.GetEditFont).Height))
                                End If
                            End If
                        End If

                    Case TypeOf elem Is LineElement
                        Dim _Text As LineElement = DirectCast(elem, LineElement)
                        If _Text Is Nothing Then Throw New Exception("LineElement is nothing")
                        e.Graphics.DrawLine(_Text.Pen, _Text.X1, _Text.Y1, _Text.X2, _Text.Y2)

                        If SelectedElement IsNot Nothing Then
                            If SelectedElement.Tag Is elem Then
                                ' Lines may run in any direction, so the box uses the min and max
                                ' corners. For (50,20)-(10,40) the highlight is (5,15) with width
                                ' 50 and height 30.
                                Dim _x As Integer = IIf(_Text.X1 < _Text.X2, _Text.X1, _Text.X2)
                                Dim _y As Integer = IIf(_Text.Y1 < _Text.Y2, _Text.Y1, _Text.Y2)
                                Dim _x2 As Integer = IIf(_Text.X1 > _Text.X2, _Text.X1, _Text.X2)
                                Dim _y2 As Integer = IIf(_Text.Y1 > _Text.Y2, _Text.Y1, _Text.Y2)
                                _rectSelected = New Rectangle(_x - 5, _y - 5, (_x2 - _x) + 10, _y2 - _y + 10)
                            End If
                        End If

                    Case TypeOf elem Is BoxElement
                        Dim _Text As BoxElement = DirectCast(elem, BoxElement)
                        ' The fill is drawn before the outline so the border stays visible over
                        ' the filled area.
                        Dim _rectangle As New Rectangle(_Text.X, _Text.Y, _Text.Width, _Text.Height)
                        If _Text Is Nothing Then Throw New Exception("BoxElement is nothing")

                        'disegna lo sfondo se presente
                        If _Text.Filled Then
                            e.Graphics.FillRectangle(_Text.FillerBrush, _rectangle)
                        End If

                        e.Graphics.DrawRectangle(_Text.Pen, _rectangle)

                        If SelectedElement IsNot Nothing Then
                            If SelectedElement.Tag Is elem Then
                                _rectSelected = New Rectangle(_Text.X - 5, _Text.Y - 5, _Text.Width + 10, _Text.Height + 10)
                            End If
                        End If

                    Case TypeOf elem Is ImageElement
                        Dim _Text As ImageElement = DirectCast(elem, ImageElement)
                        If _Text Is Nothing Then Throw New Exception("ImageElement is nothing")
                        ' A loaded image wins. Otherwise, a macro-driven image shows a macro
                        ' placeholder, and an empty image shows the no-image placeholder only
                        ' outside compilation.
                        If _Text.Image IsNot Nothing Then
                            e.Graphics.DrawImage(_Text.Image, _Text.X, _Text.Y, _Text.Width, _Text.Height)
                        ElseIf _Text.Macro <> "" Then
                            e.Graphics.DrawImage(My.Resources.Resources.ImgMacro, _Text.X, _Text.Y, _Text.Width, _Text.Height)
                        ElseIf _Text.Image Is Nothing And ForCompilation = False Then
                            e.Graphics.DrawImage(My.Resources.Resources.ImgNoImage, _Text.X, _Text.Y, _Text.Width, _Text.Height)
                        End If

                        If SelectedElement IsNot Nothing Then
                            If SelectedElement.Tag Is elem Then
                                _rectSelected = New Rectangle(_Text.X - 5, _Text.Y - 5, _Text.Width + 10, _Text.Height + 10)
                            End If
                        End If

                    Case TypeOf elem Is QRCodeElement
                        Dim _Text As QRCodeElement = DirectCast(elem, QRCodeElement)
                        If _Text Is Nothing Then Throw New Exception("QRCodeElement is nothing")
                        ' A QR element is always square and is drawn at Size by Size from its
                        ' cached Image; it is skipped when no image exists.
                        If _Text.Image IsNot Nothing Then
                            e.Graphics.DrawImage(_Text.Image, _Text.X, _Text.Y, _Text.Size, _Text.Size)
                        End If

                        If SelectedElement IsNot Nothing Then
                            If SelectedElement.Tag Is elem Then
                                _rectSelected = New Rectangle(_Text.X - 5, _Text.Y - 5, _Text.Size + 10, _Text.Size + 10)
                            End If
                        End If
                End Select

                'disegno il rettangolo giallo con bordo rosso per evidenziare l'elemento selezionato
                If _rectSelected <> Nothing Then
                    ' The highlight is drawn right after its element, so elements later in the
                    ' list paint over it.
                    Using _brushSel As New System.Drawing.SolidBrush(System.Drawing.Color.FromArgb(120, 255, 255, 0))
                        e.Graphics.FillRectangle(_brushSel, _rectSelected)
                    End Using
                    Using _penSel As New System.Drawing.Pen(Color.Red, 2)
                        e.Graphics.DrawRectangle(_penSel, _rectSelected)
                    End Using
                    ' Reset after drawing so the highlight is not repeated on the following
                    ' elements.
                    _rectSelected = Nothing
                End If

                'Disegno il bordo dell'elemento da scalare
                If _rectEdit <> Nothing Then
                    Using _penEdit As New System.Drawing.Pen(Color.Blue, 1)
                        e.Graphics.DrawRectangle(_penEdit, _rectEdit)
                    End Using
                    _rectEdit = Nothing
                End If

            Catch ex As Exception
                ' Drawing errors go only to debug output; they are not written to Log.txt.
                Debug.WriteLine(ex.Message)
            End Try
        Next

    End Sub
#End Region

End Module
