''' <summary>
''' Describes one column through six plain read-write properties over private fields: its name, an
''' enabled flag, a width, an index, a keyboard-emulation flag and a parser value name. A new
''' instance starts with an empty name and parser name, both flags off, and width and index at zero.
''' ToString returns only the column name, so a list or combo box bound to these objects shows each
''' column by that name.
''' </summary>
Public Class Colonna

#Region "Declarations"
    Private name As String = String.Empty
    Private enabled As Boolean = False
    Private width As Integer = 0
    Private index As Integer = 0
    Private keyboardEmulation As Boolean = False
    Private parserName As String = String.Empty
#End Region
    ''' <summary>
    ''' name of column
    ''' </summary>
    Property NomeColonna() As String
        Get
            Return name
        End Get
        Set(ByVal value As String)
            name = value
        End Set
    End Property
    Property Abilitato() As Boolean
        Get
            Return enabled
        End Get
        Set(ByVal value As Boolean)
            enabled = value
        End Set
    End Property
    Property Larghezza() As Integer
        Get
            Return width
        End Get
        Set(ByVal value As Integer)
            width = value
        End Set
    End Property
    Property Indice() As Integer
        Get
            Return index
        End Get
        Set(ByVal value As Integer)
            index = value
        End Set
    End Property
    Property Emulazione() As Boolean
        Get
            Return keyboardEmulation
        End Get
        Set(ByVal value As Boolean)
            keyboardEmulation = value
        End Set
    End Property
    Property ParserValueName() As String
        Get
            Return parserName
        End Get
        Set(value As String)
            parserName = value
        End Set
    End Property
    Overrides Function ToString() As String
        Return name
    End Function
End Class
