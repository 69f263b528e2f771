''' <summary>
''' Dialog for composing a barcode as an ordered list of AI elements, each edited in a UcAI control
''' inside flpAIList, and for turning that list into a macro string. On load, CaricaAI keeps only
''' the AIs whose macro exists in Common.Macros (plus TEXT), and CaricaUc builds one control for
''' each element already in ContentStructure. The delete, update and sort events wired in
''' AddHandlers keep the panel order and the preview label in step. On save, the panel order becomes
''' ContentStructure, and the concatenated MacroStr values become Content, which the caller reads
''' after DialogResult OK. cmdAddAI is moved back to the end of the panel after every change, and it
''' is taken out before any loop that casts each child to UcAI.
''' </summary>
Public Class FormBarcodeStructureNew

    ''' <summary>
    ''' Full AI catalogue, filled on first use from Common.AIs or GetAIs.
    ''' </summary>
    Dim AI_List As List(Of AI)
    ''' <summary>
    ''' Filtered subset that every UcAI selector is built from.
    ''' </summary>
    Dim Real_AI_List As New List(Of AI)
    Dim Uc_AI_List As New List(Of UcAI)
    Dim BaseMacroList As New List(Of stMacro)
    ''' <summary>
    ''' Input and output of the dialog: CaricaUc reads it on load, so it must be assigned before the
    ''' form is shown, and cmdSalva rebuilds it.
    ''' </summary>
    Public ContentStructure As List(Of stStructureElement)
    Public Content As String

    ''' <summary>
    ''' Adds an AI at most once per call, because Exit For stops the macro loop at the first match;
    ''' an AI whose MacroAssociated matches no macro name is left out unless its name is TEXT.
    ''' </summary>
    Private Sub CaricaAI()
        If AI_List Is Nothing Then
            AI_List = Common.AIs
        End If
        Dim AI As AI = New AI

        For Each AI In AI_List
            For Each Macro In Common.Macros
                If Macro.Name = AI.MacroAssociated Or AI.Name.ToString.ToUpper = "TEXT" Then
                    Real_AI_List.Add(AI)
                    Exit For
                End If
            Next
        Next

    End Sub

    Private Sub CaricaUc()
        ' Each stored element becomes one control, in stored order, so the saved sequence is
        ' restored.
        For Each x In ContentStructure
            Dim UC As New UcAI(Real_AI_List)
            ' An element whose AI has no name is loaded as a free text entry.
            If x.Ai.Name IsNot Nothing Then 'verifico se è un elemento di testo
                UC.MyAI = x.Ai
                ' Selector items use fixed-width columns joined by "|": name padded to 4,
                ' description to 90, max length to 2, so name "01" starts as "01  |".
                UC.sycbAISelector.SelectedItem = x.Ai.Name.ToString.PadRight(4, ChrW(32)) & "|" & x.Ai.Description.ToString.PadRight(90, ChrW(32)) & "|" & x.Ai.MaxLength.ToString.PadRight(2, ChrW(32))
                ' The comparison is true only if the selector accepted the item, so AIs missing
                ' from the list fall to the branch that hides the decimal fields.
                If UC.sycbAISelector.SelectedItem = x.Ai.Name.ToString.PadRight(4, ChrW(32)) & "|" & x.Ai.Description.ToString.PadRight(90, ChrW(32)) & "|" & x.Ai.MaxLength.ToString.PadRight(2, ChrW(32)) Then
                    ' A name containing Y has a decimal-count placeholder, and Parametro is shown
                    ' in nudDec as that count.
                    If x.Ai.Name.ToUpper.Contains("Y") Then
                        UC.nudDec.Visible = True
                        UC.Label1.Visible = True
                        UC.nudDec.Value = x.Parametro
                    Else
                        ' The TEXT entry shows its parameter in the text box instead of a decimal
                        ' count.
                        If UC.sycbAISelector.SelectedItem.ToString.ToUpper.Contains("TEXT|TEXT") Then
                            UC.nudDec.Value = 0
                            UC.nudDec.Visible = False
                            UC.Label1.Visible = False
                            UC.txtCampoTesto.Visible = True
                            UC.txtCampoTesto.Text = x.Parametro
                        Else
                            UC.nudDec.Value = 0
                            UC.nudDec.Visible = False
                            UC.Label1.Visible = False
                            UC.txtCampoTesto.Visible = False
                        End If
                    End If
                    UC.MyAI = x.Ai
                Else
                    UC.nudDec.Visible = False
                    UC.Label1.Visible = False
                End If
            Else
                UC.sycbAISelector.SelectedItem = "Text"
                UC.txtCampoTesto.Text = x.Parametro.ToString
            End If
            ' AddHandlers also places the control in the panel and in Uc_AI_List.
            AddHandlers(UC)
        Next
        flpAIList.Controls.Remove(cmdAddAI)
        flpAIList.Controls.Add(cmdAddAI)
        AggiornaPreview()

    End Sub

    Private Sub CaricaBaseMacro(ByVal BaseMacros As List(Of stMacro))
        BaseMacroList = BaseMacros
    End Sub

    ''' <summary>
    ''' Returns VariableLength of the first AI whose name matches without regard to case, or False
    ''' when none matches.
    ''' </summary>
    Private Function IsAIVariabileLength(ByVal AIName As String) As Boolean
        Dim bReturn As Boolean = False
        If AI_List Is Nothing Then
            AI_List = GetAIs()
        End If
        Dim AI As AI = New AI

        For Each AI In AI_List
            If AI.Name.ToLower = AIName.ToLower Then
                bReturn = AI.VariableLength
                Exit For
            End If
        Next

        Return bReturn
    End Function

    Private Sub GeneraBarcodeStructure() '13.02.2019 Riscritta funzione 
        'Ciclo tutti gli oggetti della flowlayout e genero la struttura del barcode
        Dim Element As UcAI
        ' Taken out so that every child left is a UcAI for the loop cast.
        flpAIList.Controls.Remove(cmdAddAI)

