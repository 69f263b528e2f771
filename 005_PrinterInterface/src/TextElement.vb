' Describes one piece of label text for the spooler printer: the string, font, brush and top-left
' position, plus settings used when the text is edited. Font and color each have a drawing form
' and a plain form so XML serialization can carry them. Font pairs with FontString through a
' TypeConverter, and Color pairs with ARGBColor. The Brush getter hands out a fresh brush on every
' read, GetObjectData writes the values for binary serialization, and Clone copies the element
' with its own font.
#Region "Imports"

Imports System.Xml.Serialization
Imports System.Drawing
Imports System.ComponentModel
Imports System.Runtime.Serialization
#End Region
#Region "Component"

<Serializable()> _
Public Class TextElement
    Inherits BaseElement
    Implements ISerializable

#Region "Properties"
    Private _text As String = "New Text"
    ''' <summary>
    ''' Get or set the text to display
    ''' </summary>
    <Category("Caption"), _
    Description("The text associated with the control")> _
     Public Overridable Property Text() As String
        Get
            Return Me._text
        End Get
        Set(ByVal value As String)
            Me._text = value
        End Set
    End Property
    ' Font
    Private _font As Font = Nothing
    ''' <summary>
    ''' Setting a font also refreshes FontString, so XML output follows it; setting Nothing leaves
    ''' the old FontString in place.
    ''' </summary>
    <XmlIgnore()> _
    Public Overridable Property Font() As Font
        Get
            Return Me._font
        End Get
        Set(ByVal value As Font)
            Me._font = value
            If Me._font IsNot Nothing Then
                Dim fontConverter As TypeConverter = TypeDescriptor.GetConverter(GetType(System.Drawing.Font))
                Me._fontString = fontConverter.ConvertToString(Me._font)
            End If
        End Set
    End Property
    Private _fontString As String = String.Empty
    ''' <summary>
    ''' This is not XmlIgnore'd, so the font travels in XML through it. Setting it parses the string
    ''' back into _font; an empty value leaves _font unchanged, and a string the converter cannot
    ''' read can throw.
    ''' </summary>
    Public Overridable Property FontString As String
        Get
            Return _fontString
        End Get
        Set(value As String)
            _fontString = value
            If Not String.IsNullOrEmpty(Me._fontString) Then
                Dim fontConverter As TypeConverter = TypeDescriptor.GetConverter(GetType(System.Drawing.Font))
                Me._font = CType(fontConverter.ConvertFromString(Me._fontString), System.Drawing.Font)
            End If
        End Set
    End Property
    <Browsable(False)> _
    <XmlIgnore()> _
    Public Overridable ReadOnly Property drawingFont As Font
        Get
            ' Falls back to a 10.25 pixel font when none is set, and stores it so later reads
            ' return the same object.
            If Me._font Is Nothing Then Me._font = New Font("GenericSerif", 10.25, System.Drawing.FontStyle.Regular, GraphicsUnit.Pixel)
            Return Me._font
        End Get
    End Property
    <NonSerialized()> _
    Private _brush As Brush = Nothing
    <Browsable(False), _
    XmlIgnore()> _
    Public Overridable Property Brush As Brush
        Get
            ' Every read returns a new brush, and the caller owns it. A brush given to the setter or
            ' constructor is returned as a copy; without one, a SolidBrush of the current color.
            If Me._brush IsNot Nothing Then Return DirectCast(Me._brush.Clone(), Brush)
            Return New System.Drawing.SolidBrush(Me._brushColor)
        End Get
        Set(value As Brush)
            Me._brush = value
        End Set
    End Property
    ''' <summary>
    ''' The text color exposed by Color and ARGBColor; it can differ from the color of a brush
    ''' passed to the constructor or the Brush setter.
    ''' </summary>
    Private _brushColor As Color
    <Category("Font"), _
    Description("Select color"), _
    XmlIgnore()> _
    Public Overridable Property Color() As Color
        Get
            Return Me._brushColor
        End Get
        Set(ByVal value As Color)
            ' Replacing _brush here discards any custom brush, such as a gradient, that was set
            ' earlier.
            Me._brushColor = value
            Me._brush = New System.Drawing.SolidBrush(Me._brushColor)
        End Set
    End Property
    ''' <summary>
    ''' Packs the color into one Integer for XML; for example -65536 (&amp;HFFFF0000) round-trips as
    ''' opaque red.
    ''' </summary>
    <Browsable(False)> _
    Public Overridable Property ARGBColor As Integer
        Get
            Return Me._brushColor.ToArgb
        End Get
        Set(value As Integer)
            ' Like the Color setter, this rebuilds _brush, so the Brush getter uses the new color.
            Me._brushColor = System.Drawing.Color.FromArgb(value)
            Me._brush = New System.Drawing.SolidBrush(Me._brushColor)
        End Set
    End Property
    Private _x As Integer = 0
    <Category("Position"), _
    Description("Select upper-left corner x position")> _
    Public Overridable Property X() As Integer
        Get
            Return Me._x
        End Get
        Set(ByVal value As Integer)
            Me._x = value
        End Set
    End Property
    Private _y As Integer = 0
    <Category("Position"), _
    Description("Select upper-left corner y position")> _
    Public Overridable Property Y() As Integer
        Get
            Return Me._y
        End Get
        Set(ByVal value As Integer)
            Me._y = value
        End Set
    End Property
#End Region

