''' <summary>
''' Holds the text of an SVG desc element and writes it as a desc tag, XML-escaping the text on
''' output.
''' </summary>
<Serializable> _
Public Class DescriptionElement

    Inherits SvgElement
#Region "Properties"
    Public Overrides ReadOnly Property Tag() As String
        Get
            Return "Desc"
        End Get
    End Property
    Public Overrides Property ID() As String
        Get
            Return MyBase.ID
        End Get
        Set(ByVal value As String)
            MyBase.ID = value
        End Set
    End Property
    Private _value As String = String.Empty
    Public Property Value() As String
        Get
            Return Me._value
        End Get
        Set(ByVal value As String)
            ' Whitespace is trimmed on every assignment, so the value must not be Nothing.
            Me._value = value.Trim()
        End Set
    End Property
#End Region
    Public Sub New(ByVal ID As String, ByVal value As String)
        MyBase.New(ID)
        ' Stores the text as given, without the trim that the Value setter applies.
        Me._value = value
    End Sub
    Public Overrides Function getCodeSVG() As String
        Return String.Format("<desc>{0}</desc>", System.Security.SecurityElement.Escape(Me._value))
    End Function
End Class
