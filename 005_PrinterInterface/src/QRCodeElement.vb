' Describes a printable QR code element made of a position, a height, a text and the rendered
' image. GenerateQR encodes the text with the QrCodeNet control and stores the result as a bitmap,
' so Testo must be set before it is called. For XML serialization the Image property is skipped,
' and ImageStream carries the picture instead as Base64 of a BMP encoding, which is decoded back
' through ImageFromString on load. GetObjectData supplies the same fields for ISerializable
' serialization.
Imports System.Drawing.Printing
Imports System.Drawing
Imports System.ComponentModel
Imports System.Xml.Serialization
Imports System.Runtime.Serialization
Imports System.IO
Imports System.Drawing.Drawing2D
Imports System.Drawing.Imaging
Imports Gma.QrCodeNet.Encoding.Windows.Render
Imports Gma.QrCodeNet.Encoding
Imports Gma.QrCodeNet

Public Class QRCodeElement : Inherits BaseElement : Implements ISerializable
    Private _image As Image = Nothing
    ''' <summary>
    ''' Assigning Nothing to an Integer field gives 0, so a new element starts at the origin with
    ''' zero size.
    ''' </summary>
    Private _x As Integer = Nothing
    Private _y As Integer = Nothing
    ''' <summary>
    ''' Set only by the five-argument constructor, and no property exposes it, so an element built
    ''' with the parameterless constructor keeps 0 here.
    ''' </summary>
    Private _width As Integer = Nothing
    ''' <summary>
    ''' Holds the height: the constructor stores its Height argument here, and GetObjectData writes
    ''' it under the key Height.
    ''' </summary>
    Private _size As Integer = Nothing
    Private _Macro As String = ""
    Private _testo As String = ""

    <CategoryAttribute("Image"), _
    Description("Select image")>  _
    <Xml.Serialization.XmlIgnore>  _
    Public Overridable Property Image() As Image
        Get
            Return _image
        End Get
        Set(value As Image)
            _image = Value
        End Set
    End Property

    <Browsable(False)>  _
    Public Overridable Property ImageStream() As String
        Get
            ' Without an image, ImageToString would hit an exception and fall back to an empty
            ' string; checking first gives the same empty result directly.
            If Image IsNot Nothing Then
                Return Me.ImageToString()
            Else
                Return ""
            End If
        End Get
        Set(value As String)
            Me.ImageFromString(Value)
        End Set
    End Property

    <CategoryAttribute("Start Point"), _
    Description("Select starting x coordinate")>  _
    Public Overridable Property X As Integer
        Get
            Return _x
        End Get
        Set(value As Integer)
            _x = Value
        End Set
    End Property

    <CategoryAttribute("Start Point"), _
    Description("Select starting y coordinate")>  _
    Public Overridable Property Y As Integer
        Get
            Return _y
        End Get
        Set(value As Integer)
            _y = Value
        End Set
    End Property

    <CategoryAttribute("Size"), _
    Description("Select height")>  _
    Public Overridable Property Size As Integer
        Get
            Return _size
        End Get
        Set(value As Integer)
            _size = Value
        End Set
    End Property

    <CategoryAttribute("Text"), _
    Description("Select text")>  _
    Public Overridable Property Testo As String
        Get
            Return _testo
        End Get
        Set(value As String)
            _testo = Value
        End Set
    End Property

    Sub New()

    End Sub
    Sub New(ByVal Image As Image, ByVal X As Integer, ByVal Y As Integer, ByVal Width As Integer, ByVal Height As Integer)
        _image = Image
        _x = X
        _y = Y
        _width = Width
        _size = Height
    End Sub

    Public Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements System.Runtime.Serialization.ISerializable.GetObjectData
        info.AddValue("X", X)
        info.AddValue("Y", Y)
        info.AddValue("Width", _width)
        info.AddValue("Height", Size)
        info.AddValue("Image", Image)
    End Sub

    Public Function ImageToString() As String
        Dim ms As MemoryStream = Nothing
        Dim buff() As Byte = Nothing
        Dim res = String.Empty
        Try
            ms = New MemoryStream()
            ' The bytes are then turned into Base64 text, which is a third longer: 3,000 bytes
            ' become 4,000 characters.
            Image.Save(ms, Imaging.ImageFormat.Bmp)
            buff = ms.ToArray()
            res = Convert.ToBase64String(buff)
        Catch ex As Exception
            res = String.Empty
        End Try
        Return res
    End Function
    Public Function ImageFromString(ByVal Value As String) As Boolean
        Dim buff() As Byte = Nothing
        Dim res As Boolean = False
        Try
            ' An empty or null string clears the image and counts as success, matching what the
            ' ImageStream getter writes for an element without an image.
            If String.IsNullOrEmpty(Value) Then
                Me.Image = Nothing
                res = True
                Return res
            End If
            buff = Convert.FromBase64String(Value)
            Me.Image = Image.FromStream(New MemoryStream(buff))
            res = True
        Catch ex As Exception
            res = False
            Me.Image = Nothing
        End Try
        Return res
    End Function
    Public Function Clone() As QRCodeElement
        ' MemberwiseClone copies fields shallowly, so the clone and the original share one Image
        ' object until either gets a new one, for example through GenerateQR.
        Return DirectCast(Me.MemberwiseClone(), QRCodeElement)
    End Function

    Public Sub GenerateQR()
        Using qrControl As QrCodeControl = New QrCodeControl()
            qrControl.Text = Me._testo
            qrControl.Artistic = False
            ' The bitmap takes the control's own size, not the Size property, and it replaces
            ' whatever image was held before.
            Me._image = New Bitmap(qrControl.Size.Width, qrControl.Size.Height)
            ' Drawing happens inside Using because the control is disposed when the block ends.
            qrControl.DrawToBitmap(Me._image, New Rectangle(New Point(0, 0), Me._image.Size))

        End Using
    End Sub

End Class
