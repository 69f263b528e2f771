''' <summary>
''' Gathers child elements under one SVG g tag with a shared id and opacity, and writes each child
''' through that child's own getCodeSVG.
''' </summary>
<Serializable> _
Public Class GroupElement

    Inherits SvgElement
#Region "Properties"
    Public Overrides ReadOnly Property Tag() As String
        Get
            Return "Group "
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
    Public Overrides Property Opacity() As Decimal
        Get
            Return MyBase.Opacity
        End Get
        Set(ByVal value As Decimal)
            MyBase.Opacity = value
        End Set
    End Property

    Public Overrides Property SubElements() As System.Collections.Generic.List(Of SvgElement)
        Get
            Return MyBase.SubElements
        End Get
        Set(value As System.Collections.Generic.List(Of SvgElement))
            MyBase.SubElements = value
        End Set
    End Property
#End Region

#Region "Constructor"
    Public Sub New(ByVal ID As String)
        MyBase.New(ID)
    End Sub
#End Region
#Region "Function"

    Public Overrides Function getCodeSVG() As String
        Dim sCodeSVG As New System.Text.StringBuilder

        sCodeSVG.Append("<g ")
        sCodeSVG.AppendFormat("id='{0}' ", Me.ID)
        ' Opacity goes through SvgEncoder.EncodeDecimal, the same encoding the shape elements use
        ' for it.
        sCodeSVG.AppendFormat("opacity='{0}' ", SvgEncoder.EncodeDecimal(Me.Opacity))
        ' An empty group closes itself with a trailing slash. Otherwise each child goes on its own
        ' line after a tab, and the group ends with a closing g tag.
        If Me.SubElements.Count > 0 Then
            sCodeSVG.AppendLine(">")
            ' Nested groups recurse through this same method. Only the first line of a child whose
            ' output spans several lines gets the tab.
            For Each element As SvgElement In Me.SubElements
                sCodeSVG.Append(vbTab)
                sCodeSVG.AppendLine(element.getCodeSVG)
            Next
            sCodeSVG.Append("</g>")
        Else
            sCodeSVG.Append("/>")
        End If

        Return sCodeSVG.ToString()
    End Function

#End Region
End Class
