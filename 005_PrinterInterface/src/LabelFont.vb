' Stores a font as plain values (family name, size, style and unit) so it can be edited in a
' property grid and serialized without a Font object. SetFont copies the four values out of a
' Font, and GetFont builds a Font from them. Each GetFont call therefore returns a fresh object.
Imports System.Drawing
Imports System.ComponentModel

Public Class LabelFont
    Implements System.ICloneable

    ''' <summary>
    ''' This name is passed straight to the Font constructor, which falls back to a default family
    ''' when no installed family has that name.
    ''' </summary>
    Private _family As String = "GenericSerif"
    Private _size As Single = 8.5
    Private _fontStyle As System.Drawing.FontStyle = System.Drawing.FontStyle.Regular
    Private _graphicsUnit As System.Drawing.GraphicsUnit = System.Drawing.GraphicsUnit.Pixel

    ''' <summary>
    ''' AvailableFonts limits this property in a property grid to installed family names.
    ''' </summary>
    <System.ComponentModel.TypeConverter(GetType(AvailableFonts))> _
    <System.ComponentModel.Category("Font")> _
    <System.ComponentModel.DefaultValue("")> _
    <System.ComponentModel.Description("Select font")> _
    Property Family() As String
        Get
            Family = Me._family
        End Get
        Set(ByVal Value As String)
            Me._family = Value
        End Set
    End Property

    <System.ComponentModel.Description("Select font size")> _
    Property Size() As Single
        Get
            Size = Me._size
        End Get
        Set(ByVal Value As Single)
            Me._size = Value
        End Set
    End Property

    <System.ComponentModel.Description("Select font style")> _
    Property FontStyle() As System.Drawing.FontStyle
        Get
            FontStyle = Me._fontStyle
        End Get
        Set(ByVal Value As System.Drawing.FontStyle)
            Me._fontStyle = Value
        End Set
    End Property

    <System.ComponentModel.Description("Select display unit")> _
    Property GraphicsUnit() As System.Drawing.GraphicsUnit
        Get
            GraphicsUnit = Me._graphicsUnit
        End Get
        Set(ByVal Value As System.Drawing.GraphicsUnit)
            Me._graphicsUnit = Value
        End Set
    End Property

    Sub New()
    End Sub

    Sub New(ByVal Family As String, ByVal Size As Single, ByVal FontStyle As System.Drawing.FontStyle, ByVal GraphicsUnit As System.Drawing.GraphicsUnit)
        Me._family = Family
        Me._size = Size
        Me._fontStyle = FontStyle
        Me._graphicsUnit = GraphicsUnit
    End Sub

    Sub SetFont(ByVal value As Font)
        ' A Nothing argument leaves all four values unchanged.
        If value IsNot Nothing Then
            Me._family = value.FontFamily.Name.ToString
            Me._size = value.Size
            Me._fontStyle = value.Style
            Me._graphicsUnit = value.Unit
        End If
    End Sub

    Function GetFont() As System.Drawing.Font
        ' A new Font is built on every call; the caller owns it and should dispose it.
        Return New System.Drawing.Font(Me._family, Me._size, Me._fontStyle, Me._graphicsUnit)
    End Function

    Public Function Clone() Implements ICloneable.Clone

        ' All four fields are value types or an immutable string, so the shallow copy is fully
        ' independent.
        Return DirectCast(MyBase.MemberwiseClone(), LabelFont)
    End Function

End Class
