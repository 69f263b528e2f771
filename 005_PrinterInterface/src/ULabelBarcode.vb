' Lets the user edit one LabelBarcode: the constructor fills the encoding, label-position and
' macro lists, then CaricaDati copies the barcode's values into the controls. Each change handler
' writes the new value back into MyBarcode and then calls GestisciLabelText. GestisciLabelText
' decides whether a human-readable text label exists and keeps its position and content in step
' with the barcode. The Loading flag must be True while controls are filled from code, so that the
' handlers do not write partial values back into the barcode.
Imports LanguageInterface.ModuleLanguage

Public Class ULabelBarcode
    Private MyBarcode As LabelBarcode = Nothing
    ''' <summary>
    ''' Starts True so that any change events raised during InitializeComponent return early.
    ''' </summary>
    Private Loading As Boolean = True
    ''' <summary>
    ''' Used only when GestisciLabelText creates a new LabelText.
    ''' </summary>
    Private _Model As ClassPrinterInterface.ePrinterModel = ClassPrinterInterface.ePrinterModel.None

    Public Sub New(ByVal Model As ClassPrinterInterface.ePrinterModel, ByVal _MyBarcode As LabelBarcode)

        _Model = Model

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()
        ' In the designer there is no barcode to bind, so setup stops here.
        If DesignMode Then Return

        ' Aggiungere le istruzioni di inizializzazione dopo la chiamata a InitializeComponent()
        MyBarcode = _MyBarcode

        Loading = True
        ' Must run before CaricaDati, which looks for the barcode content among the macro items.
        CaricaMacro()
        cbCodifica.Items.Clear()
        cbCodifica.Items.Add(ClassPrinterInterface.eBarcodeTypes.B_3OF9)
        cbCodifica.Items.Add(ClassPrinterInterface.eBarcodeTypes.CODE128)
        cbCodifica.Items.Add(ClassPrinterInterface.eBarcodeTypes.EAN8)
        cbCodifica.Items.Add(ClassPrinterInterface.eBarcodeTypes.EAN13)
        cbCodifica.Items.Add(ClassPrinterInterface.eBarcodeTypes.EAN14)
        cbCodifica.Items.Add(ClassPrinterInterface.eBarcodeTypes.EAN128)
        cbCodifica.Items.Add(ClassPrinterInterface.eBarcodeTypes.CODABAR)
        cbCodifica.Items.Add(ClassPrinterInterface.eBarcodeTypes.ITF14)
        cbCodifica.Items.Add(ClassPrinterInterface.eBarcodeTypes.MSI)
        cbCodifica.Items.Add(ClassPrinterInterface.eBarcodeTypes.PLESSEY)
        cbCodifica.Items.Add(ClassPrinterInterface.eBarcodeTypes.POSTNET)
        cbCodifica.Items.Add(ClassPrinterInterface.eBarcodeTypes.UPCA)
        cbCodifica.Items.Add(ClassPrinterInterface.eBarcodeTypes.UPCE)

        cbLabelPos.Items.Add(LabelBarcode.eTextLabelPosition.UP)
        cbLabelPos.Items.Add(LabelBarcode.eTextLabelPosition.DOWN)


        CaricaDati()
        Loading = False
    End Sub

    ''' <summary>
    ''' Public, so it can be called again to refresh the controls from MyBarcode; it raises Loading
    ''' itself so that filling the controls does not fire the handlers back into the barcode.
    ''' </summary>
    Public Sub CaricaDati()
        Loading = True
        cbCodifica.SelectedItem = MyBarcode.BarcodeType
        cbLabelPos.SelectedItem = MyBarcode.TextLabelPosition
        ' Provisional visibility; GestisciLabelText at the end recomputes it from type, content
        ' and HumanReadable.
        cbLabelPos.Visible = (MyBarcode.BarcodeType = ClassPrinterInterface.eBarcodeTypes.EAN128)
        pnlFont.Visible = cbLabelPos.Visible

        nudX.Value = MyBarcode.X
        nudY.Value = MyBarcode.Y
        nudHeight.Value = MyBarcode.Height
        nudDensity.Value = MyBarcode.ExpandFactor
        chkReadable.Checked = MyBarcode.HumanReadable
        txtTesto.Text = MyBarcode.Content
        ' A macro is selected only when the whole content equals a macro Name; content mixing
        ' macros or literal text leaves the selection as it was.
        If Not String.IsNullOrEmpty(MyBarcode.Content) Then
            For c = 0 To cbMacro.Items.Count - 1
                If CType(cbMacro.Items(c), Common.stMacro).Name = MyBarcode.Content Then
                    cbMacro.SelectedIndex = c
                    Exit For
                End If
            Next
        End If
        ' The checkbox shows as ticked only when it is enabled and the barcode has UseSpaces set.
        chkUseSpaces.Checked = chkUseSpaces.Enabled And MyBarcode.UseSpaces
        GestisciLabelText()

        Loading = False
    End Sub

    ''' <summary>
    ''' The label is shown only for EAN128 or CODE128 with non-blank content and HumanReadable on;
    ''' e.g. CODE128, content "(01)123", readable gives a visible label at X+5.
    ''' </summary>
    Private Sub GestisciLabelText()
        'SE L'ETICHETTA DEVE AVERE ANCHE L'INTERPRETAZIONE UMANA DEVO MOSTRARE LE IMPOSTAZIONI PER IL TESTO
        Dim _Vis As Boolean = ((MyBarcode.BarcodeType = ClassPrinterInterface.eBarcodeTypes.EAN128 Or MyBarcode.BarcodeType = ClassPrinterInterface.eBarcodeTypes.CODE128) _
            And (Not (String.IsNullOrEmpty(MyBarcode.Content) OrElse MyBarcode.Content.Trim.Length = 0)) And MyBarcode.HumanReadable)

        cbLabelPos.Visible = _Vis
        pnlFont.Visible = _Vis

        If Not _Vis Then
            ' Dropping TextLabel makes the label-position, font and spaces handlers do nothing
            ' until the label is recreated.
            MyBarcode.TextLabelPosition = LabelBarcode.eTextLabelPosition.DOWN
            MyBarcode.TextLabel = Nothing
        Else
            If MyBarcode.TextLabel Is Nothing Then
                ' A new label starts with font 1 and the position computed from the barcode.
                MyBarcode.TextLabel = New LabelText(_Model, String.Empty, 1, GetLabelX, GetLabelY)
            Else
                MyBarcode.TextLabel.X = GetLabelX()
                MyBarcode.TextLabel.Y = GetLabelY()
            End If
            MyBarcode.TextLabel.Content = GetLabelMacroStructure()

            MyBarcode.Content = MyBarcode.Content
        End If
    End Sub

    Private Function GetLabelX() As Integer
        ' The label is indented 5 units from the barcode; X=100 gives 105.
        Return MyBarcode.X + 5
    End Function
    Private Function GetLabelY() As Integer
        Dim _Y As Integer = 0
        Select Case MyBarcode.TextLabelPosition
            ' Below: Y=50, Height=80 gives 132; above: Y=50 gives 25. Any other position leaves 0.
            Case LabelBarcode.eTextLabelPosition.DOWN : _Y = MyBarcode.Y + MyBarcode.Height + 2
            Case LabelBarcode.eTextLabelPosition.UP : _Y = MyBarcode.Y - 25
        End Select

        Return _Y
    End Function

    ''' <summary>
    ''' Removes "^" and, with UseSpaces, separates the brackets: "^(01)123^(10)AB" becomes
    ''' "(01)123(10)AB", then "(01) 123 (10) AB" after the leading space is cut.
    ''' </summary>
    Private Function GetLabelMacroStructure() As String
        Dim _structure As String = String.Empty
        'PRENDO LA STRUTTURA STANDARD
        _structure = MyBarcode.Content.Replace("^", "")
        If MyBarcode.UseSpaces Then
            _structure = _structure.Replace(")", ") ")
            _structure = _structure.Replace("(", " (")
            If _structure.StartsWith(" ") Then _structure = _structure.Substring(1)
        End If

        Return _structure
    End Function

    Private Sub CaricaMacro()
        Dim _macro As List(Of Common.stMacro) = Common.Macros
        ' An empty entry goes first so that "no macro" can be selected.
        Dim _MNULL As New Common.stMacro("", "", "")
        cbMacro.Items.Clear()
        cbMacro.Items.Add(_MNULL)
        For Each _M As Common.stMacro In _macro
            cbMacro.Items.Add(_M)
        Next
    End Sub

