' Three printable label elements are defined here: a barcode, an image and a line. Each holds a
' position and size, clamps X and Y to zero or more, and raises Changed from most setters so a
' listener can react to edits. The parent bounds are marked XmlIgnore, are stored without clamping
' and raise no event. Only the barcode renders itself: GetImage maps the program's barcode type to
' a BarcodeLib symbology, sizes the output from ExpandFactor and Height, and encodes
' DisplayedText, retrying as Code 39 if encoding throws.
Imports System.Windows.Forms
Imports System.Drawing
Imports System.Xml.Serialization
Imports BarcodeLib
Imports System.ComponentModel

''' <summary>
''' Barcode element; its settings feed GetImage, which builds the picture on each call rather than
''' caching it.
''' </summary>
Public Class LabelBarcode
    Implements ICloneable

    ''' <summary>
    ''' Raised by the setters of X, Y, Height, Content, HumanReadable, ExpandFactor, TextLabel,
    ''' TextLabelPosition, UseSpaces and BarcodeType; ContentStructure, ForPreview and the Parent
    ''' bounds change silently.
    ''' </summary>
    Public Event Changed(ByVal sender As Object, ByVal e As EventArgs)
    Private m_X As Integer = 0
    Private m_Y As Integer = 10
    Private m_Height As Integer = 52
    Private m_Content As String = "VALUE"
    ''' <summary>
    ''' Kept separately from Content; GetImage never reads it, so editing this list alone does not
    ''' alter the rendered barcode.
    ''' </summary>
    Private _ContentStructure As New List(Of Common.stStructureElement)
    Private _HumanReadable As Boolean = True
    Private _ExpandFactor As Integer = 3
    ''' <summary>
    ''' When not Nothing, GetImage turns off the library's own human-readable text regardless of
    ''' HumanReadable.
    ''' </summary>
    Private _TextLabel As LabelText = Nothing
    Private _TextLabelPosition As eTextLabelPosition = LabelBarcode.eTextLabelPosition.DOWN
    Private _UseSpaces As Boolean = True

    Private m_ParentX1 As Integer = 0
    Private m_ParentX2 As Integer = 0
    Private m_ParentY1 As Integer = 0
    Private m_ParentY2 As Integer = 0

    Private m_BarcodeType As ClassPrinterInterface.eBarcodeTypes = ClassPrinterInterface.eBarcodeTypes.B_3OF9
    Private m_ForPreview As Boolean = False

    Public Enum eTextLabelPosition As Byte
        UP
        DOWN
    End Enum

    Public Property X() As Integer
        Get
            Return m_X
        End Get
        Set(ByVal value As Integer)
            ' Negative coordinates are clamped rather than rejected, so -5 is stored as 0; Changed
            ' is raised even when the stored value does not change.
            If value < 0 Then value = 0
            m_X = value
            RaiseEvent Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property Y() As Integer
        Get
            Return m_Y
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            m_Y = value
            RaiseEvent Changed(Me, New System.EventArgs)
        End Set
    End Property


    Public Property Height() As Integer
        Get
            Return m_Height
        End Get
        Set(ByVal value As Integer)
            ' Values below 1 become 1, which keeps the encoded image at least 14 pixels tall once
            ' GetImage adds its 13.
            If value < 1 Then value = 1
            m_Height = value
            RaiseEvent Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property Content() As String 'Valore effettivo da pubblicare, senza gli elementi dinamici
        Get
            Return m_Content
        End Get
        Set(ByVal value As String)
            m_Content = value
            RaiseEvent Changed(Me, New System.EventArgs)
        End Set
    End Property
    ''' <summary>
    ''' Text actually passed to the encoder. In preview mode the raw content is returned even if
    ''' empty; otherwise a null or empty Content yields the placeholder "[..]" so there is always
    ''' something to encode.
    ''' </summary>
    Public ReadOnly Property DisplayedText() As String
        Get
            If ForPreview Then
                Return m_Content
            Else
                If String.IsNullOrEmpty(Content) Then
                    Return "[..]"
                Else
                    Return Content
                End If
            End If
        End Get
    End Property
    ''' <summary>
    ''' Setter replaces the list reference without raising Changed, so listeners are not told about
    ''' structure edits.
    ''' </summary>
    Public Property ContentStructure() As List(Of Common.stStructureElement) 'serve per editare l'etichetta con l'editor
        Get
            Return Me._ContentStructure
        End Get
        Set(ByVal value As List(Of Common.stStructureElement))
            Me._ContentStructure = value
        End Set
    End Property
    Public Property HumanReadable() As Boolean
        Get
            Return _HumanReadable
        End Get
        Set(ByVal value As Boolean)
            _HumanReadable = value
            RaiseEvent Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property ExpandFactor() As Integer
        Get
            Return _ExpandFactor
        End Get
        Set(ByVal value As Integer)
            ' No range check here; GetImage multiplies this by 67 for the image width, so 0 gives
            ' a zero width and the default 3 gives 201.
            _ExpandFactor = value
            RaiseEvent Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property TextLabel() As LabelText
        Get
            Return _TextLabel
        End Get
        Set(ByVal value As LabelText)
            _TextLabel = value
            RaiseEvent Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property TextLabelPosition() As eTextLabelPosition
        Get
            Return Me._TextLabelPosition
        End Get
        Set(ByVal value As eTextLabelPosition)
            Me._TextLabelPosition = value
            RaiseEvent Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property UseSpaces() As Boolean
        Get
            Return Me._UseSpaces
        End Get
        Set(ByVal value As Boolean)
            Me._UseSpaces = value
            RaiseEvent Changed(Me, New System.EventArgs)
        End Set
    End Property

    ''' <summary>
    ''' Parent bounds are runtime-only: XmlIgnore keeps them out of serialized labels and they must
    ''' be reassigned after loading.
    ''' </summary>
    <XmlIgnore()> _
    Public Property ParentX1() As Integer
        Get
            Return m_ParentX1
        End Get
        Set(ByVal value As Integer)
            m_ParentX1 = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property ParentX2() As Integer
        Get
            Return m_ParentX2
        End Get
        Set(ByVal value As Integer)
            m_ParentX2 = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property ParentY1() As Integer
        Get
            Return m_ParentY1
        End Get
        Set(ByVal value As Integer)
            m_ParentY1 = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property ParentY2() As Integer
        Get
            Return m_ParentY2
        End Get
        Set(ByVal value As Integer)
            m_ParentY2 = value
        End Set
    End Property
    Public Property BarcodeType() As ClassPrinterInterface.eBarcodeTypes
        Get
            Return m_BarcodeType
        End Get
        Set(ByVal value As ClassPrinterInterface.eBarcodeTypes)
            m_BarcodeType = value
            RaiseEvent Changed(Me, New System.EventArgs)
        End Set
    End Property

    ''' <summary>
    ''' Switches DisplayedText between raw content and the placeholder fallback; it raises no
    ''' Changed, so a listener is not told to redraw.
    ''' </summary>
    Public Property ForPreview() As Boolean
        Get
            Return m_ForPreview
        End Get
        Set(ByVal value As Boolean)
            m_ForPreview = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a new barcode image from the current settings, or returns Nothing when both encoding
    ''' attempts fail.
    ''' </summary>
    Public Function GetImage() As Image
        Dim mBarcodeLib As Barcode = Nothing
        ' CODE39 is the starting value, so any barcode type not matched below is encoded as Code
        ' 39.
        Dim mTypeLib As BarcodeLib.TYPE = BarcodeLib.TYPE.CODE39
        Select Case m_BarcodeType
            Case ClassPrinterInterface.eBarcodeTypes.B_3OF9
                mTypeLib = BarcodeLib.TYPE.CODE39
            Case ClassPrinterInterface.eBarcodeTypes.CODABAR
                mTypeLib = BarcodeLib.TYPE.Codabar
            Case ClassPrinterInterface.eBarcodeTypes.EAN128
                ' EAN128 is rendered with the library's CODE128A symbology rather than a dedicated
                ' EAN-128 type.
                mTypeLib = BarcodeLib.TYPE.CODE128A
            Case ClassPrinterInterface.eBarcodeTypes.EAN13
                mTypeLib = BarcodeLib.TYPE.EAN13
            Case ClassPrinterInterface.eBarcodeTypes.EAN14
                mTypeLib = BarcodeLib.TYPE.EAN14
            Case ClassPrinterInterface.eBarcodeTypes.EAN8
                mTypeLib = BarcodeLib.TYPE.EAN8
            Case ClassPrinterInterface.eBarcodeTypes.ITF14
                mTypeLib = BarcodeLib.TYPE.ITF14
            Case ClassPrinterInterface.eBarcodeTypes.MSI
                mTypeLib = BarcodeLib.TYPE.MSI_Mod10
            Case ClassPrinterInterface.eBarcodeTypes.PLESSEY
                mTypeLib = BarcodeLib.TYPE.PLESSEY
            Case ClassPrinterInterface.eBarcodeTypes.POSTNET
                mTypeLib = BarcodeLib.TYPE.POSTNET
            Case ClassPrinterInterface.eBarcodeTypes.UPCA
                mTypeLib = BarcodeLib.TYPE.UPCA
            Case ClassPrinterInterface.eBarcodeTypes.UPCE
                mTypeLib = BarcodeLib.TYPE.UPCE
            Case ClassPrinterInterface.eBarcodeTypes.CODE128
                mTypeLib = BarcodeLib.TYPE.Code128
        End Select
        mBarcodeLib = New Barcode
        ' Width scales linearly with the expand factor: factor 3 gives 3 * 67 = 201 pixels.
        mBarcodeLib.Width = _ExpandFactor * 67
        ' The extra 13 pixels are added on top of the bar height; the default 52 gives a 65-pixel
        ' image.
        mBarcodeLib.Height = m_Height + 13

        ' A separate text element replaces the library label, so both are never drawn together.
        If Me.TextLabel Is Nothing Then
            mBarcodeLib.IncludeLabel = _HumanReadable
        Else
            mBarcodeLib.IncludeLabel = False
        End If
        Dim mImage As Image = Nothing
        Try
            ' Encoding can throw when the content does not fit the chosen symbology, for example
            ' letters in an EAN13.
            mImage = mBarcodeLib.Encode(mTypeLib, Me.DisplayedText)
        Catch ex As Exception
            Try
                ' Falls back to Code 39 with the same text; if that also throws, the error is
                ' swallowed and mImage stays Nothing.
                mImage = mBarcodeLib.Encode(BarcodeLib.TYPE.CODE39, Me.DisplayedText)
            Catch

            End Try
        End Try
        ' Callers must handle a Nothing result from the double failure above.
        Return mImage

    End Function

    Public Function Clone() As Object Implements System.ICloneable.Clone
        ' MemberwiseClone is a shallow copy, so the clone shares the ContentStructure list and
        ' TextLabel object with the original.
        Return Me.MemberwiseClone
    End Function
