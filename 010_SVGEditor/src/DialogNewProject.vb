''' <summary>
''' Modal form that collects a name, page size and color mode for a new document, builds an
''' SVGDocument from them when OK is pressed, and exposes it with the chosen color type through
''' read-only properties. The constructor fills the color list from personalization flags and clamps
''' the size inputs before the form loads. Load then translates captions and shows the millimeter
''' size, which is refreshed whenever either spinner changes. Callers should read Project and Colors
''' only after DialogResult.OK, since Cancel leaves Project as Nothing.
''' </summary>
Public Class DialogNewProject

#Region "Declarations"
    Private _project As SVGDocument = Nothing
    Private _colors As Common.eColorType = Common.eColorType.RGB

    Public ReadOnly Property Project As SVGDocument
        Get
            Return _project
        End Get
    End Property

    Public ReadOnly Property Colors As Common.eColorType
        Get
            Return _colors
        End Get
    End Property
#End Region

#Region "Main Functions"
    Public Sub New()
        InitializeComponent()
        LoadColors()
        ' A zero maximum in personalization means no limit, so the designer's maximum is kept.
        If Personalization.EditorMaxPaperSize.Width <> 0 Then nudWidth.Maximum = Personalization.EditorMaxPaperSize.Width
        If Personalization.EditorMaxPaperSize.Height <> 0 Then nudHeight.Maximum = Personalization.EditorMaxPaperSize.Height
        ' The default is capped at Maximum because NumericUpDown rejects a higher Value; e.g. a
        ' default width of 5000 with a maximum of 3000 gives 3000.
        nudWidth.Value = If(Personalization.DefaultDocumentSize.Width <= nudWidth.Maximum, Personalization.DefaultDocumentSize.Width, nudWidth.Maximum)
        nudHeight.Value = If(Personalization.DefaultDocumentSize.Height <= nudHeight.Maximum, Personalization.DefaultDocumentSize.Height, nudHeight.Maximum)
    End Sub

    Private Sub RefreshLanguage()
        DictionaryLanguage.TranslateAll(Me)
    End Sub
    Private Sub LoadColors()
        ddlColors.Items.Clear()
        ' Rows are added only for enabled modes, so the list can be empty or start at any mode.
        ' The codes 0 to 2 must match the Select Case in btnOK_Click.
        Dim dt As New DataTable
        dt.Columns.Add("Code")
        dt.Columns.Add("Description")
        If Personalization.UserColorRGB Then
            Dim dr As DataRow = dt.NewRow()
            dr("Code") = 0
            dr("Description") = DictionaryLanguage.MultiLanguage("SVG014", "RGB")
            dt.Rows.Add(dr)
        End If
        If Personalization.UseColorGrayscale Then
            Dim dr As DataRow = dt.NewRow()
            dr("Code") = 1
            dr("Description") = DictionaryLanguage.MultiLanguage("SVG015", "Grayscale")
            dt.Rows.Add(dr)
        End If
        If Personalization.UseColorBlackWhite Then
            Dim dr As DataRow = dt.NewRow()
            dr("Code") = 2
            dr("Description") = DictionaryLanguage.MultiLanguage("SVG016", "Black & White")
            dt.Rows.Add(dr)
        End If
        ddlColors.DisplayMember = "Description"
        ddlColors.ValueMember = "Code"
        ddlColors.DataSource = dt
        ' With no modes enabled the list stays empty and nothing is selected.
        If ddlColors.Items.Count > 0 Then
            ddlColors.SelectedIndex = 0
        End If
    End Sub
    Private Sub RefreshValues()
        Dim w As Decimal = Common.Convert_PixelMillimeter(nudWidth.Value)
        Dim h As Decimal = Common.Convert_PixelMillimeter(nudHeight.Value)
        lblMillimeters.Text = String.Format("{0} x {1} mm", Decimal.Round(w, 2), Decimal.Round(h, 2))
    End Sub
#End Region

#Region "Controls"
    Private Sub DialogNewProject_Load(sender As Object, e As EventArgs) Handles Me.Load
        RefreshLanguage()
        RefreshValues()
    End Sub
    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub
    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' The decimal spinner values are narrowed to the integer Size, and the trimmed name may be
        ' empty.
        _project = New SVGDocument(txtName.Text.Trim, New Size(nudWidth.Value, nudHeight.Value))
        ' The Code column was created without a type, so it holds text that is matched to 0 to 2
        ' through implicit conversion.
        Select Case ddlColors.SelectedValue
            Case 0
                _colors = Common.eColorType.RGB
            Case 1
                _colors = Common.eColorType.Grayscale
            Case 2
                _colors = Common.eColorType.Black_White
        End Select
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub
    Private Sub nud_ValueChanged(sender As Object, e As EventArgs) Handles nudWidth.ValueChanged, nudHeight.ValueChanged
        RefreshValues()
    End Sub
#End Region

End Class
