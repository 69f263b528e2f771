' Describes an image placed on a label, with position, size, a colour-management flag and a Macro
' text. The XML serializer skips the Image object itself; ImageStream carries it as Base64 text
' instead. Writing the XML therefore calls ImageToString, and reading it back calls
' ImageFromString through that property. GetObjectData writes the Image object and the other
' values under named keys for binary serialization.
Imports System.IO
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary

Public Class ImageElement
    Inherits BaseElement
    Implements ISerializable

    Private _image As System.Drawing.Image = Nothing
    Private _useEmbeddedColorManagement As Boolean = False
    Private _x As Integer = 0
    Private _y As Integer = 0
    Private _width As Integer = 0
    Private _height As Integer = 0
    Private _Macro As String = ""

    <System.ComponentModel.Category("Image")> _
    <System.ComponentModel.Description("Select image")> _
    <XmlIgnore()> _
    Overridable Property Image() As System.Drawing.Image
        Get
            Return _image
        End Get
        Set(ByVal value As System.Drawing.Image)
            _image = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Overridable Property ImageStream() As String
        Get
            ' An empty string stands for no image, and ImageFromString turns it back into Nothing.
            If (Me.Image IsNot Nothing) Then
                Return Me.ImageToString()
            Else
                Return ""
            End If
        End Get
        Set(ByVal value As String)
            ' The Boolean result is dropped; a string that cannot be read leaves Image as Nothing.
            Me.ImageFromString(value)
        End Set
    End Property

    <System.ComponentModel.Category("Image")> _
    <System.ComponentModel.Description("Use embedded color management")> _
    Overridable Property UseEmbeddedColorManagement() As Boolean
        Get
            Return _useEmbeddedColorManagement
        End Get
        Set(ByVal value As Boolean)
            _useEmbeddedColorManagement = value
        End Set
    End Property

    <System.ComponentModel.Category("Start Point")> _
    <System.ComponentModel.Description("Select starting x coordinate")> _
    Overridable Property X() As Integer
        Get
            Return Me._x
        End Get
        Set(ByVal Value As Integer)
            Me._x = Value
        End Set
    End Property

    <System.ComponentModel.Category("Start Point")> _
    <System.ComponentModel.Description("Select starting y coordinate")> _
    Overridable Property Y() As Integer
        Get
            Return Me._y
        End Get
        Set(ByVal Value As Integer)
            Me._y = Value
        End Set
    End Property

    <System.ComponentModel.Category("Size")> _
    <System.ComponentModel.Description("Select width")> _
    Overridable Property Width() As Integer
        Get
            Return Me._width
        End Get
        Set(ByVal Value As Integer)
            Me._width = Value
        End Set
    End Property

    <System.ComponentModel.Category("Size")> _
    <System.ComponentModel.Description("Select height")> _
    Overridable Property Height() As Integer
        Get
            Return Me._height
        End Get
        Set(ByVal Value As Integer)
            Me._height = Value
        End Set
    End Property

    <System.ComponentModel.Category("Data")> _
    <System.ComponentModel.Description("Select macro (dynamic value")> _
    Overridable Property Macro() As String
        Get
            Return Me._Macro
        End Get
        Set(ByVal Value As String)
            Me._Macro = Value
        End Set
    End Property

    ''' <summary>
    ''' Leaves Image as Nothing and all coordinates at zero; the XML serializer creates instances
    ''' through this constructor.
    ''' </summary>
    Sub New()
    End Sub

    Sub New(ByVal Image As System.Drawing.Image, ByVal UseEmbeddedColorManagement As Boolean, ByVal X As Integer, ByVal Y As Integer, ByVal Width As Integer, ByVal Height As Integer)
        MyBase.New()

        ' The image is kept by reference, so disposing it elsewhere affects this element too.
        Me._image = Image
        Me._useEmbeddedColorManagement = UseEmbeddedColorManagement

        Me._x = X
        Me._y = Y
        Me._width = Width
        Me._height = Height
    End Sub

    Public Overloads Sub GetObjectData(ByVal info As SerializationInfo, ByVal context As StreamingContext) Implements ISerializable.GetObjectData
        info.AddValue("X", Me.X)
        info.AddValue("Y", Me.Y)
        info.AddValue("Width", Me.Width)
        info.AddValue("Height", Me.Height)
        ' The Image object is stored as it is; Image is binary-serializable, whereas XML needs the
        ' ImageStream text.
        info.AddValue("Image", Me.Image)
        info.AddValue("UseEmbeddedColorManagement", Me.UseEmbeddedColorManagement)
        info.AddValue("Macro", Me.Macro)
    End Sub

    ''' <summary>
    ''' Saves in the image's own RawFormat (PNG for an in-memory bitmap) and encodes as Base64, so every 3 bytes become 4
    ''' characters: a 3,000-byte file gives 4,000 characters. Any failure returns String.Empty,
    ''' which reads back as no image.
    ''' </summary>
    Function ImageToString() As String
        Dim memoryStream As MemoryStream = Nothing
        Dim byteArray As Byte() = Nothing

        ImageToString = String.Empty

        Try
            memoryStream = New MemoryStream()
            Dim saveFormat As System.Drawing.Imaging.ImageFormat = Me.Image.RawFormat
            ' MemoryBmp has no encoder, so saving in that format would fail; an image built in
            ' memory reports it and is switched to PNG.
            If saveFormat.Guid = System.Drawing.Imaging.ImageFormat.MemoryBmp.Guid Then
                saveFormat = System.Drawing.Imaging.ImageFormat.Png
            End If
            Me.Image.Save(memoryStream, saveFormat)

            ' ToArray copies the whole stream no matter where its position is.
            byteArray = memoryStream.ToArray()
            ImageToString = System.Convert.ToBase64String(byteArray)

        Catch ex As Exception
            ImageToString = String.Empty
        End Try
    End Function

    Function ImageFromString(ByVal Value As String) As Boolean
        Dim byteArray As Byte() = Nothing

        ImageFromString = False

        Try
            ' Null and empty both clear the image and count as success.
            If String.IsNullOrEmpty(Value) Then
                Me.Image = Nothing
                Return True
            End If

            byteArray = Convert.FromBase64String(Value)
            ' The MemoryStream is left open, because GDI+ may read from the stream for as long as
            ' the image lives.
            Me.Image = System.Drawing.Image.FromStream(New MemoryStream(byteArray))
            ImageFromString = True
        Catch ex As Exception
            ' Invalid Base64 and unreadable image bytes both clear Image and return False.
            ImageFromString = False
            Me.Image = Nothing
        End Try
    End Function

    Public Function Clone() As ImageElement
        ' Shallow copy: both elements share one Image object.
        Return MyBase.MemberwiseClone()
    End Function

End Class