#Region "Constructors"
    ''' <summary>
    ''' The defaults are black text in 8.25 pixel Arial at 0,0. _font is set directly, so FontString
    ''' stays empty until Font or FontString is assigned.
    ''' </summary>
    Public Sub New()
        If Me._text.Contains(".") Then
            ' Take the last portion.
            If Me._text.LastIndexOf(".") > Me._text.Length Then Me._text = Me._text.Substring(Me._text.LastIndexOf(".") + 1)
        End If
        Me._brushColor = System.Drawing.Color.Black
        Me._font = New System.Drawing.Font("Arial", 8.25, System.Drawing.FontStyle.Regular, GraphicsUnit.Pixel)
        Me._brush = New System.Drawing.SolidBrush(Me._brushColor)
        Me._x = 0
        Me._y = 0
    End Sub
    ''' <summary>
    ''' Font and brush are stored as given, without updating FontString; a Nothing font is replaced
    ''' on the first read of drawingFont.
    ''' </summary>
    Public Sub New(ByVal Text As String, ByVal Font As Font, ByVal Brush As Brush, ByVal X As Integer, ByVal Y As Integer)
        If Me._text.Contains(".") Then
            ' Take the last portion.
            If Me._text.LastIndexOf(".") > Me._text.Length Then Me._text = Me._text.Substring(Me._text.LastIndexOf(".") + 1)
        End If
        ' Color stays black whatever brush is passed; drawing reads Brush, which returns a copy of
        ' the passed brush.
        Me._brushColor = System.Drawing.Color.Black
        Me._text = Text
        Me._font = Font
        Me._brush = Brush
        Me._x = X
        Me._y = Y
    End Sub
#End Region

#Region "ISerializable"
    ''' <summary>
    ''' Values are written under these keys. Font is added as an object; Brush is added as its color.
    ''' </summary>
    Public Sub GetObjectData(info As System.Runtime.Serialization.SerializationInfo, context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        info.AddValue("Text", Me.Text)
        info.AddValue("Font", Me.Font)
        ' A brush that is not solid, or a missing one, is written as Color, so only a color
        ' survives serialization, not the brush type.
        info.AddValue("Brush", If(TypeOf Me._brush Is SolidBrush, DirectCast(Me._brush, SolidBrush).Color, Me.Color))
        info.AddValue("BrushColor", Me.Color)
        info.AddValue("X", Me.X)
        info.AddValue("Y", Me.Y)
    End Sub
#End Region

#Region "Functions"
    ''' <summary>
    ''' Returns the stored font, which may be Nothing; the drawing code uses drawingFont, which
    ''' never returns Nothing.
    ''' </summary>
    Public Overridable Function GetFont() As Font
        Return Me._font
    End Function
    ''' <summary>
    ''' Ignores Nothing, and unlike the Font setter it does not refresh FontString.
    ''' </summary>
    Public Overridable Sub SetFont(ByVal value As Font)
        If value IsNot Nothing Then Me._font = value
    End Sub


#End Region

#Region "Edit"
    ''' <summary>
    ''' Of the edit settings below, only EditFontSize is read in this class, by GetEditFont; the
    ''' rest are stored for callers.
    ''' </summary>
    Private m_ForEdit As Boolean = False
    Public Property ForEdit() As Boolean
        Get
            Return m_ForEdit
        End Get
        Set(ByVal value As Boolean)
            m_ForEdit = value
        End Set
    End Property
    Private m_EditWidth As Integer = 40
    Public Property EditWidth() As Integer
        Get
            Return m_EditWidth
        End Get
        Set(ByVal value As Integer)
            m_EditWidth = value
        End Set
    End Property
    Private m_EditMultiline As Boolean = False
    Public Property EditMultiline() As Boolean
        Get
            Return m_EditMultiline
        End Get
        Set(ByVal value As Boolean)
            m_EditMultiline = value
        End Set
    End Property
    Private m_EditMultilineHeight As Integer = 20
    Public Property EditMultilineHeight() As Integer
        Get
            Return m_EditMultilineHeight
        End Get
        Set(ByVal value As Integer)
            m_EditMultilineHeight = value
        End Set
    End Property
    Private m_OriginalText As String = String.Empty

    Public Property OriginalText() As String
        Get
            Return m_OriginalText
        End Get
        Set(ByVal value As String)
            m_OriginalText = value
        End Set
    End Property
    ''' <summary>
    ''' A value of -1 means no override; GetEditFont tests for values above -1.
    ''' </summary>
    Private m_EditFontSize As Decimal = -1
    Public Property EditFontSize() As Decimal
        Get
            Return m_EditFontSize
        End Get
        Set(ByVal value As Decimal)
            m_EditFontSize = value
        End Set
    End Property
    ''' <summary>
    ''' Use this in the editor
    ''' </summary>
    Public Function GetEditFont() As Font
        ' Builds a copy with the same family, style and unit but the edit size: Arial 8.25 pixel
        ' with EditFontSize 12 gives Arial 12 pixel. A size of 0 passes this test, but Font
        ' rejects sizes of zero or less.
        If EditFontSize > -1 Then
            Return New Font(Me.Font.FontFamily.Name, EditFontSize, Me.Font.Style, Me.Font.Unit)
        End If
        Return Me.Font
    End Function

    Public Function Clone() As TextElement
        ' MemberwiseClone is shallow, so the copy shares _brush with this element, though the
        ' Brush getter clones it on each read. The font is cloned and set through Font, which also
        ' fills the copy's FontString.
        Dim newOne As TextElement = DirectCast(Me.MemberwiseClone, TextElement)
        newOne.Font = DirectCast(Me.Font.Clone, Font)
        Return newOne
    End Function
#End Region

End Class
#End Region
