''' <summary>
''' Reads and writes public properties of any object by name through reflection. getProperty and
''' setProperty first call HasProperty, so an unknown name gives an empty string or does nothing. A
''' property whose value is Nothing also reads as an empty string, and setProperty hands value to
''' SetValue without converting it.
''' </summary>
Public Class PropertyManager

    Public Shared Function HasProperty(ByVal obj As Object, ByVal propertyName As String) As Boolean
        Return obj.[GetType]().GetProperty(propertyName) IsNot Nothing
    End Function

    Public Shared Function getProperty(ByVal obj As Object, ByVal propertyName As String) As String
        If HasProperty(obj, propertyName) Then
            Dim propvalue As Object = obj.[GetType]().GetProperty(propertyName).GetValue(obj, Nothing)
            If propvalue IsNot Nothing Then
                Return propvalue.ToString()
            Else
                Return String.Empty
            End If
        Else
            Return String.Empty
        End If
    End Function
    Public Shared Sub setProperty(ByVal obj As Object, ByVal propertyName As String, ByVal value As Object)
        If HasProperty(obj, propertyName) Then
            obj.[GetType]().GetProperty(propertyName).SetValue(obj, value, Nothing)
        End If
    End Sub


End Class
