''' <summary>
''' Opens 005's label manager, with the labels kept as files (Configuration/Labels beside the program).
''' Given a label's name, a printer's address and its port, prints that label there instead:
''' LabelManager.exe &lt;label&gt; &lt;address&gt; &lt;port&gt;
''' </summary>
Module Program

    <STAThread()>
    Sub Main(args As String())
        System.Windows.Forms.Application.EnableVisualStyles()
        LanguageInterface.ModuleLanguage.InitializeLanguages(String.Empty, 1)
        PrinterInterface.Common.Source = PrinterInterface.Common.enSource.File
        ' As a host does: the macros that the labels may hold, with their values.
        PrinterInterface.Common.Macros = New List(Of PrinterInterface.Common.stMacro) From {
            New PrinterInterface.Common.stMacro("@[DATE]", Now.ToString("dd/MM/yyyy"), "Date"),
            New PrinterInterface.Common.stMacro("@[WEIGHT]", "12.5", "Weight"),
            New PrinterInterface.Common.stMacro("@[LOTTO]", "42", "Lot")}
        ' And the GS1 AIs that those macros fill, offered in the barcode structure.
        PrinterInterface.Common.SetAIMacro("310y", "@[WEIGHT]")
        PrinterInterface.Common.SetAIMacro("10", "@[LOTTO]")
        If args.Length < 3 Then
            System.Windows.Forms.Application.Run(New PrinterInterface.frmEditEtichette())
            Return
        End If
        Dim label As PrinterInterface.ClassEtichetta = PrinterInterface.Common.GetLabelFromName(args(0))
        If label Is Nothing Then
            Console.Error.WriteLine("No label is named " & args(0))
            Environment.Exit(1)
        End If
        Dim commands As String = label.PrintToString(New PrinterInterface.ClassPrinterInterface(label.Model), PrinterInterface.Common.Macros, 1, PrinterInterface.ClassEtichetta.enPrintMode.Full)
        Dim err As Exception = Nothing
        Using p As PrinterInterface.IPrinter = New PrinterInterface.Printer(args(1), CInt(args(2)))
            p.Print(New PrinterInterface.Elements From {commands}, err)
        End Using
        If err IsNot Nothing Then
            Console.Error.WriteLine(err.Message)
            Environment.Exit(1)
        End If
    End Sub

End Module
