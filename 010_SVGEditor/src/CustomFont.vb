''' <summary>
''' Holds one font definition, identified by a code fixed at construction, plus an editable family,
''' style, description and integer width and height, and turns it into a System.Drawing.Font. The
''' style text alone decides whether a bold or a regular font is built. ToString returns the trimmed
''' description, so list controls holding these objects show that text.
''' </summary>
Public Class CustomFont

    Private _code As String = String.Empty
    Public ReadOnly Property Code As String
        Get
            Return _code
        End Get
    End Property

    Private _family As String = String.Empty
    Public Property Family As String
        Get
            Return _family
        End Get
        Set(value As String)
            _family = value
        End Set
    End Property

    Private _style As String = String.Empty
    Public Property Style As String
        Get
            Return _style
        End Get
        Set(value As String)
            _style = value
        End Set
    End Property

    Private _description As String = String.Empty
    Public Property Description As String
        Get
            Return _description
        End Get
        Set(value As String)
            _description = value
        End Set
    End Property

    ''' <summary>
    ''' Width and Height both start at 1. Width is never used when building the drawing font.
    ''' </summary>
    Private _width As Integer = 1
    Public Property Width As Integer
        Get
            Return _width
        End Get
        Set(value As Integer)
            _width = value
        End Set
    End Property

    Private _height As Integer = 1
    Public Property Height As Integer
        Get
            Return _height
        End Get
        Set(value As Integer)
            _height = value
        End Set
    End Property

    ''' <summary>
    ''' Trims and lowercases the style before comparing, so "Bold " or "BOLD" count as bold, but
    ''' "Bold Italic" does not.
    ''' </summary>
    Public ReadOnly Property isBold As Boolean
        Get
            Return _style.ToLower.Trim = "bold"
        End Get
    End Property

    Public Sub New(Code As String)
        _code = Code
    End Sub


    ''' <summary>
    ''' Height is used as the point size, since the Font constructor here takes points. A bold font
    ''' gets half a point extra, so height 10 gives a 10.5 pt bold font, while a regular font stays
    ''' at 10 pt.
    ''' </summary>
    Public Function getWindowsFont() As System.Drawing.Font
        If isBold Then
            Return New Font(_family, CSng(_height + 0.5), FontStyle.Bold)
        Else
            Return New Font(_family, _height, FontStyle.Regular)
        End If
    End Function


    Public Overrides Function ToString() As String
        Return _description.Trim
    End Function

End Class
