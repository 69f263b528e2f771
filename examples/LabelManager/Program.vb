''' <summary> Opens 005's label manager, with the labels kept as files (Configuration/Labels beside the program). </summary>
Module Program

    <STAThread()>
    Sub Main()
        System.Windows.Forms.Application.EnableVisualStyles()
        LanguageInterface.ModuleLanguage.InitializeLanguages(String.Empty, 1)
        PrinterInterface.Common.Source = PrinterInterface.Common.enSource.File
        System.Windows.Forms.Application.Run(New PrinterInterface.frmEditEtichette())
    End Sub

End Module
