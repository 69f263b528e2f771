Imports System.IO
Imports PrinterInterface
Imports Xunit

Public Class LabelTests

    Private Shared Function SerialLabel(model As ClassPrinterInterface.ePrinterModel) As ClassEtichetta
        Dim label As New ClassEtichetta With {.Name = "Bench", .Model = model, .Width = 50, .Height = 30}
        label.LabelTextList.Add(New LabelText(model) With {.X = 10, .Y = 20, .Font = 1, .Content = "W [@[DATA01]]"})
        label.LabelLineList.Add(New LabelLine With {.X = 5, .Y = 60, .Width = 200, .Tickness = 2})
        label.LabelBarcodeList.Add(New LabelBarcode With {.X = 10, .Y = 80, .Height = 50, .Content = "590123412345", .BarcodeType = ClassPrinterInterface.eBarcodeTypes.EAN13})
        label.LabelQrList.Add(New LabelQrcode With {.X = 200, .Y = 80, .CellSize = 4, .Testo = "QR @[DATA01]"})
        Return label
    End Function

    ''' <summary> An empty folder, where the label library keeps its labels as files from now on. </summary>
    Private Shared Function NewLabelFolder() As String
        Dim folder As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Common.Source = Common.enSource.File
        Common.SourceDir = folder
        Return folder
    End Function

    <Fact>
    Public Sub SerialLabels_PrintInEachPrintersLanguage()
        Dim weight As New List(Of Common.stMacro) From {New Common.stMacro("@[DATA01]", "12.5", "Weight")}
        Dim tsc As String = SerialLabel(ClassPrinterInterface.ePrinterModel.TSC_LP542Plus).PrintToString(New ClassPrinterInterface(ClassPrinterInterface.ePrinterModel.TSC_LP542Plus), weight, 2, ClassEtichetta.enPrintMode.Full)
        Assert.Contains(",""W [12.5]""" & vbCrLf, tsc)
        Assert.Contains("BAR 5,60,200,2" & vbCrLf, tsc)
        Assert.Contains("BARCODE 10,80,""EAN13"",50,", tsc)
        Assert.Contains("QRCODE 200,80,H,4,A,0,M2,S7,""QR 12.5""", tsc)
        Assert.Contains("PRINT 2,1", tsc)
        Dim datamax As String = SerialLabel(ClassPrinterInterface.ePrinterModel.DATAMAX_I_Class).PrintToString(New ClassPrinterInterface(ClassPrinterInterface.ePrinterModel.DATAMAX_I_Class), weight, 1, ClassEtichetta.enPrintMode.Full)
        Assert.Contains("W [12.5]", datamax)
        Assert.Contains("590123412345", datamax)
        Dim italora As String = SerialLabel(ClassPrinterInterface.ePrinterModel.ITALORA_witty280).PrintToString(New ClassPrinterInterface(ClassPrinterInterface.ePrinterModel.ITALORA_witty280), weight, 1, ClassEtichetta.enPrintMode.Full)
        Assert.Contains("?52&10,22,31,1,11;W [12.5]", italora)
        Assert.Contains(";W [12.5]", italora)
        Assert.Contains("?15&5,60,200,2,2", italora)
    End Sub

    <Fact>
    Public Sub Macros_AreReplacedOnEachPrintFromTheTemplate()
        Dim label As ClassEtichetta = SerialLabel(ClassPrinterInterface.ePrinterModel.TSC_LP542Plus)
        Dim printer As New ClassPrinterInterface(ClassPrinterInterface.ePrinterModel.TSC_LP542Plus)
        Dim first As String = label.PrintToString(printer, New List(Of Common.stMacro) From {New Common.stMacro("@[DATA01]", "12.5", "")}, 1, ClassEtichetta.enPrintMode.Full)
        Dim second As String = label.PrintToString(printer, New List(Of Common.stMacro) From {New Common.stMacro("@[DATA01]", "7.25", "")}, 1, ClassEtichetta.enPrintMode.Full)
        Assert.Contains("12.5", first)
        Assert.Contains("7.25", second)
        Assert.DoesNotContain("12.5", second)
        Assert.Equal("W [@[DATA01]]", label.LabelTextList(0).Content)
    End Sub

    <Fact>
    Public Sub Macros_WithParametersComePaddedToTheirFixedLength()
        Dim label As New ClassEtichetta With {.Name = "Bench", .Model = ClassPrinterInterface.ePrinterModel.TSC_LP542Plus, .Width = 50, .Height = 30}
        label.LabelTextList.Add(New LabelText(label.Model) With {.X = 10, .Y = 20, .Font = 1, .Content = "LOT [@[LOTTO;6;dx;0]]"})
        Dim tsc As String = label.PrintToString(New ClassPrinterInterface(label.Model), New List(Of Common.stMacro) From {New Common.stMacro("@[LOTTO]", "42", "")}, 1, ClassEtichetta.enPrintMode.Full)
        Assert.Contains(",""LOT [000042]""", tsc)
        ' A thousand or more gets no group separator before the decimal one is taken out.
        label.LabelTextList(0).Content = "KG [@[NETTO;8;dx;0;2;;False]]"
        tsc = label.PrintToString(New ClassPrinterInterface(label.Model), New List(Of Common.stMacro) From {New Common.stMacro("@[NETTO]", "1234.5", "")}, 1, ClassEtichetta.enPrintMode.Full)
        Assert.Contains(",""KG [00123450]""", tsc)
        ' A name with a character that regular expressions read as an operator is matched as written.
        label.LabelTextList(0).Content = "[@[A+B]]"
        tsc = label.PrintToString(New ClassPrinterInterface(label.Model), New List(Of Common.stMacro) From {New Common.stMacro("@[A+B]", "7", "")}, 1, ClassEtichetta.enPrintMode.Full)
        Assert.Contains(",""[7]""", tsc)
    End Sub

    <Fact>
    Public Sub Gs1Barcode_GetsEveryMacroOfItsStructure_AVariableLengthOneUncut()
        Dim label As New ClassEtichetta With {.Name = "Bench", .Model = ClassPrinterInterface.ePrinterModel.TSC_LP542Plus, .Width = 50, .Height = 30}
        Dim bar As New LabelBarcode With {.X = 10, .Y = 80, .Height = 50, .BarcodeType = ClassPrinterInterface.eBarcodeTypes.EAN128, .Content = "(3103)@[WEIGHT]|3(10)@[LOTTO]|0"}
        bar.ContentStructure.Add(New Common.stStructureElement With {.MacroStr = "@[WEIGHT;6;sx; ;3;;True;6]"})
        bar.ContentStructure.Add(New Common.stStructureElement With {.MacroStr = "@[LOTTO;20;sx; ;0;;True;-1]"})
        label.LabelBarcodeList.Add(bar)
        Dim macros As New List(Of Common.stMacro) From {New Common.stMacro("@[WEIGHT]", "12.5", ""), New Common.stMacro("@[LOTTO]", "42", "")}
        Dim tsc As String = label.PrintToString(New ClassPrinterInterface(label.Model), macros, 1, ClassEtichetta.enPrintMode.Full)
        Assert.Contains(",""12.500" & "42".PadRight(20) & """", tsc)
    End Sub

    <Fact>
    Public Sub BarcodeReadableLine_GetsTheMacrosForThePrintAndKeepsItsTemplate()
        Dim label As New ClassEtichetta With {.Name = "Bench", .Model = ClassPrinterInterface.ePrinterModel.TSC_LP542Plus, .Width = 50, .Height = 30}
        Dim bar As New LabelBarcode With {.X = 10, .Y = 80, .Height = 50, .BarcodeType = ClassPrinterInterface.eBarcodeTypes.CODE128, .Content = "@[LOTTO;6;dx;0]",
            .TextLabel = New LabelText(label.Model) With {.X = 15, .Y = 132, .Font = 1, .Content = "@[LOTTO;6;dx;0]"}}
        label.LabelBarcodeList.Add(bar)
        Dim tsc As String = label.PrintToString(New ClassPrinterInterface(label.Model), New List(Of Common.stMacro) From {New Common.stMacro("@[LOTTO]", "42", "")}, 1, ClassEtichetta.enPrintMode.Full)
        Assert.Matches("TEXT [^\r\n]*""000042""", tsc)
        Assert.Equal("@[LOTTO;6;dx;0]", bar.TextLabel.Content)
    End Sub

    <Fact>
    Public Sub SerialLabel_KeepsItsSizeThroughItsEditor()
        NewLabelFolder()
        Dim label As ClassEtichetta = SerialLabel(ClassPrinterInterface.ePrinterModel.TSC_LP542Plus)
        Using editor As New frmEditEtichetteNew(False, label)
            editor.Show()
            Application.DoEvents()
            Assert.Equal({50, 30}, {label.Width, label.Height})
        End Using
    End Sub

    <Fact>
    Public Sub Label_RenamedOverAnotherOnConfirmation_ReplacesIt()
        Dim folder As String = NewLabelFolder()
        File.WriteAllBytes(Path.Combine(folder, "Bench.XML"), SerialLabel(ClassPrinterInterface.ePrinterModel.TSC_LP542Plus).Serialize())
        File.WriteAllBytes(Path.Combine(folder, "Other.XML"), New ClassEtichetta With {.Name = "Other", .Model = ClassPrinterInterface.ePrinterModel.TSC_LP542Plus, .Width = 10, .Height = 10}.Serialize())
        Using editor As New frmEditEtichetteNew(False, Common.GetLabelFromName("Bench"))
            editor.Show()
            Application.DoEvents()
            Find(Of TextBox)(editor, "txtNome").Text = "Other"
            WhenMessageBox("Yes")
            Find(Of Button)(editor, "btnSave").PerformClick()
        End Using
        Assert.Equal({"Other"}, Common.GetLabelNames().ToArray())
        Assert.Equal("W [@[DATA01]]", Common.GetLabelFromName("Other").LabelTextList(0).Content)
    End Sub

    <Fact>
    Public Sub Labels_AreClonedListedReloadedAndDeletedInTheManager()
        Dim folder As String = NewLabelFolder()
        Dim label As ClassEtichetta = SerialLabel(ClassPrinterInterface.ePrinterModel.TSC_LP542Plus)
        File.WriteAllBytes(Path.Combine(folder, "Bench.XML"), label.Serialize())
        Using manager As New frmEditEtichette()
            manager.Show()
            Application.DoEvents()
            WhenOpen(Of frmAskCloneName)(Sub(d) Find(Of Button)(d, "btnOK").PerformClick())
            Find(Of Button)(manager, "cmdClone").PerformClick()
        End Using
        Dim names As List(Of String) = Common.GetLabelNames()
        Assert.Equal({"Bench", "Bench_CLONE"}, names.OrderBy(Function(n) n).ToArray())
        Dim reloaded As ClassEtichetta = Common.GetLabelFromName("Bench_CLONE")
        Assert.Equal("Bench_CLONE", reloaded.Name)
        Assert.Equal(label.LabelTextList(0).Content, reloaded.LabelTextList(0).Content)
        Assert.Equal(label.LabelBarcodeList(0).Content, reloaded.LabelBarcodeList(0).Content)
        Assert.Equal(label.LabelQrList(0).Testo, reloaded.LabelQrList(0).Testo)
        Assert.Equal(label.LabelLineList(0).Width, reloaded.LabelLineList(0).Width)
        Using manager As New frmEditEtichette()
            manager.Show()
            Dim grid As DataGridView = Find(Of DataGridView)(manager, "dgLista")
            grid.CurrentCell = grid.Rows.Cast(Of DataGridViewRow)().First(Function(r) r.Cells.Cast(Of DataGridViewCell)().Any(Function(c) "Bench_CLONE".Equals(c.Value))).Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible)
            Application.DoEvents()
            WhenMessageBox("Yes")
            Find(Of Button)(manager, "cmdDelete").PerformClick()
        End Using
        Assert.Equal({"Bench"}, Common.GetLabelNames().ToArray())
        Assert.Null(Common.GetLabelFromName("Bench_CLONE"))
    End Sub

    <Fact>
    Public Sub NewWindowsLabel_IsEditedAndSavedThroughTheEditor()
        NewLabelFolder()
        Dim closedBySave As Boolean = False
        Using manager As New frmEditEtichette()
            manager.Show()
            Application.DoEvents()
            WhenOpen(Of frmAskType)(Sub(d)
                                        d.txtLabName.Text = "Shelf"
                                        d.Controls.OfType(Of RadioButton)().First(Function(r) r.Text = "Windows").Checked = True
                                        WhenOpen(Of frmEditEtichetteNew)(Sub(editor)
                                                                             DirectCast(editor.Controls.Find("tsButtons", True).First(), ToolStrip).Items("tsbAddText").PerformClick()
                                                                             Find(Of Button)(editor, "btnSave").PerformClick()
                                                                             closedBySave = editor.DialogResult = DialogResult.OK
                                                                             If closedBySave Then Return
                                                                             WhenMessageBox("No")
                                                                             Find(Of Button)(editor, "btnUndo").PerformClick()
                                                                         End Sub)
                                        Find(Of Button)(d, "btnOK").PerformClick()
                                    End Sub)
            Find(Of Button)(manager, "cmdNew").PerformClick()
        End Using
        Assert.True(closedBySave)
        Dim saved As ClassEtichetta = Common.GetLabelFromName("Shelf")
        Assert.Equal(ClassEtichetta.enLabelType.Windows, saved.LabelType)
        Assert.Equal("New Text", DirectCast(saved.WindowsLabel.Elements(0), TextElement).Text)
    End Sub

    <Fact>
    Public Sub BarcodeStructure_BuildsTheGs1ContentFromItsElements()
        Common.Macros = New List(Of Common.stMacro) From {New Common.stMacro("@[WEIGHT]", "", "Weight")}
        Dim weight As Integer = Common.AIs.FindIndex(Function(a) a.Name = "310y")
        Common.AIs(weight) = New Common.AI("310y", Common.AIs(weight).Description, 6, False, "@[WEIGHT]")
        Dim text As Common.AI = Common.AIs(0)
        Using form As New FormBarcodeStructureNew(Common.Macros)
            form.ContentStructure = New List(Of Common.stStructureElement) From {
                New Common.stStructureElement With {.Ai = text, .Parametro = "LOT7"},
                New Common.stStructureElement With {.Ai = Common.AIs(weight), .Parametro = "3"}}
            WhenOpen(Of FormBarcodeStructureNew)(Sub(f) Find(Of Button)(f, "cmdSalva").PerformClick())
            Assert.Equal(DialogResult.OK, form.ShowDialog())
            Assert.Equal("LOT7@[WEIGHT;6;sx; ;3;;True;6]", form.Content)
        End Using
    End Sub

    <Fact>
    Public Sub NetworkPrinter_ReceivesTheLabelsCommands()
        Dim received As String = Path.GetTempFileName()
        Dim port As Integer = StandIn.FreePort()
        Dim tsc As String = SerialLabel(ClassPrinterInterface.ePrinterModel.TSC_LP542Plus).PrintToString(New ClassPrinterInterface(ClassPrinterInterface.ePrinterModel.TSC_LP542Plus), New List(Of Common.stMacro), 1, ClassEtichetta.enPrintMode.Full)
        Using device As New StandIn("NetworkPrinter", String.Format("--port {0} --file ""{1}""", port, received))
            Dim err As Exception = Nothing
            Using p As IPrinter = New Printer("127.0.0.1", port)
                p.Print(New Elements From {tsc}, err)
            End Using
            Assert.Null(err)
            device.Process.StandardOutput.ReadLine()
        End Using
        Assert.Equal(tsc, File.ReadAllText(received))
    End Sub

    <Fact>
    Public Sub WindowsLabel_PrintsThroughTheSpoolerToThePdfQueue()
        Dim queue As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        Dim before As Integer = If(Directory.Exists(queue), Directory.GetFiles(queue).Length, 0)
        Dim label As New ClassEtichetta With {.Name = "Bench"}
        Dim text As New TextElement("W [@[DATA01]]", New Drawing.Font("DejaVu Sans", 12), Drawing.Brushes.Black, 10, 10) With {.OriginalText = "W [@[DATA01]]"}
        label.WindowsLabel.Elements = New Elements From {text}
        label.PrintWindows("PDF", New List(Of Common.stMacro) From {New Common.stMacro("@[DATA01]", "12.5", "")}, 1)
        Dim until As Date = Now.AddSeconds(30)
        While Now < until AndAlso (Not Directory.Exists(queue) OrElse Directory.GetFiles(queue).Length = before)
            Threading.Thread.Sleep(200)
        End While
        Assert.True(Directory.GetFiles(queue).Length > before)
        Assert.Equal("W [12.5]", text.Text)
    End Sub


End Class
