Imports System.IO
Imports System.Windows.Forms

''' <summary>
''' The program's texts by language. The language file is a plain INI: one [section] per language,
''' in the order the languages are numbered from 1, with tag=text lines.
''' </summary>
Public Module ModuleLanguage

    ''' <summary> Nothing until InitializeLanguages has run. </summary>
    Public Languages As CLanguages = Nothing

    Public Sub InitializeLanguages(file As String, selected As Integer)
        Dim result As New CLanguages()
        Dim current As CLanguage = Nothing
        If System.IO.File.Exists(file) Then
            For Each line As String In System.IO.File.ReadAllLines(file, System.Text.Encoding.UTF8)
                Dim text As String = line.Trim()
                If text.Length = 0 OrElse text.StartsWith(";") Then Continue For
                If text.StartsWith("[") AndAlso text.EndsWith("]") Then
                    current = New CLanguage(text.Substring(1, text.Length - 2).Trim())
                    result.List.Add(current)
                ElseIf current IsNot Nothing AndAlso text.Contains("=") Then
                    Dim tag As String = text.Substring(0, text.IndexOf("="c)).Trim()
                    current.Texts(tag) = text.Substring(text.IndexOf("="c) + 1).Trim()
                End If
            Next
        End If
        ' A missing file or number keeps the code's own texts (an empty language).
        If selected >= 1 AndAlso selected <= result.List.Count Then
            result.SelectedLanguage = result.List(selected - 1)
        Else
            result.SelectedLanguage = New CLanguage(String.Empty)
        End If
        Languages = result
    End Sub

End Module

Public Class CLanguages

    Public ReadOnly List As New List(Of CLanguage)
    Public Property SelectedLanguage As CLanguage = Nothing

    ''' <summary>
    ''' Shared, so that a call through ModuleLanguage.Languages made before the languages are
    ''' initialized still gets its default text.
    ''' </summary>
    Public Shared Function GetValue(tag As String, defaultValue As String) As String
        If Languages Is Nothing OrElse Languages.SelectedLanguage Is Nothing Then Return defaultValue
        Return Languages.SelectedLanguage.GetValue(tag, defaultValue)
    End Function

End Class

Public Class CLanguage

    Public ReadOnly Name As String
    Friend ReadOnly Texts As New Dictionary(Of String, String)(StringComparer.OrdinalIgnoreCase)

    Public Sub New(name As String)
        Me.Name = name
    End Sub

    Public Function GetValue(tag As String, defaultValue As String) As String
        Dim value As String = Nothing
        If tag IsNot Nothing AndAlso Texts.TryGetValue(tag, value) Then Return value
        Return defaultValue
    End Function

    ''' <summary> Sets the Text of the control and of its children whose Tag names a text of this language. </summary>
    Public Sub CercaControlli(control As Control)
        Dim tag As String = TryCast(control.Tag, String)
        If Not String.IsNullOrEmpty(tag) Then control.Text = GetValue(tag, control.Text)
        For Each child As Control In control.Controls
            CercaControlli(child)
        Next
    End Sub

End Class