End Class
''' <summary>
''' Image element; it stores a file name and size but contains no drawing code of its own.
''' </summary>
Public Class LabelImage
    Implements ICloneable
    Public Event Changed(ByVal sender As Object, ByVal e As EventArgs)
    Private m_X As Integer = 0
    Private m_Y As Integer = 10
    ''' <summary>
    ''' Height and Width have no setters in this class, so they stay at 38 unless changed
    ''' internally.
    ''' </summary>
    Private m_Height As Integer = 38
    Private m_Width As Integer = 38
    Private m_filename As String = ""
    Private m_macro As String = ""
    Private m_ParentX1 As Integer = 0
    Private m_ParentX2 As Integer = 0
    Private m_ParentY1 As Integer = 0
    Private m_ParentY2 As Integer = 0
    Private m_ForPreview As Boolean = False
    Private m_PreLoaded As Boolean = False

    Public Property X() As Integer
        Get
            Return m_X
        End Get
        Set(ByVal value As Integer)
            ' Same clamping as the barcode: negative values become 0 and Changed is raised.
            If value < 0 Then value = 0
            m_X = value
            RaiseEvent Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property Y() As Integer
        Get
            Return m_Y
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            m_Y = value
            RaiseEvent Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public ReadOnly Property Height() As Integer
        Get
            Return m_Height
        End Get
    End Property
    Public ReadOnly Property Width() As Integer
        Get
            Return m_Width
        End Get
    End Property


    Public Property FileName() As String
        Get
            Return m_filename
        End Get
        Set(ByVal value As String)
            m_filename = value
            RaiseEvent Changed(Me, New System.EventArgs)
        End Set
    End Property
    ''' <summary>
    ''' Stored without raising Changed, unlike FileName, so macro edits are not announced to
    ''' listeners.
    ''' </summary>
    Public Property Macro() As String
        Get
            Return m_macro
        End Get
        Set(ByVal value As String)
            m_macro = value
        End Set
    End Property

    Public Property ForPreview() As Boolean
        Get
            Return m_ForPreview
        End Get
        Set(value As Boolean)
            m_ForPreview = value
        End Set
    End Property

    ''' <summary>
    ''' Plain flag with no event; it is not read elsewhere in this class.
    ''' </summary>
    Public Property PreLoaded() As Boolean
        Get
            Return m_PreLoaded
        End Get
        Set(value As Boolean)
            m_PreLoaded = value
        End Set
    End Property

    ''' <summary>
    ''' Excluded from XML like the barcode's parent bounds, and set without clamping or events.
    ''' </summary>
    <XmlIgnore()> _
    Public Property ParentX1() As Integer
        Get
            Return m_ParentX1
        End Get
        Set(ByVal value As Integer)
            m_ParentX1 = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property ParentX2() As Integer
        Get
            Return m_ParentX2
        End Get
        Set(ByVal value As Integer)
            m_ParentX2 = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property ParentY1() As Integer
        Get
            Return m_ParentY1
        End Get
        Set(ByVal value As Integer)
            m_ParentY1 = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property ParentY2() As Integer
        Get
            Return m_ParentY2
        End Get
        Set(ByVal value As Integer)
            m_ParentY2 = value
        End Set
    End Property

    ''' <summary>
    ''' Shallow copy; all fields are value types or strings, so the clone is independent in
    ''' practice.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return Me.MemberwiseClone
    End Function
