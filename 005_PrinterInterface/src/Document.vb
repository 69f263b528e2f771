' Holds a label's element list and page size and moves them to and from files in two forms: the
' whole document as XML, or only its String entries as plain text. Each save and load method
' reports failure by returning False and handing the exception back through its ByRef argument
' rather than throwing, and closes its stream in Finally. Loading XML deserializes a separate
' Document and copies its Elements, Width and Height into this instance. Loading text clears or
' creates the element list and adds each line as a String entry. GetXMLValue produces the same XML
' in memory, or an empty string on failure.
Imports System.IO
Imports System.Xml.Serialization
Imports SelraVio


<Serializable()>
<XmlInclude(GetType(BaseElement))>
<XmlInclude(GetType(LineElement))>
<XmlInclude(GetType(TextElement))>
<XmlInclude(GetType(BoxElement))>
<XmlInclude(GetType(ImageElement))>
Public Class Document
    Implements IDocument

    ''' <summary>
    ''' Starts as Nothing; LoadTXTLabel creates it when needed, and a text save with it still
    ''' Nothing fails and returns False.
    ''' </summary>
    Private _elements As Elements = Nothing
    ''' <summary>
    ''' A 500 by 400 default applies until it is set or replaced by an XML load.
    ''' </summary>
    Private _width As Integer = 500
    Private _height As Integer = 400

    Property Elements() As Elements Implements IDocument.Elements
        Get
            Return Me._elements
        End Get
        Set(ByVal value As Elements)
            Me._elements = value
        End Set
    End Property

    Property Width() As Integer Implements IDocument.Width
        Get
            Return _width
        End Get
        Set(ByVal value As Integer)
            _width = value
        End Set
    End Property

    Property Height() As Integer Implements IDocument.Height
        Get
            Return _height
        End Get
        Set(ByVal value As Integer)
            _height = value
        End Set
    End Property

    Sub New()
        ' Always called with Document, which carries the Serializable attribute, so the check
        ' passes for this type.
        ConstrainType(GetType(Document))
    End Sub

    Private Shared Sub ConstrainType(ByVal t As Type)
        If t.IsSerializable = False Then
            Dim emsg As String = "The type " + t.ToString() + " is not serializable "
            Throw New InvalidOperationException(emsg)
        End If
    End Sub

    Friend Overridable Overloads Function SaveXMLLabel(ByVal FileName As String, ByRef Exception As System.Exception) As Boolean Implements IDocument.SaveXMLLabel
        Dim sw As FileStream = Nothing
        Dim Serializer As XmlSerializer = Nothing

        Try
            Exception = Nothing
            If String.IsNullOrEmpty(FileName) Then Throw New System.Exception("Filename invalid")
            ' FileMode.Create truncates an existing file before writing.
            sw = New FileStream(FileName, FileMode.Create)
            ' The XmlInclude attributes on Document and Elements tell the serializer which
            ' concrete types may sit in the Object list; any other type makes Serialize throw,
            ' which is caught and turns into a False return.
            Serializer = New XmlSerializer(GetType(Document))

            Serializer.Serialize(sw, Me)
            sw.Flush()
            sw.Close()

            Return True
        Catch ex As Exception
            Exception = ex
        Finally
            ' This covers the failure paths; on success the stream is already closed, and a second
            ' Close has no further effect.
            If Not sw Is Nothing Then
                sw.Close()
                sw = Nothing
            End If
        End Try
    End Function

    Friend Overridable Overloads Function SaveTXTLabel(ByVal FileName As String, ByRef Exception As System.Exception) As Boolean Implements IDocument.SaveTXTLabel
        Dim sw As StreamWriter = Nothing
        Dim [String] As String = Nothing

        Try
            Exception = Nothing
            If String.IsNullOrEmpty(FileName) Then Throw New System.Exception("Filename invalid")
            ' Passing False for append overwrites any existing file.
            sw = New StreamWriter(FileName, False)

            ' Only String entries are written, as stored: a loaded line keeps its vbCrLf. With no
            ' elements StringCollection returns Nothing, the loop throws, and the save returns False.
            For Each [String] In Me._elements.StringCollection()
                sw.Write([String])
            Next

            sw.Flush()
            sw.Close()

            Return True
        Catch ex As Exception
            Exception = ex
        Finally
            If Not sw Is Nothing Then
                sw.Close()
                sw = Nothing
            End If
        End Try
    End Function

    Friend Overridable Overloads Function GetXMLValue() As String Implements IDocument.GetXMLValue
        Dim Serializer As XmlSerializer = Nothing

        Try
            Dim sw As New StringWriter()
            Serializer = New XmlSerializer(GetType(Document))

            Serializer.Serialize(sw, Me)
            ' Assigning to the function name sets the return value; Serializer is released after
            ' the Try either way.
            GetXMLValue = sw.ToString()
        Catch ex As Exception
            GetXMLValue = ""
        End Try

        Serializer = Nothing
    End Function

    Friend Overridable Overloads Function LoadXMLLabel(ByVal FileName As String, ByRef Exception As System.Exception) As Boolean Implements IDocument.LoadXMLLabel
        Dim CRSerializer As XmlSerializer = Nothing
        Dim sr As FileStream = Nothing
        Dim CR As Document = Nothing

        Try
            Exception = Nothing
            If String.IsNullOrEmpty(FileName) Then Throw New System.Exception("Filename invalid")
            CRSerializer = New XmlSerializer(GetType(Document))

            sr = New FileStream(FileName, FileMode.Open)
            ' The serializer builds the loaded instance through the parameterless constructor.
            ' Only three properties are then copied, so this object keeps its identity and its
            ' element list is replaced by reference, not merged.
            CR = DirectCast(CRSerializer.Deserialize(sr), Document)

            If CR IsNot Nothing Then
                Elements = CR.Elements
                Width = CR.Width
                Height = CR.Height
            End If

            sr.Flush()
            sr.Close()

            Return True
        Catch ex As Exception
            Exception = ex
        Finally
            If Not sr Is Nothing Then
                sr.Close()
                sr = Nothing
            End If
        End Try
    End Function

    Friend Overridable Overloads Function LoadTXTLabel(ByVal FileName As String, ByRef Exception As System.Exception) As Boolean Implements IDocument.LoadTXTLabel
        Dim sr As StreamReader = Nothing
        Dim Line As String = String.Empty

        Try
            If String.IsNullOrEmpty(FileName) Then Throw New System.Exception("Filename invalid")

            sr = New StreamReader(FileName)
            ' Reusing an existing list means other holders of it see the new contents; Clear
            ' removes every entry, not only strings.
            If Elements Is Nothing Then
                _elements = New Elements
            Else
                _elements.Clear()
            End If

            Do
                ' ReadLine strips the line ending, so vbCrLf is added back, and the text save
                ' writes entries with no separator. For example, lines A and B load as "A"+vbCrLf
                ' and "B"+vbCrLf and save back as CRLF-terminated text, even if the file used bare
                ' LF.
                Line = sr.ReadLine()
                If Line IsNot Nothing Then _elements.AddElement(Line + vbCrLf)
            Loop Until Line Is Nothing

            sr.Close()

            Return True
        Catch ex As Exception
            Exception = ex
        Finally
            If Not sr Is Nothing Then
                sr.Close()
                sr = Nothing
            End If
        End Try
    End Function

End Class
