' Describes a straight line from (X1, Y1) to (X2, Y2), drawn with a pen whose colour is also held
' in _penColor. Color and ARGBColor both write that field and replace the pen with a new one of
' default width, so any width set on the old pen is lost. The XML serializer skips Pen and Color
' and stores the colour through ARGBColor. GetObjectData writes the same integer and the four
' coordinates for binary serialization.
Imports System.Xml.Serialization
Imports System.Runtime.Serialization
Imports System.Runtime.Serialization.Formatters.Binary

Public Class LineElement
    Inherits BaseElement
    Implements ISerializable

    Private _pen As System.Drawing.Pen = Nothing
    Private _x1 As Integer = 0
    Private _y1 As Integer = 0
    Private _x2 As Integer = 0
    Private _y2 As Integer = 0
    ''' <summary>
    ''' Kept beside the pen so the colour can be read and serialized; assigning Pen directly does
    ''' not change it.
    ''' </summary>
    Private _penColor As System.Drawing.Color = Nothing

    <System.ComponentModel.Category("Color")> _
    <System.ComponentModel.Description("Select color")> _
    <System.ComponentModel.Browsable(False)> _
    <XmlIgnore()> _
    Overridable Property Pen() As System.Drawing.Pen
        Get
            Return Me._pen
        End Get
        Set(ByVal Value As System.Drawing.Pen)
            Me._pen = Value
        End Set
    End Property

    <System.ComponentModel.Category("Start Point")> _
    <System.ComponentModel.Description("Select starting x coordinate")> _
    Overridable Property X1() As Integer
        Get
            Return Me._x1
        End Get
        Set(ByVal Value As Integer)
            Me._x1 = Value
        End Set
    End Property

    <System.ComponentModel.Category("Start Point")> _
    <System.ComponentModel.Description("Select starting y coordinate")> _
    Overridable Property Y1() As Integer
        Get
            Return Me._y1
        End Get
        Set(ByVal Value As Integer)
            Me._y1 = Value
        End Set
    End Property

    <System.ComponentModel.Category("End Point")> _
    <System.ComponentModel.Description("Select ending x coordinate")> _
    Overridable Property X2() As Integer
        Get
            Return Me._x2
        End Get
        Set(ByVal Value As Integer)
            Me._x2 = Value
        End Set
    End Property

    <System.ComponentModel.Category("End Point")> _
    <System.ComponentModel.Description("Select ending y coordinate")> _
    Overridable Property Y2() As Integer
        Get
            Return Me._y2
        End Get
        Set(ByVal Value As Integer)
            Me._y2 = Value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Overridable Property ARGBColor() As Integer
        Get
            Return Me._penColor.ToArgb()
        End Get
        Set(ByVal value As Integer)
            Me._penColor = System.Drawing.Color.FromArgb(value)
            ' A new pen is made rather than recolouring the old one, so a pen shared with a clone
            ' or a caller stays unchanged.
            Me._pen = New System.Drawing.Pen(Me._penColor)
        End Set
    End Property

    <System.ComponentModel.Category("Color")> _
    <System.ComponentModel.Description("Select color")> _
    <XmlIgnore()> _
    Overridable Property Color() As System.Drawing.Color
        Get
            Return Me._penColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            Me._penColor = value
            Me._pen = New System.Drawing.Pen(Me._penColor)
        End Set
    End Property

    Sub New()
        Me._penColor = System.Drawing.Color.Black
        ' Defaults to a black pen of width 1 and all coordinates at zero.
        Me._pen = New System.Drawing.Pen(Me._penColor)

        Me._x1 = 0
        Me._y1 = 0
        Me._x2 = 0
        Me._y2 = 0
    End Sub

    ''' <summary>
    ''' A Nothing pen is stored as given while the colour falls back to black, so Pen can be Nothing
    ''' while Color reads black.
    ''' </summary>
    Sub New(ByVal Pen As System.Drawing.Pen, ByVal X1 As Integer, ByVal Y1 As Integer, ByVal X2 As Integer, ByVal Y2 As Integer)
        If Pen IsNot Nothing Then
            Me._penColor = Pen.Color
        Else
            Me._penColor = System.Drawing.Color.Black
        End If
        Me._pen = Pen

        Me._x1 = X1
        Me._y1 = Y1
        Me._x2 = X2
        Me._y2 = Y2
    End Sub

    Public Overloads Sub GetObjectData(ByVal info As System.Runtime.Serialization.SerializationInfo, ByVal context As System.Runtime.Serialization.StreamingContext) Implements ISerializable.GetObjectData
        ' The pen width is not written; only the colour and the coordinates are.
        info.AddValue("ARGBColor", Me.ARGBColor)
        info.AddValue("X1", Me.X1)
        info.AddValue("X2", Me.X2)
        info.AddValue("Y1", Me.Y1)
        info.AddValue("Y2", Me.Y2)
    End Sub

    Function Clone() As LineElement
        ' Shallow copy: the clone shares the pen until either one's colour is set, which gives
        ' that one its own pen.
        Return MyBase.MemberwiseClone()
    End Function

End Class
