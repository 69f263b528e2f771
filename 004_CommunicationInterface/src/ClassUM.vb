''' <summary>
''' Plain holder that pairs a unit description with a decimal conversion factor; they default to an
''' empty string and zero and are stored without checks.
''' </summary>
Public Class ClassUM
    Private _Description As String = String.Empty
    Private _ConversionFactor As Decimal = 0

    Public Property Description() As String
        Get
            Return _Description
        End Get
        Set(ByVal Value As String)
            _Description = Value
        End Set
    End Property

    Public Property ConversionFactor() As Decimal
        Get
            Return _ConversionFactor
        End Get
        Set(ByVal Value As Decimal)
            _ConversionFactor = Value
        End Set
    End Property
End Class