End Class
''' <summary>
''' Line element defined by a start point, a width and a thickness.
''' </summary>
Public Class LabelLine
    Implements ICloneable
    Public Event Changed(ByVal sender As Object, ByVal e As EventArgs)
    Private m_X As Integer = 0
    Private m_Y As Integer = 10
    Private m_Width As Integer = 50
    ''' <summary>
    ''' Default thickness is 2; the setter below refuses values that are not positive.
    ''' </summary>
    Private m_Tickness As Integer = 2
    Private m_ParentX1 As Integer = 0
    Private m_ParentX2 As Integer = 0
    Private m_ParentY1 As Integer = 0
    Private m_ParentY2 As Integer = 0

    Public Property X() As Integer
        Get
            Return m_X
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            m_X = value
            RaiseEvent Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property Y() As Integer
        Get
            Return m_Y
        End Get
        Set(ByVal value As Integer)
            If value < 0 Then value = 0
            m_Y = value
            RaiseEvent Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property Width() As Integer
        Get
            Return m_Width
        End Get
        Set(ByVal value As Integer)
            ' Width accepts any value, including zero or negatives, with no clamping, unlike X and
            ' Y.
            m_Width = value
            RaiseEvent Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property Tickness() As Integer
        Get
            Return m_Tickness
        End Get
        Set(ByVal value As Integer)
            ' Non-positive values are ignored silently: setting 0 keeps the previous 2 and raises
            ' no Changed event.
            If value > 0 Then
                m_Tickness = value
                RaiseEvent Changed(Me, New System.EventArgs)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Parent bounds are not serialized and change without notifying listeners.
    ''' </summary>
    <XmlIgnore()> _
    Public Property ParentX1() As Integer
        Get
            Return m_ParentX1
        End Get
        Set(ByVal value As Integer)
            m_ParentX1 = value
        End Set
    End Property
    <XmlIgnore()> _
    Public Property ParentX2() As Integer
        Get
            Return m_ParentX2
        End Get
        Set(ByVal value As Integer)
            m_ParentX2 = value
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ParentY1() As Integer
        Get
            Return m_ParentY1
        End Get
        Set(ByVal value As Integer)
            m_ParentY1 = value
        End Set
    End Property

    <XmlIgnore()> _
    Public Property ParentY2() As Integer
        Get
            Return m_ParentY2
        End Get
        Set(ByVal value As Integer)
            m_ParentY2 = value
        End Set
    End Property
    ''' <summary>
    ''' Shallow copy; the line has only value-type fields, so copies do not share state.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone
        Return Me.MemberwiseClone
    End Function
End Class
