Partial Public Module ModuleLicense

    ''' <summary>
    ''' How the program runs besides its licence. NoDemo is a Mode that no licence holds by itself
    ''' (not 0, the Mode of a licence not yet read), so it never skips the check by chance.
    ''' </summary>
    Enum eDemoMode As Byte
        NoDemo = 255
    End Enum

End Module
