''' <summary>
''' Module members are shared, so a change here affects every caller in the process.
''' </summary>
Public Module Common

    ''' <summary>
    ''' Used until a caller assigns another value; the setter accepts any string, including Nothing.
    ''' </summary>
    Private _DefaultCommunicationCommand As String = "RALL"

    ''' <summary>
    ''' Comando di comunicazione predefinito usato dal sistema.
    ''' </summary>
    Public Property DefaultCommunicationCommand() As String
        Get
            Return Common._DefaultCommunicationCommand
        End Get
        Set(ByVal value As String)
            Common._DefaultCommunicationCommand = value
        End Set
    End Property

    ''' <summary>
    ''' A single language with settings.
    ''' </summary>
    Friend Structure stLanguage
        ''' <summary>
        ''' ISO code of the language.
        ''' </summary>
        Public Code As String

        ''' <summary>
        ''' Localized name of the language.
        ''' </summary>
        Public Description As String

        ''' <summary>
        ''' Code Page for the language.
        ''' </summary>
        Public CodePage As Integer

        ''' <summary>
        ''' Initializes the structure.
        ''' </summary>
        ''' <param name="_Code">Language Code</param>
        ''' <param name="_Description">Language Description</param>
        ''' <param name="_CodePage">Code Page</param>
        Public Sub New(ByVal _Code As String, ByVal _Description As String, ByVal _CodePage As Integer)
            Code = _Code
            Description = _Description
            CodePage = _CodePage
        End Sub

    End Structure

    ''' <summary>
    ''' A single item to hold on quick access combo box.
    ''' </summary>
    Friend Class ComboBoxItem

        ''' <summary>
        ''' The value to store.
        ''' </summary>
        Public Property Value As Object

        ''' <summary>
        ''' The value to display.
        ''' </summary>
        Public Property Text As String

        ''' <summary>
        ''' Initializes the class.
        ''' </summary>
        ''' <param name="_Value">Value to store</param>
        ''' <param name="_Text">Value to display</param>
        Sub New(ByVal _Value As Object, ByVal _Text As String)
            Value = _Value
            Text = _Text
        End Sub

        ''' <summary>
        ''' A combo box shows ToString, so the list displays Text while Value keeps the stored
        ''' object.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Text
        End Function
    End Class

End Module
