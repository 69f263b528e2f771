''' <summary> The program's branding: its icon and logo (icon.ico, logo.png beside the program) and its name. </summary>
Public Module ModuleCustomization

    Public Icon As Icon = Nothing
    Public Logo As Image = Nothing

    ''' <summary> The program's name, as the settings give the product. </summary>
    Public ReadOnly Property NomeProgramma As String
        Get
            Return Common.Settings.Prodotto
        End Get
    End Property

End Module
