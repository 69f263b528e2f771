' Builds a drop-down list of installed font family names for a property grid. The constructor
' copies the names once, and the three overrides offer them as the standard values.
Imports System.ComponentModel

Public Class AvailableFonts
    Inherits System.ComponentModel.StringConverter

    Private _Fonts As String() = Nothing

    Public Sub New()
        ReDim Me._Fonts(System.Drawing.FontFamily.Families.Length - 1)

        For i As Integer = 0 To System.Drawing.FontFamily.Families.Length - 1
            Me._Fonts(i) = System.Drawing.FontFamily.Families(i).Name
        Next

    End Sub

    Public Overrides Function GetStandardValues(context As System.ComponentModel.ITypeDescriptorContext) As TypeConverter.StandardValuesCollection
        Return New TypeConverter.StandardValuesCollection(Me._Fonts)
    End Function

    Public Overrides Function GetStandardValuesSupported(context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' Returning True makes the list exclusive, so an editor accepts only these names and no free
    ''' text.
    ''' </summary>
    Public Overrides Function GetStandardValuesExclusive(context As System.ComponentModel.ITypeDescriptorContext) As Boolean
        Return True
    End Function

End Class
