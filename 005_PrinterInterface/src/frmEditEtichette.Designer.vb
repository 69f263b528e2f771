<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditEtichette
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditEtichette))
        Me.dgLista = New System.Windows.Forms.DataGridView
        Me.ColType = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColNome = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.ColCont = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.cmdClone = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdEdit = New System.Windows.Forms.Button
        Me.cmdNew = New System.Windows.Forms.Button
        Me.pnlLista = New System.Windows.Forms.Panel
        Me.SplitContainer3 = New System.Windows.Forms.SplitContainer
        Me.pnlHeaders = New System.Windows.Forms.Panel
        Me.lblModello = New SelraVio.UCGradientLabel
        Me.lblNomeEtichetta = New SelraVio.UCGradientLabel
        Me.UcGradientLabel2 = New SelraVio.UCGradientLabel
        Me.pnlMain = New System.Windows.Forms.TableLayoutPanel
        Me.UcLabelPreview1 = New PrinterInterface.UcLabelPreview
        Me.pnlButtonsTop = New System.Windows.Forms.FlowLayoutPanel
        Me.pnlZoom = New System.Windows.Forms.Panel
        Me.lblZoom = New System.Windows.Forms.Label
        Me.tbZoom = New System.Windows.Forms.TrackBar
        Me.pnlBottom = New System.Windows.Forms.SplitContainer
        Me.pnlSearch = New System.Windows.Forms.Panel
        Me.txtSearch = New SelraVio.SYTextBox
        Me.btnSearchEdit = New System.Windows.Forms.Button
        Me.UcGradientLabel1 = New SelraVio.UCGradientLabel
        Me.pnlButtonsBottom = New System.Windows.Forms.FlowLayoutPanel
        Me.rdbListLeft = New System.Windows.Forms.RadioButton
        Me.rdbListNone = New System.Windows.Forms.RadioButton
        Me.rdbListBottom = New System.Windows.Forms.RadioButton
        CType(Me.dgLista, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer3.Panel1.SuspendLayout()
        Me.SplitContainer3.SuspendLayout()
        Me.pnlHeaders.SuspendLayout()
        Me.pnlMain.SuspendLayout()
        Me.pnlButtonsTop.SuspendLayout()
        Me.pnlZoom.SuspendLayout()
        CType(Me.tbZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottom.Panel1.SuspendLayout()
        Me.pnlBottom.Panel2.SuspendLayout()
        Me.pnlBottom.SuspendLayout()
        Me.pnlSearch.SuspendLayout()
        Me.pnlButtonsBottom.SuspendLayout()
        Me.SuspendLayout()
        '
        'dgLista
        '
        Me.dgLista.AllowUserToAddRows = False
        Me.dgLista.AllowUserToDeleteRows = False
        Me.dgLista.AllowUserToOrderColumns = True
        Me.dgLista.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.dgLista.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.dgLista.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLista.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ColType, Me.ColNome, Me.ColCont})
        Me.dgLista.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgLista.Location = New System.Drawing.Point(0, 40)
        Me.dgLista.Margin = New System.Windows.Forms.Padding(0)
        Me.dgLista.MultiSelect = False
        Me.dgLista.Name = "dgLista"
        Me.dgLista.ReadOnly = True
        Me.dgLista.RowHeadersVisible = False
        Me.pnlMain.SetRowSpan(Me.dgLista, 3)
        Me.dgLista.RowTemplate.Height = 30
        Me.dgLista.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgLista.Size = New System.Drawing.Size(255, 650)
        Me.dgLista.TabIndex = 0
        '
        'ColType
        '
        Me.ColType.DataPropertyName = "ETI_TYPE"
        Me.ColType.HeaderText = ""
        Me.ColType.Name = "ColType"
        Me.ColType.ReadOnly = True
        Me.ColType.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.ColType.Width = 19
        '
        'ColNome
        '
        Me.ColNome.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ColNome.DataPropertyName = "ETI_NOME"
        Me.ColNome.HeaderText = "NAME"
        Me.ColNome.Name = "ColNome"
        Me.ColNome.ReadOnly = True
        '
        'ColCont
        '
        Me.ColCont.DataPropertyName = "ETI_CONTENUTO"
        Me.ColCont.HeaderText = "Content"
        Me.ColCont.Name = "ColCont"
        Me.ColCont.ReadOnly = True
        Me.ColCont.Visible = False
        '
        'cmdClone
        '
        Me.cmdClone.BackgroundImage = CType(resources.GetObject("cmdClone.BackgroundImage"), System.Drawing.Image)
        Me.cmdClone.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdClone.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdClone.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.cmdClone.FlatAppearance.BorderSize = 0
        Me.cmdClone.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gold
        Me.cmdClone.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdClone.Location = New System.Drawing.Point(177, 3)
        Me.cmdClone.Margin = New System.Windows.Forms.Padding(3, 3, 20, 3)
        Me.cmdClone.Name = "cmdClone"
        Me.cmdClone.Size = New System.Drawing.Size(35, 35)
        Me.cmdClone.TabIndex = 5
        Me.cmdClone.Tag = " "
        Me.cmdClone.Text = " "
        Me.cmdClone.UseVisualStyleBackColor = True
        Me.cmdClone.Visible = False
        '
        'cmdDelete
        '
        Me.cmdDelete.BackgroundImage = CType(resources.GetObject("cmdDelete.BackgroundImage"), System.Drawing.Image)
        Me.cmdDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdDelete.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdDelete.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.cmdDelete.FlatAppearance.BorderSize = 0
        Me.cmdDelete.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gold
        Me.cmdDelete.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdDelete.Location = New System.Drawing.Point(119, 3)
        Me.cmdDelete.Margin = New System.Windows.Forms.Padding(3, 3, 20, 3)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(35, 35)
        Me.cmdDelete.TabIndex = 2
        Me.cmdDelete.Tag = " "
        Me.cmdDelete.Text = " "
        Me.cmdDelete.UseVisualStyleBackColor = True
        '
        'cmdEdit
        '
        Me.cmdEdit.BackgroundImage = CType(resources.GetObject("cmdEdit.BackgroundImage"), System.Drawing.Image)
        Me.cmdEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdEdit.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdEdit.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.cmdEdit.FlatAppearance.BorderSize = 0
        Me.cmdEdit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gold
        Me.cmdEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdEdit.Location = New System.Drawing.Point(61, 3)
        Me.cmdEdit.Margin = New System.Windows.Forms.Padding(3, 3, 20, 3)
        Me.cmdEdit.Name = "cmdEdit"
        Me.cmdEdit.Size = New System.Drawing.Size(35, 35)
        Me.cmdEdit.TabIndex = 1
        Me.cmdEdit.Tag = " "
        Me.cmdEdit.Text = " "
        Me.cmdEdit.UseVisualStyleBackColor = True
        '
        'cmdNew
        '
        Me.cmdNew.BackgroundImage = CType(resources.GetObject("cmdNew.BackgroundImage"), System.Drawing.Image)
        Me.cmdNew.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdNew.Cursor = System.Windows.Forms.Cursors.Hand
        Me.cmdNew.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.cmdNew.FlatAppearance.BorderSize = 0
        Me.cmdNew.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gold
        Me.cmdNew.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmdNew.Location = New System.Drawing.Point(3, 3)
        Me.cmdNew.Margin = New System.Windows.Forms.Padding(3, 3, 20, 3)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(35, 35)
        Me.cmdNew.TabIndex = 0
        Me.cmdNew.Tag = " "
        Me.cmdNew.Text = " "
        Me.cmdNew.UseVisualStyleBackColor = True
        '
        'pnlLista
        '
        Me.pnlLista.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLista.Location = New System.Drawing.Point(0, 0)
        Me.pnlLista.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlLista.Name = "pnlLista"
        Me.pnlLista.Size = New System.Drawing.Size(238, 34)
        Me.pnlLista.TabIndex = 0
        '
        'SplitContainer3
        '
        Me.SplitContainer3.Location = New System.Drawing.Point(80, 564)
        Me.SplitContainer3.Name = "SplitContainer3"
        '
        'SplitContainer3.Panel1
        '
        Me.SplitContainer3.Panel1.Controls.Add(Me.pnlLista)
        Me.SplitContainer3.Size = New System.Drawing.Size(941, 34)
        Me.SplitContainer3.SplitterDistance = 238
        Me.SplitContainer3.TabIndex = 47
        '
        'pnlHeaders
        '
        Me.pnlMain.SetColumnSpan(Me.pnlHeaders, 2)
        Me.pnlHeaders.Controls.Add(Me.lblModello)
        Me.pnlHeaders.Controls.Add(Me.lblNomeEtichetta)
        Me.pnlHeaders.Controls.Add(Me.UcGradientLabel2)
        Me.pnlHeaders.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlHeaders.Location = New System.Drawing.Point(255, 40)
        Me.pnlHeaders.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlHeaders.Name = "pnlHeaders"
        Me.pnlHeaders.Size = New System.Drawing.Size(753, 30)
        Me.pnlHeaders.TabIndex = 48
        '
        'lblModello
        '
        Me.lblModello.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblModello.BorderColor = System.Drawing.Color.Transparent
        Me.lblModello.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblModello.BorderWidth = 0
        Me.lblModello.Caption = ""
        Me.lblModello.ColorFrom = System.Drawing.Color.FromArgb(CType(CType(3, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.lblModello.ColorTo = System.Drawing.Color.FromArgb(CType(CType(8, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.lblModello.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblModello.Location = New System.Drawing.Point(436, 0)
        Me.lblModello.Name = "lblModello"
        Me.lblModello.Padding = New System.Windows.Forms.Padding(50, 0, 10, 0)
        Me.lblModello.Size = New System.Drawing.Size(317, 29)
        Me.lblModello.TabIndex = 46
        Me.lblModello.Tag = "PRI014"
        Me.lblModello.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblModello.TextAlignment = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblNomeEtichetta
        '
        Me.lblNomeEtichetta.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNomeEtichetta.BorderColor = System.Drawing.Color.Transparent
        Me.lblNomeEtichetta.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNomeEtichetta.BorderWidth = 0
        Me.lblNomeEtichetta.Caption = ""
        Me.lblNomeEtichetta.ColorFrom = System.Drawing.Color.FromArgb(CType(CType(3, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.lblNomeEtichetta.ColorTo = System.Drawing.Color.FromArgb(CType(CType(8, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.lblNomeEtichetta.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblNomeEtichetta.Location = New System.Drawing.Point(111, 0)
        Me.lblNomeEtichetta.Name = "lblNomeEtichetta"
        Me.lblNomeEtichetta.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.lblNomeEtichetta.Size = New System.Drawing.Size(333, 29)
        Me.lblNomeEtichetta.TabIndex = 45
        Me.lblNomeEtichetta.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblNomeEtichetta.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UcGradientLabel2
        '
        Me.UcGradientLabel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.UcGradientLabel2.BorderColor = System.Drawing.Color.Transparent
        Me.UcGradientLabel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UcGradientLabel2.BorderWidth = 0
        Me.UcGradientLabel2.Caption = "Nome Etichetta:"
        Me.UcGradientLabel2.ColorFrom = System.Drawing.Color.FromArgb(CType(CType(3, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.UcGradientLabel2.ColorTo = System.Drawing.Color.FromArgb(CType(CType(8, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.UcGradientLabel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcGradientLabel2.Location = New System.Drawing.Point(0, 0)
        Me.UcGradientLabel2.Name = "UcGradientLabel2"
        Me.UcGradientLabel2.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.UcGradientLabel2.Size = New System.Drawing.Size(753, 30)
        Me.UcGradientLabel2.TabIndex = 41
        Me.UcGradientLabel2.Tag = "PRI013"
        Me.UcGradientLabel2.Text = "Nome Etichetta:"
        Me.UcGradientLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UcGradientLabel2.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlMain
        '
        Me.pnlMain.ColumnCount = 3
        Me.pnlMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 255.0!))
        Me.pnlMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 88.0!))
        Me.pnlMain.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle)
        Me.pnlMain.Controls.Add(Me.UcLabelPreview1, 1, 2)
        Me.pnlMain.Controls.Add(Me.dgLista, 0, 1)
        Me.pnlMain.Controls.Add(Me.pnlButtonsTop, 0, 0)
        Me.pnlMain.Controls.Add(Me.pnlZoom, 2, 0)
        Me.pnlMain.Controls.Add(Me.pnlHeaders, 1, 1)
        Me.pnlMain.Controls.Add(Me.pnlBottom, 0, 4)
        Me.pnlMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMain.Location = New System.Drawing.Point(0, 0)
        Me.pnlMain.Name = "pnlMain"
        Me.pnlMain.RowCount = 5
        Me.pnlMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.pnlMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 30.0!))
        Me.pnlMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 91.0!))
        Me.pnlMain.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 40.0!))
        Me.pnlMain.Size = New System.Drawing.Size(1008, 730)
        Me.pnlMain.TabIndex = 48
        '
        'UcLabelPreview1
        '
        Me.UcLabelPreview1.AutoSize = True
        Me.UcLabelPreview1.BackColor = System.Drawing.Color.Silver
        Me.UcLabelPreview1.BackgroundImage = CType(resources.GetObject("UcLabelPreview1.BackgroundImage"), System.Drawing.Image)
        Me.pnlMain.SetColumnSpan(Me.UcLabelPreview1, 2)
        Me.UcLabelPreview1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcLabelPreview1.Document = Nothing
        Me.UcLabelPreview1.Location = New System.Drawing.Point(255, 70)
        Me.UcLabelPreview1.Margin = New System.Windows.Forms.Padding(0)
        Me.UcLabelPreview1.Name = "UcLabelPreview1"
        Me.pnlMain.SetRowSpan(Me.UcLabelPreview1, 2)
        Me.UcLabelPreview1.SelectedItem = Nothing
        Me.UcLabelPreview1.Size = New System.Drawing.Size(753, 620)
        Me.UcLabelPreview1.Status = PrinterInterface.UcLabelPreview.enStatus.View
        Me.UcLabelPreview1.TabIndex = 53
        Me.UcLabelPreview1.Zoom = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'pnlButtonsTop
        '
        Me.pnlMain.SetColumnSpan(Me.pnlButtonsTop, 2)
        Me.pnlButtonsTop.Controls.Add(Me.cmdNew)
        Me.pnlButtonsTop.Controls.Add(Me.cmdEdit)
        Me.pnlButtonsTop.Controls.Add(Me.cmdDelete)
        Me.pnlButtonsTop.Controls.Add(Me.cmdClone)
        Me.pnlButtonsTop.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlButtonsTop.Location = New System.Drawing.Point(0, 0)
        Me.pnlButtonsTop.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlButtonsTop.Name = "pnlButtonsTop"
        Me.pnlButtonsTop.Size = New System.Drawing.Size(343, 40)
        Me.pnlButtonsTop.TabIndex = 51
        '
        'pnlZoom
        '
        Me.pnlZoom.BackColor = System.Drawing.Color.Transparent
        Me.pnlZoom.Controls.Add(Me.lblZoom)
        Me.pnlZoom.Controls.Add(Me.tbZoom)
        Me.pnlZoom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlZoom.Location = New System.Drawing.Point(343, 0)
        Me.pnlZoom.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlZoom.Name = "pnlZoom"
        Me.pnlZoom.Size = New System.Drawing.Size(665, 40)
        Me.pnlZoom.TabIndex = 43
        '
        'lblZoom
        '
        Me.lblZoom.AutoSize = True
        Me.lblZoom.Location = New System.Drawing.Point(3, 8)
        Me.lblZoom.Name = "lblZoom"
        Me.lblZoom.Size = New System.Drawing.Size(37, 13)
        Me.lblZoom.TabIndex = 7
        Me.lblZoom.Tag = "PRI030"
        Me.lblZoom.Text = "Zoom:"
        '
        'tbZoom
        '
        Me.tbZoom.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbZoom.AutoSize = False
        Me.tbZoom.BackColor = System.Drawing.Color.WhiteSmoke
        Me.tbZoom.Location = New System.Drawing.Point(39, 3)
        Me.tbZoom.Maximum = 60
        Me.tbZoom.Minimum = 1
        Me.tbZoom.Name = "tbZoom"
        Me.tbZoom.Size = New System.Drawing.Size(622, 32)
        Me.tbZoom.TabIndex = 6
        Me.tbZoom.Value = 13
        '
        'pnlBottom
        '
        Me.pnlMain.SetColumnSpan(Me.pnlBottom, 3)
        Me.pnlBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBottom.Location = New System.Drawing.Point(0, 690)
        Me.pnlBottom.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlBottom.Name = "pnlBottom"
        '
        'pnlBottom.Panel1
        '
        Me.pnlBottom.Panel1.Controls.Add(Me.pnlSearch)
        '
        'pnlBottom.Panel2
        '
        Me.pnlBottom.Panel2.Controls.Add(Me.pnlButtonsBottom)
        Me.pnlBottom.Size = New System.Drawing.Size(1008, 40)
        Me.pnlBottom.SplitterDistance = 200
        Me.pnlBottom.SplitterWidth = 15
        Me.pnlBottom.TabIndex = 54
        '
        'pnlSearch
        '
        Me.pnlSearch.Controls.Add(Me.txtSearch)
        Me.pnlSearch.Controls.Add(Me.btnSearchEdit)
        Me.pnlSearch.Controls.Add(Me.UcGradientLabel1)
        Me.pnlSearch.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlSearch.Location = New System.Drawing.Point(0, 0)
        Me.pnlSearch.Margin = New System.Windows.Forms.Padding(1)
        Me.pnlSearch.Name = "pnlSearch"
        Me.pnlSearch.Size = New System.Drawing.Size(200, 40)
        Me.pnlSearch.TabIndex = 49
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.BackColor = System.Drawing.SystemColors.Window
        Me.txtSearch.ContentType = SelraVio.SYTextBox.enContentType.Numeric
        Me.txtSearch.EnableFocusBackColor = True
        Me.txtSearch.ErrorColor = System.Drawing.Color.Salmon
        Me.txtSearch.FocusBackColor = System.Drawing.Color.Yellow
        Me.txtSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(48, 2)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(111, 35)
        Me.txtSearch.TabIndex = 0
        '
        'btnSearchEdit
        '
        Me.btnSearchEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearchEdit.BackColor = System.Drawing.Color.RoyalBlue
        Me.btnSearchEdit.BackgroundImage = CType(resources.GetObject("btnSearchEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnSearchEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.btnSearchEdit.FlatAppearance.BorderSize = 0
        Me.btnSearchEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearchEdit.Location = New System.Drawing.Point(160, -1)
        Me.btnSearchEdit.Name = "btnSearchEdit"
        Me.btnSearchEdit.Size = New System.Drawing.Size(39, 39)
        Me.btnSearchEdit.TabIndex = 10
        Me.btnSearchEdit.UseVisualStyleBackColor = False
        '
        'UcGradientLabel1
        '
        Me.UcGradientLabel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.UcGradientLabel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.UcGradientLabel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UcGradientLabel1.BorderWidth = 1
        Me.UcGradientLabel1.Caption = "Cerca:"
        Me.UcGradientLabel1.ColorFrom = System.Drawing.Color.FromArgb(CType(CType(3, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.UcGradientLabel1.ColorTo = System.Drawing.Color.FromArgb(CType(CType(8, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.UcGradientLabel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcGradientLabel1.Location = New System.Drawing.Point(0, 0)
        Me.UcGradientLabel1.Name = "UcGradientLabel1"
        Me.UcGradientLabel1.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.UcGradientLabel1.Size = New System.Drawing.Size(200, 40)
        Me.UcGradientLabel1.TabIndex = 8
        Me.UcGradientLabel1.Tag = "PRI001"
        Me.UcGradientLabel1.Text = "Cerca:"
        Me.UcGradientLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UcGradientLabel1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlButtonsBottom
        '
        Me.pnlButtonsBottom.Controls.Add(Me.rdbListLeft)
        Me.pnlButtonsBottom.Controls.Add(Me.rdbListNone)
        Me.pnlButtonsBottom.Controls.Add(Me.rdbListBottom)
        Me.pnlButtonsBottom.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlButtonsBottom.FlowDirection = System.Windows.Forms.FlowDirection.RightToLeft
        Me.pnlButtonsBottom.Location = New System.Drawing.Point(0, 0)
        Me.pnlButtonsBottom.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlButtonsBottom.Name = "pnlButtonsBottom"
        Me.pnlButtonsBottom.Size = New System.Drawing.Size(793, 40)
        Me.pnlButtonsBottom.TabIndex = 50
        '
        'rdbListLeft
        '
        Me.rdbListLeft.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdbListLeft.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdbListLeft.CheckAlign = System.Drawing.ContentAlignment.TopRight
        Me.rdbListLeft.Checked = True
        Me.rdbListLeft.Image = CType(resources.GetObject("rdbListLeft.Image"), System.Drawing.Image)
        Me.rdbListLeft.Location = New System.Drawing.Point(751, 0)
        Me.rdbListLeft.Margin = New System.Windows.Forms.Padding(10, 0, 3, 0)
        Me.rdbListLeft.Name = "rdbListLeft"
        Me.rdbListLeft.Size = New System.Drawing.Size(39, 39)
        Me.rdbListLeft.TabIndex = 1
        Me.rdbListLeft.TabStop = True
        Me.rdbListLeft.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.rdbListLeft.UseVisualStyleBackColor = True
        '
        'rdbListNone
        '
        Me.rdbListNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdbListNone.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdbListNone.CheckAlign = System.Drawing.ContentAlignment.TopRight
        Me.rdbListNone.Image = CType(resources.GetObject("rdbListNone.Image"), System.Drawing.Image)
        Me.rdbListNone.Location = New System.Drawing.Point(699, 0)
        Me.rdbListNone.Margin = New System.Windows.Forms.Padding(10, 0, 3, 0)
        Me.rdbListNone.Name = "rdbListNone"
        Me.rdbListNone.Size = New System.Drawing.Size(39, 39)
        Me.rdbListNone.TabIndex = 3
        Me.rdbListNone.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.rdbListNone.UseVisualStyleBackColor = True
        '
        'rdbListBottom
        '
        Me.rdbListBottom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdbListBottom.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdbListBottom.CheckAlign = System.Drawing.ContentAlignment.TopRight
        Me.rdbListBottom.Image = CType(resources.GetObject("rdbListBottom.Image"), System.Drawing.Image)
        Me.rdbListBottom.Location = New System.Drawing.Point(647, 0)
        Me.rdbListBottom.Margin = New System.Windows.Forms.Padding(10, 0, 3, 0)
        Me.rdbListBottom.Name = "rdbListBottom"
        Me.rdbListBottom.Size = New System.Drawing.Size(39, 39)
        Me.rdbListBottom.TabIndex = 2
        Me.rdbListBottom.TextAlign = System.Drawing.ContentAlignment.BottomRight
        Me.rdbListBottom.UseVisualStyleBackColor = True
        '
        'frmEditEtichette
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 730)
        Me.Controls.Add(Me.pnlMain)
        Me.Controls.Add(Me.SplitContainer3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEditEtichette"
        Me.Text = "Label Editor"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.dgLista, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer3.Panel1.ResumeLayout(False)
        Me.SplitContainer3.ResumeLayout(False)
        Me.pnlHeaders.ResumeLayout(False)
        Me.pnlMain.ResumeLayout(False)
        Me.pnlMain.PerformLayout()
        Me.pnlButtonsTop.ResumeLayout(False)
        Me.pnlZoom.ResumeLayout(False)
        Me.pnlZoom.PerformLayout()
        CType(Me.tbZoom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottom.Panel1.ResumeLayout(False)
        Me.pnlBottom.Panel2.ResumeLayout(False)
        Me.pnlBottom.ResumeLayout(False)
        Me.pnlSearch.ResumeLayout(False)
        Me.pnlSearch.PerformLayout()
        Me.pnlButtonsBottom.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents dgLista As System.Windows.Forms.DataGridView
    Friend WithEvents cmdClone As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdEdit As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents pnlLista As System.Windows.Forms.Panel
    Friend WithEvents UcGradientLabel2 As SelraVio.UCGradientLabel
    Friend WithEvents lblNomeEtichetta As SelraVio.UCGradientLabel
    Friend WithEvents lblModello As SelraVio.UCGradientLabel
    Friend WithEvents SplitContainer3 As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlHeaders As System.Windows.Forms.Panel
    Friend WithEvents pnlMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlSearch As System.Windows.Forms.Panel
    Friend WithEvents txtSearch As SelraVio.SYTextBox
    Friend WithEvents btnSearchEdit As System.Windows.Forms.Button
    Friend WithEvents UcGradientLabel1 As SelraVio.UCGradientLabel
    Friend WithEvents rdbListLeft As System.Windows.Forms.RadioButton
    Friend WithEvents rdbListBottom As System.Windows.Forms.RadioButton
    Friend WithEvents rdbListNone As System.Windows.Forms.RadioButton
    Friend WithEvents pnlButtonsTop As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents UcLabelPreview1 As PrinterInterface.UcLabelPreview
    Friend WithEvents pnlZoom As System.Windows.Forms.Panel
    Friend WithEvents lblZoom As System.Windows.Forms.Label
    Friend WithEvents tbZoom As System.Windows.Forms.TrackBar
    Friend WithEvents pnlBottom As System.Windows.Forms.SplitContainer
    Friend WithEvents pnlButtonsBottom As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents ColType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColNome As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ColCont As System.Windows.Forms.DataGridViewTextBoxColumn
End Class