#Region "PROPRIETA"
    Private Sub nudX_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudX.ValueChanged
        ' The same pattern applies to each handler: ignore programmatic changes, store the value,
        ' then resync the text label.
        If Loading Then Return
        MyBarcode.X = nudX.Value
        GestisciLabelText()
    End Sub

    Private Sub nudY_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudY.ValueChanged
        If Loading Then Return
        MyBarcode.Y = nudY.Value
        GestisciLabelText()
    End Sub

    Private Sub nudHeight_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles nudHeight.ValueChanged
        If Loading Then Return
        MyBarcode.Height = nudHeight.Value
        GestisciLabelText()
    End Sub

    Private Sub txtTesto_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtTesto.TextChanged
        If Loading Then Return
        MyBarcode.Content = txtTesto.Text
        GestisciLabelText()
    End Sub

    ''' <summary>
    ''' Jumps to the first macro whose text, with "@[" removed, starts with the typed key, ignoring
    ''' case; it does not check Loading.
    ''' </summary>
    Private Sub sycbMacro_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cbMacro.KeyPress

        For c As Integer = 0 To cbMacro.Items.Count - 1
            If CType(cbMacro.Items(c), Common.stMacro).ToString.Replace("@[", "").ToLower.StartsWith(e.KeyChar.ToString.ToLower) Then
                cbMacro.SelectedItem = cbMacro.Items(c)
                GestisciLabelText()
                Exit For
            End If
        Next
    End Sub

    Private Sub sycbCodifica_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbCodifica.SelectedValueChanged
        If Loading Then Return
        If cbCodifica.SelectedItem IsNot Nothing Then
            MyBarcode.BarcodeType = cbCodifica.SelectedItem
            Dim _barcodeMaxLength As Integer = Common.GetBarcodeMaxLength(MyBarcode.BarcodeType)
            ' Shortening txtTesto.Text raises TextChanged, which stores the shortened content. For
            ' example, a 15-character text with a maximum of 13 keeps its first 13 characters.
            If txtTesto.Text.Length > _barcodeMaxLength Then txtTesto.Text = txtTesto.Text.Substring(0, _barcodeMaxLength)
            txtTesto.MaxLength = _barcodeMaxLength
        End If
        GestisciLabelText()
    End Sub

    Private Sub sycbLabelPos_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbLabelPos.SelectedValueChanged
        If Loading Then Return
        ' The position is stored only while a text label exists; otherwise the choice is ignored.
        If MyBarcode.TextLabel IsNot Nothing Then
            MyBarcode.TextLabelPosition = cbLabelPos.SelectedItem
        End If
        GestisciLabelText()
    End Sub
