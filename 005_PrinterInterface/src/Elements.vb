' A list of Object that holds a document's entries, which are drawing elements or plain String
' lines. Typed AddElement overloads restrict what callers add through them. The XmlInclude
' attributes name the types the XML serializer may meet in the list. StringCollection picks out
' the String entries, in list order, for the text save.
Imports System.Xml.Serialization

<Serializable()>
<XmlInclude(GetType(LineElement))>
<XmlInclude(GetType(TextElement))>
<XmlInclude(GetType(BoxElement))>
<XmlInclude(GetType(ImageElement))>
<XmlInclude(GetType(QRCodeElement))>
<XmlInclude(GetType(String))>
Public Class Elements
    Inherits System.Collections.Generic.List(Of Object)
    Implements IElements

    Sub New()

    End Sub

    Public Sub AddElement(ByVal Element As String) Implements IElements.AddElement
        Me.Add(Element)
    End Sub

    Public Sub AddElement(ByVal Element As LineElement) Implements IElements.AddElement
        Me.Add(Element)
    End Sub

    Public Sub AddElement(ByVal Element As TextElement) Implements IElements.AddElement
        Me.Add(Element)
    End Sub

    Public Sub AddElement(ByVal Element As BoxElement) Implements IElements.AddElement
        Me.Add(Element)
    End Sub

    Public Sub AddElement(ByVal Element As ImageElement) Implements IElements.AddElement
        Me.Add(Element)
    End Sub

    Public Sub AddElement(ByVal Element As QRCodeElement) Implements IElements.AddElement
        Me.Add(Element)
    End Sub

    ''' <summary>
    ''' Shadows List.Remove with the same result, True when the item was found; a call through a
    ''' List(Of Object) reference reaches the base method directly.
    ''' </summary>
    Public Shadows Function Remove(ByVal Item As Object) As Boolean
        Return MyBase.Remove(Item)
    End Function

    Friend Function StringCollection() As System.Collections.Generic.List(Of String)
        ' Returns Nothing, not an empty list, when there are no entries; with entries but no
        ' strings, it returns an empty list.
        StringCollection = Nothing
        Dim Element As Object = Nothing

        Try
            If Me.Count > 0 Then
                StringCollection = New System.Collections.Generic.List(Of String)

                For Each Element In Me
                    Try
                        If TypeOf Element Is String Then
                            StringCollection.Add(DirectCast(Element, String))
                        End If
                    Catch ex As Exception
                        'Ignoring anticipated conversion error
                    End Try
                Next
            End If
        Catch ex As Exception

        End Try
    End Function

End Class