' Removing a control breaks the running enumeration, so the loop restarts here with a fresh list
' until no control lacks an AI.
L:
        ContentStructure = New List(Of stStructureElement)
        For Each Element In flpAIList.Controls
            Dim NewElement As stStructureElement = New stStructureElement
            If Element.MyAI.Name = Nothing Then
                flpAIList.Controls.Remove(Element)
                GoTo L
            End If
            NewElement.Ai = Element.MyAI
            NewElement.Parametro = Element.Parametro
            ' The stored element keeps the AI, its parameter and the ready macro text that
            ' GeneraBarcodeContent joins.
            NewElement.MacroStr = GeneraMacroStr(Element.MyAI, Element.Parametro)
            ContentStructure.Add(NewElement)
        Next

    End Sub
    ''' <summary>
    ''' Rebuilds the preview from the current panel order and refreshes each control's caption.
    ''' </summary>
    Public Sub AggiornaPreview()
        flpAIList.Controls.Remove(cmdAddAI)
        lblBarcodePreview.Text = ""
        For Each Element As UcAI In flpAIList.Controls
            Element.MyAI_Name = Element.MyAI.Description & " " & Element.Parametro
            If Element.MyAI.Name <> Nothing Then
                If Element.MyAI.Name.ToUpper.Contains("Y") Then
                    ' The Y placeholder takes the decimal count: name 310Y with nudDec 2 previews
                    ' as "(3102)", then the macro, "|" and the parameter.
                    lblBarcodePreview.Text &= "(" & Element.MyAI.Name.ToUpper.Replace("Y", CStr(Element.nudDec.Value)) & ")" & Element.MyAI.MacroAssociated & "|" & Element.Parametro
                Else
                    lblBarcodePreview.Text &= "(" & Element.MyAI.Name & ")" & Element.MyAI.MacroAssociated & "|" & Element.Parametro
                End If
            End If
        Next
        flpAIList.Controls.Add(cmdAddAI)
    End Sub

    ''' <summary>
    ''' Returns Param unchanged for TEXT, or builds a ";"-separated macro spec; with no matching AI
    ''' it returns an empty string, and when several match the last one wins because the loop does
    ''' not exit.
    ''' </summary>
    Private Function GeneraMacroStr(ByVal myAi As AI, ByVal Param As String) As String
        Dim Mask As ClassEtichetta.MacroReplacer = Nothing
        Dim ReturnStr As String
        Dim AI As AI = New AI

        ReturnStr = ""

        For Each AI In AI_List
            If AI.Name = myAi.Name Then
                If AI.Name.ToString.ToUpper = "TEXT" Then
                    ReturnStr = Param
                Else
                    Mask.MacroName = AI.MacroAssociated
                    Mask.FixedLenght = AI.MaxLength
                    Mask.Padding = "sx"
                    Mask.PaddingChar = " "
                    Mask.NDecimal = Param
                    ' Variable-length AIs get -1 as maximum length; fixed ones repeat MaxLength.
                    Mask.MaximumLenght = IIf(AI.VariableLength = True, -1, AI.MaxLength)
                    Mask.SeparatorChar = ""
                    Mask.IncludeSeparator = True
                    ' With MaxLength 14, fixed length and Param "0", this gives the macro name
                    ' without "]" followed by ";14;sx; ;0;;True;14]".
                    ReturnStr = Mask.MacroName.Replace("]", "") & ";" & Mask.FixedLenght & ";" & Mask.Padding & ";" & Mask.PaddingChar & ";" & Mask.NDecimal & ";" & Mask.SeparatorChar & ";" & Mask.IncludeSeparator & ";" & Mask.MaximumLenght & "]"
                End If
            End If
        Next

        Return ReturnStr
    End Function

    ''' <summary>
    ''' Stores the base macros after the designer controls exist.
    ''' </summary>
    Sub New(ByVal BaseMacros As List(Of stMacro))

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        CaricaBaseMacro(BaseMacros)

    End Sub

    Private Sub FormEANStructure_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        cmdAddAI.Width = 970
        cmdAddAI.Height = 90
        ' CaricaAI must run before CaricaUc, because the controls are built from Real_AI_List.
        CaricaAI()
        CaricaUc()

        ' Applies the selected language to the form's controls when a language set is loaded.
        If LanguageInterface.ModuleLanguage.Languages IsNot Nothing Then
            LanguageInterface.ModuleLanguage.Languages.SelectedLanguage.CercaControlli(Me)
        End If
        AggiornaPreview()

    End Sub

    Private Sub cmdSalva_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdSalva.Click

        ' The structure is built first because GeneraBarcodeContent reads it.
        GeneraBarcodeStructure()
        GeneraBarcodeContent()

        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub cmdAnnulla_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAnnulla.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cmdAddAI_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAddAI.Click
        Dim UC As UcAI = New UcAI(Real_AI_List)
        AddHandlers(UC)
        ' AddHandlers has already added the control, so this check stops a second entry.
        If Not Uc_AI_List.Contains(UC) Then Uc_AI_List.Add(UC)
        flpAIList.Controls.Remove(cmdAddAI)
        flpAIList.Controls.Add(cmdAddAI)
    End Sub

    Private Sub UcAI_Delete(ByVal Sender As UcAI)
        flpAIList.Controls.Remove(Sender)
        Uc_AI_List.Remove(Sender)
    End Sub

    Private Sub UcAI_Edit(ByVal Sender As UcAI)
        AggiornaPreview()
    End Sub

    ''' <summary>
    ''' Genera il content del barcode impostato 
    ''' </summary>
    Private Sub GeneraBarcodeContent()
        ' With zero elements, Content keeps whatever value it had before.
        If ContentStructure.Count <= 0 Then Exit Sub 'non genera il barcode se gli AI sono zero

        Content = ""
        For Each Element In ContentStructure
            Content &= Element.MacroStr
        Next
    End Sub
    ''' <summary>
    ''' Wires the three control events, then appends the control to the panel and to the tracking
    ''' list.
    ''' </summary>
    Private Sub AddHandlers(ByVal New_UC_AI As UcAI)
        AddHandler New_UC_AI.Delete, New UcAI.DeleteEventHandler(AddressOf UcAI_Delete)
        AddHandler New_UC_AI.Updating, New UcAI.UpdatingEventHandler(AddressOf UcAI_Edit)
        AddHandler New_UC_AI.Sorting, New UcAI.SortingEventHandler(AddressOf UcAI_Sorting)
        flpAIList.Controls.Add(New_UC_AI)
        Uc_AI_List.Add(New_UC_AI)
    End Sub

    ''' <summary>
    ''' "+" moves the control one place earlier and "-" one place later, with the bounds checks
    ''' preventing moves past either end; any other character changes nothing and skips the preview.
    ''' </summary>
    Private Sub UcAI_Sorting(ByVal sender As UcAI, ByVal order As Char)
        Select Case order
            Case "+"c
                If sender.Parent.Controls.IndexOf(sender) > 0 Then
                    sender.Parent.Controls.SetChildIndex(sender, sender.Parent.Controls.IndexOf(sender) - 1)
                End If
            Case "-"c
                If sender.Parent.Controls.IndexOf(sender) < sender.Parent.Controls.Count - 1 Then
                    sender.Parent.Controls.SetChildIndex(sender, sender.Parent.Controls.IndexOf(sender) + 1)
                End If
            Case Else
                Exit Sub
        End Select

        AggiornaPreview()
    End Sub

    'Evento Drop del pannello: recupera il controllo che si sta Draggando e lo aggiunge al Pannello 
    Public Sub pnlflow_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        'Recupero l’oggetto originale (la cassetta) 
        Dim Oggetto1 = e.Data.GetData(GetType(UcAI).ToString)
        ' The dragged control is looked up by the UcAI type name used as the data format.
        Dim flpFlow As FlowLayoutPanel = CType(sender, FlowLayoutPanel)
        Dim AltroPanel As FlowLayoutPanel = Oggetto1.Parent
        ' Panels are told apart by name: a different name means the control arrives from another
        ' panel.
        If AltroPanel.Name <> flpFlow.Name Then
            'Aggiungo l’oggetto al pannello che lo riceve (pnlFlow) 
            flpFlow.Controls.Add(Oggetto1)
            Oggetto1.Size = New Size(flpFlow.Width, 50)
            'Questa é la parte complicata: serve per avere la “cassetta” esattamente nella posizione 
            'in cui viene rilasciata, poichè il pannello la trat come un’immagine Recupero le coordinate 
            'della cassetta nel pannello di arrivo 
            Dim puntoMouse As Point = flpFlow.PointToClient(New Point(e.X, e.Y))
            'Cerco la cassetta vicino al punto in cui é stata rilasciata 
            Dim cassettaInAltraPosizione As Object = flpFlow.GetChildAtPoint(puntoMouse)
            ' With no child under the drop point the index is -1, and SetChildIndex then moves the
            ' control to the end.
            Dim indiceControllo As Integer = flpFlow.Controls.GetChildIndex(cassettaInAltraPosizione, False)
            'Sposto il controllo nuovo nel posto giusto 
            flpFlow.Controls.SetChildIndex(Oggetto1, indiceControllo)
            'Forza il ridisegno 
            flpFlow.Invalidate()
            ' The source panel is also redrawn, since it lost a control.
            AltroPanel.Invalidate()
        Else
            Dim puntoMouse As Point = flpFlow.PointToClient(New Point(e.X, e.Y))
            'Cerco la cassetta vicino al punto in cui é stata rilasciata 
            Dim cassettaInAltraPosizione As Object = flpFlow.GetChildAtPoint(puntoMouse)
            Dim indiceControllo As Integer = flpFlow.Controls.GetChildIndex(cassettaInAltraPosizione, False)
            'Sposto il controllo nuovo nel posto giusto 
            flpFlow.Controls.SetChildIndex(Oggetto1, indiceControllo)
            'Forza il ridisegno 
            flpFlow.Invalidate()
            ' Only a reorder within this panel refreshes the preview and moves the add button back
            ' to the end.
            AggiornaPreview()
            flpAIList.Controls.Remove(cmdAddAI)
            flpAIList.Controls.Add(cmdAddAI)
        End If
    End Sub

    'Evento DragEnter del pannello
    Private Sub pnlflow_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        ' Every drag over the panel is accepted as a move.
        e.Effect = Windows.Forms.DragDropEffects.Move
    End Sub

    Private Sub flpAIList_ControlAdded(sender As Object, e As ControlEventArgs) Handles flpAIList.ControlAdded
        ' Each time the add button is re-added, its DragStruct tag is rebuilt with the first flag
        ' set to False, keeping the other fields from the old tag.
        If e.Control.Name = "cmdAddAI" Then
            Dim ds As SelraVio.SYFlowLayoutPanel.DragStruct
            ds = e.Control.Tag
            e.Control.Tag = New SelraVio.SYFlowLayoutPanel.DragStruct(False, ds.IsDragging, ds.DDradius, ds.mX, ds.mY_)
        End If
    End Sub

End Class
