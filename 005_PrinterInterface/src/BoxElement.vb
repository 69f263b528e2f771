' Describes a rectangle on a label: position, size, a border pen and an optional fill brush, with
' attributes that group them in a property grid. Each colour is shared state behind two
' properties. FillerBrushColor and FillerARGBColor both set _brushColor and rebuild the brush, and
' BorderBrushColor and BorderARGBColor both set _penColor and recolour the pen. The XML serializer
' skips the Pen, brush and Color-typed properties and carries the colours through the two ARGB
' integer properties. Binary serialization stores the colours, the pen width and the geometry
' under named keys, and the protected constructor rebuilds a pen and a solid brush from them.
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary

Public Class BoxElement
    Inherits BaseElement
    Implements ISerializable

    ''' <summary>
    ''' Border pen; it is Nothing only when the seven-argument constructor is passed Nothing.
    ''' </summary>
    Private _pen As System.Drawing.Pen = Nothing
    ''' <summary>
    ''' Mirrors the border colour so it can be read and serialized without the pen; assigning Pen
    ''' directly does not update it.
    ''' </summary>
    Private _penColor As System.Drawing.Color = Nothing
    Private _x As Integer = 0
    Private _y As Integer = 0
    Private _width As Integer = 0
    Private _height As Integer = 0
    Private _filled As Boolean = False
    ''' <summary>
    ''' Both fill colour setters rebuild this as a SolidBrush of _brushColor; assigning FillerBrush
    ''' directly leaves _brushColor as it was.
    ''' </summary>
    Private _fillerBrush As System.Drawing.Brush = Nothing
    Private _brushColor As System.Drawing.Color = Nothing

    <System.ComponentModel.Category("Color")>
    <System.ComponentModel.Description("Select color")>
    <System.ComponentModel.Browsable(False)>
    <System.Xml.Serialization.XmlIgnore()>
    Overridable Property Pen() As System.Drawing.Pen
        Get
            Return Me._pen
        End Get
        Set(ByVal Value As System.Drawing.Pen)
            Me._pen = Value
        End Set
    End Property

    <System.ComponentModel.Category("Start Point")>
    <System.ComponentModel.Description("Select starting x coordinate")>
    Overridable Property X() As Integer
        Get
            Return Me._x
        End Get
        Set(ByVal Value As Integer)
            Me._x = Value
        End Set
    End Property

    <System.ComponentModel.Category("Start Point")>
    <System.ComponentModel.Description("Select starting y coordinate")>
    Overridable Property Y() As Integer
        Get
            Return Me._y
        End Get
        Set(ByVal Value As Integer)
            Me._y = Value
        End Set
    End Property

    <System.ComponentModel.Category("Size")>
    <System.ComponentModel.Description("Select width")>
    Overridable Property Width() As Integer
        Get
            Return Me._width
        End Get
        Set(ByVal Value As Integer)
            Me._width = Value
        End Set
    End Property

    <System.ComponentModel.Category("Size")>
    <System.ComponentModel.Description("Select height")>
    Overridable Property Height() As Integer
        Get
            Return Me._height
        End Get
        Set(ByVal Value As Integer)
            Me._height = Value
        End Set
    End Property

    <System.ComponentModel.Category("Color")>
    <System.ComponentModel.Description("Filled")>
    Overridable Property Filled() As Boolean
        Get
            Return Me._filled
        End Get
        Set(ByVal Value As Boolean)
            Me._filled = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    <System.Xml.Serialization.XmlIgnore()>
    Overridable Property FillerBrush() As System.Drawing.Brush
        Get
            Return Me._fillerBrush
        End Get
        Set(ByVal Value As System.Drawing.Brush)
            Me._fillerBrush = Value
        End Set
    End Property

    <System.ComponentModel.Category("Color")>
    <System.ComponentModel.Description("Select fill color")>
    <System.Xml.Serialization.XmlIgnore()>
    Overridable Property FillerBrushColor() As System.Drawing.Color
        Get
            Return Me._brushColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Me._brushColor = value
            ' A new brush is made on every set rather than recoloured, because the field is typed
            ' as Brush, which has no Color to change.
            Me._fillerBrush = New System.Drawing.SolidBrush(Me._brushColor)
        End Set
    End Property

    <System.ComponentModel.Category("Color")>
    <System.ComponentModel.Description("Select border color")>
    <System.Xml.Serialization.XmlIgnore()>
    Overridable Property BorderBrushColor() As System.Drawing.Color
        Get
            Return Me._penColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Me._penColor = value
            ' Recolours the existing pen in place; the parameterless constructor always creates
            ' one, the other keeps whatever pen is passed, so a pen is created when it is Nothing.
            If Me._pen Is Nothing Then
                Me._pen = New System.Drawing.Pen(Me._penColor)
            Else
                Me._pen.Color = Me._penColor
            End If
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Overridable Property FillerARGBColor() As Integer
        Get
            ' ToArgb packs alpha, red, green and blue into one Integer, which is what the XML
            ' holds; for example, opaque red gives &HFFFF0000, read as -65536.
            Return Me._brushColor.ToArgb()
        End Get
        Set(ByVal value As Integer)
            ' FromArgb restores all four channels from the stored Integer, but the result is not a
            ' named colour even if the saved one was.
            Me._brushColor = System.Drawing.Color.FromArgb(value)
            Me._fillerBrush = New System.Drawing.SolidBrush(Me._brushColor)
        End Set
    End Property

    <System.ComponentModel.Browsable(False)>
    Overridable Property BorderARGBColor() As Integer
        Get
            Return Me._penColor.ToArgb()
        End Get
        Set(ByVal value As Integer)
            ' Requires an existing pen: this recolours _pen in place and, unlike BorderBrushColor,
            ' never creates one.
            Me._penColor = System.Drawing.Color.FromArgb(value)
            Me._pen.Color = Me._penColor
        End Set
    End Property

    ''' <summary>
    ''' Defaults to a black pen of width 1, a black solid brush and a zero-size box at the origin;
    ''' the brush exists even while Filled is False.
    ''' </summary>
    Sub New()
        Me._brushColor = System.Drawing.Color.Black

        Me._penColor = System.Drawing.Color.Black
        Me._pen = New System.Drawing.Pen(Me._penColor)

        Me._x = 0
        Me._y = 0
        Me._width = 0
        Me._height = 0
        Me._filled = False
        Me._fillerBrush = New System.Drawing.SolidBrush(Me._brushColor)

    End Sub

    ''' <summary>
    ''' Keeps the passed pen and brush as given, Nothing included; the border colour is read from
    ''' the pen, black when Pen is Nothing. _brushColor is taken from FillerBrush when it is a
    ''' SolidBrush, otherwise it keeps its default value.
    ''' </summary>
    Sub New(ByVal Pen As System.Drawing.Pen, ByVal X As Integer, ByVal Y As Integer, ByVal Width As Integer, ByVal Height As Integer, ByVal Filled As Boolean, ByVal FillerBrush As System.Drawing.Brush)
        If Pen IsNot Nothing Then
            Me._penColor = Pen.Color
        Else
            Me._penColor = System.Drawing.Color.Black
        End If
        Me._pen = Pen

        Me._x = X
        Me._y = Y
        Me._width = Width
        Me._height = Height

        Me._filled = Filled
        Me._fillerBrush = FillerBrush
        If TypeOf FillerBrush Is System.Drawing.SolidBrush Then
            Me._brushColor = DirectCast(FillerBrush, System.Drawing.SolidBrush).Color
        End If
    End Sub

    ''' <summary>
    ''' Deserialization constructor reading the keys written by GetObjectData. The pen is rebuilt
    ''' from colour and width only, so settings such as dash style are not restored, and the fill
    ''' always comes back as a SolidBrush.
    ''' </summary>
    Protected Sub New(ByVal info As SerializationInfo, ByVal context As StreamingContext)
        Me._penColor = DirectCast(info.GetValue("PenColor", GetType(System.Drawing.Color)), System.Drawing.Color)
        Me._pen = New System.Drawing.Pen(Me._penColor, info.GetSingle("PenWidth"))
        Me._x = info.GetInt32("X")
        Me._y = info.GetInt32("Y")
        Me._width = info.GetInt32("Width")
        Me._height = info.GetInt32("Height")
        Me._filled = info.GetBoolean("Filled")
        Me._brushColor = DirectCast(info.GetValue("BrushColor", GetType(System.Drawing.Color)), System.Drawing.Color)
        Me._fillerBrush = New System.Drawing.SolidBrush(Me._brushColor)
    End Sub

    Public Overloads Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext) Implements ISerializable.GetObjectData
        info.AddValue("PenColor", Me._penColor)
        info.AddValue("X", Me.X)
        info.AddValue("Y", Me.Y)
        info.AddValue("Width", Me.Width)
        info.AddValue("Height", Me.Height)
        info.AddValue("Filled", Me.Filled)
        ' A missing pen is written as width 1.0, the same width the parameterless constructor
        ' gives its pen, so the reading constructor always has a width to build from.
        info.AddValue("PenWidth", If(Me._pen IsNot Nothing, Me._pen.Width, 1.0F))
        ' Only a colour is stored, so a brush that was not a SolidBrush comes back as a SolidBrush
        ' of _brushColor.
        info.AddValue("BrushColor", Me.FillerBrushColor)
    End Sub

    Function Clone() As BoxElement
        ' MemberwiseClone is shallow, so the copy shares the same Pen and Brush objects.
        ' BorderBrushColor on either one recolours the shared pen, while setting a fill colour
        ' gives only that copy a new brush.
        Return MyBase.MemberwiseClone()
    End Function

End Class
