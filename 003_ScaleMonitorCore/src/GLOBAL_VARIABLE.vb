''' <summary> Switches for developers. </summary>
Public Module GLOBAL_VARIABLE

    ''' <summary> True: Sub Main asks for a debugger first (to debug the service start). </summary>
    Public Debug_Service As Boolean = False

End Module