#End Region

    Private Sub btnStrutturaEAN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStrutturaEAN.Click
        Using _Form As New FormBarcodeStructureNew(Common.Macros)
        _Form.ContentStructure = MyBarcode.ContentStructure
        ' Content comes from the dialog's preview text; setting txtTesto afterwards fires
        ' TextChanged, which resyncs the label.
        If _Form.ShowDialog() = Windows.Forms.DialogResult.OK Then
            MyBarcode.Content = _Form.lblBarcodePreview.Text
            MyBarcode.ContentStructure = _Form.ContentStructure
            txtTesto.Text = MyBarcode.Content
        End If
        End Using
    End Sub

    Private Sub nudDensity_ValueChanged(sender As System.Object, e As System.EventArgs) Handles nudDensity.ValueChanged
        If Loading Then Return
        MyBarcode.ExpandFactor = nudDensity.Value
        GestisciLabelText()
    End Sub


    Private Sub chkReadable_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkReadable.CheckedChanged
        If Loading Then Return
        MyBarcode.HumanReadable = chkReadable.Checked
        GestisciLabelText()
    End Sub

    Private Sub cmdPFont_Click(sender As System.Object, e As System.EventArgs) Handles cmdPFont.Click
        If MyBarcode.TextLabel Is Nothing Then Return
        ' The font is kept in the range 0 to 4 by the plus and minus buttons.
        If MyBarcode.TextLabel.Font = 4 Then Return
        MyBarcode.TextLabel.Font += 1
        GestisciLabelText()
    End Sub

    Private Sub cmdMFont_Click(sender As System.Object, e As System.EventArgs) Handles cmdMFont.Click
        If MyBarcode.TextLabel Is Nothing Then Return
        If MyBarcode.TextLabel.Font = 0 Then Return
        MyBarcode.TextLabel.Font -= 1
        GestisciLabelText()
    End Sub

    Private Sub chkUseSpaces_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkUseSpaces.CheckedChanged
        If Loading Then Return
        ' Setting Checked here raises this handler again, which stores False before this call
        ' stores it too.
        If MyBarcode.TextLabel Is Nothing Then chkUseSpaces.Checked = False
        If String.IsNullOrEmpty(MyBarcode.Content) Then chkUseSpaces.Checked = False
        MyBarcode.UseSpaces = chkUseSpaces.Checked
        GestisciLabelText()
    End Sub


    Private Sub ULabelBarcode_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ' Control texts are translated only when a language set is loaded.
        If Languages IsNot Nothing Then Languages.SelectedLanguage.CercaControlli(Me)
    End Sub

    Private Sub cmdAddMacro_Click(sender As System.Object, e As System.EventArgs) Handles cmdAddMacro.Click
        If cbMacro.SelectedItem Is Nothing Then Return
        ' Appending to the text fires TextChanged, which copies the new text into the barcode
        ' content.
        txtTesto.Text += CType(cbMacro.SelectedItem, Common.stMacro).Name
    End Sub
End Class
