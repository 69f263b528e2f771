<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormAnagBase
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del dispose per pulire l'elenco dei componenti.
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormAnagBase))
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.pnlButtons = New System.Windows.Forms.Panel
        Me.btnUndo = New System.Windows.Forms.Button
        Me.btnSave = New System.Windows.Forms.Button
        Me.btnDelete = New System.Windows.Forms.Button
        Me.rdbListNone = New System.Windows.Forms.RadioButton
        Me.btnEdit = New System.Windows.Forms.Button
        Me.rdbListBottom = New System.Windows.Forms.RadioButton
        Me.btnNew = New System.Windows.Forms.Button
        Me.rdbListLeft = New System.Windows.Forms.RadioButton
        Me.pnlOkCancel = New System.Windows.Forms.Panel
        Me.btnCancel = New System.Windows.Forms.Button
        Me.btnOk = New System.Windows.Forms.Button
        Me.lblSepOkCancel = New System.Windows.Forms.Label
        Me.btnSearchEdit = New System.Windows.Forms.Button
        Me.dgLista = New System.Windows.Forms.DataGridView
        Me.SplitContainer1 = New System.Windows.Forms.SplitContainer
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.SplitContainer2 = New System.Windows.Forms.SplitContainer
        Me.totNew = New System.Windows.Forms.ToolTip(Me.components)
        Me.totEdit = New System.Windows.Forms.ToolTip(Me.components)
        Me.totDelete = New System.Windows.Forms.ToolTip(Me.components)
        Me.totSave = New System.Windows.Forms.ToolTip(Me.components)
        Me.totUndo = New System.Windows.Forms.ToolTip(Me.components)
        Me.txtSearch = New SelraVio.SYTextBox
        Me.UcGradientLabel1 = New SelraVio.UCGradientLabel
        Me.pnlLista = New System.Windows.Forms.Panel
        Me.pnlButtons.SuspendLayout()
        Me.pnlOkCancel.SuspendLayout()
        CType(Me.dgLista, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SplitContainer1.Panel1.SuspendLayout()
        Me.SplitContainer1.Panel2.SuspendLayout()
        Me.SplitContainer1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SplitContainer2.SuspendLayout()
        Me.pnlLista.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlButtons
        '
        Me.pnlButtons.BackColor = System.Drawing.Color.Transparent
        Me.pnlButtons.Controls.Add(Me.btnUndo)
        Me.pnlButtons.Controls.Add(Me.btnSave)
        Me.pnlButtons.Controls.Add(Me.btnDelete)
        Me.pnlButtons.Controls.Add(Me.rdbListNone)
        Me.pnlButtons.Controls.Add(Me.btnEdit)
        Me.pnlButtons.Controls.Add(Me.rdbListBottom)
        Me.pnlButtons.Controls.Add(Me.btnNew)
        Me.pnlButtons.Controls.Add(Me.rdbListLeft)
        Me.pnlButtons.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlButtons.Location = New System.Drawing.Point(0, 0)
        Me.pnlButtons.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlButtons.Name = "pnlButtons"
        Me.pnlButtons.Size = New System.Drawing.Size(511, 35)
        Me.pnlButtons.TabIndex = 0
        '
        'btnUndo
        '
        Me.btnUndo.BackgroundImage = CType(resources.GetObject("btnUndo.BackgroundImage"), System.Drawing.Image)
        Me.btnUndo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnUndo.Enabled = False
        Me.btnUndo.Location = New System.Drawing.Point(146, 2)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(28, 26)
        Me.btnUndo.TabIndex = 4
        Me.btnUndo.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnSave.Enabled = False
        Me.btnSave.Location = New System.Drawing.Point(112, 2)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(28, 26)
        Me.btnSave.TabIndex = 3
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnDelete
        '
        Me.btnDelete.BackgroundImage = CType(resources.GetObject("btnDelete.BackgroundImage"), System.Drawing.Image)
        Me.btnDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnDelete.Location = New System.Drawing.Point(78, 2)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(28, 26)
        Me.btnDelete.TabIndex = 2
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'rdbListNone
        '
        Me.rdbListNone.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdbListNone.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdbListNone.Image = CType(resources.GetObject("rdbListNone.Image"), System.Drawing.Image)
        Me.rdbListNone.Location = New System.Drawing.Point(472, 2)
        Me.rdbListNone.Name = "rdbListNone"
        Me.rdbListNone.Size = New System.Drawing.Size(27, 26)
        Me.rdbListNone.TabIndex = 3
        Me.rdbListNone.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdbListNone.UseVisualStyleBackColor = True
        '
        'btnEdit
        '
        Me.btnEdit.BackgroundImage = CType(resources.GetObject("btnEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnEdit.Location = New System.Drawing.Point(44, 2)
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Size = New System.Drawing.Size(28, 26)
        Me.btnEdit.TabIndex = 1
        Me.btnEdit.UseVisualStyleBackColor = True
        '
        'rdbListBottom
        '
        Me.rdbListBottom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdbListBottom.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdbListBottom.Image = CType(resources.GetObject("rdbListBottom.Image"), System.Drawing.Image)
        Me.rdbListBottom.Location = New System.Drawing.Point(440, 2)
        Me.rdbListBottom.Name = "rdbListBottom"
        Me.rdbListBottom.Size = New System.Drawing.Size(27, 26)
        Me.rdbListBottom.TabIndex = 2
        Me.rdbListBottom.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdbListBottom.UseVisualStyleBackColor = True
        '
        'btnNew
        '
        Me.btnNew.BackgroundImage = CType(resources.GetObject("btnNew.BackgroundImage"), System.Drawing.Image)
        Me.btnNew.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnNew.Location = New System.Drawing.Point(10, 2)
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(28, 26)
        Me.btnNew.TabIndex = 0
        Me.btnNew.UseVisualStyleBackColor = True
        '
        'rdbListLeft
        '
        Me.rdbListLeft.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.rdbListLeft.Appearance = System.Windows.Forms.Appearance.Button
        Me.rdbListLeft.Checked = True
        Me.rdbListLeft.Image = CType(resources.GetObject("rdbListLeft.Image"), System.Drawing.Image)
        Me.rdbListLeft.Location = New System.Drawing.Point(408, 2)
        Me.rdbListLeft.Name = "rdbListLeft"
        Me.rdbListLeft.Size = New System.Drawing.Size(27, 26)
        Me.rdbListLeft.TabIndex = 1
        Me.rdbListLeft.TabStop = True
        Me.rdbListLeft.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.rdbListLeft.UseVisualStyleBackColor = True
        '
        'pnlOkCancel
        '
        Me.pnlOkCancel.Controls.Add(Me.btnCancel)
        Me.pnlOkCancel.Controls.Add(Me.btnOk)
        Me.pnlOkCancel.Controls.Add(Me.lblSepOkCancel)
        Me.pnlOkCancel.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlOkCancel.Location = New System.Drawing.Point(0, 495)
        Me.pnlOkCancel.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlOkCancel.Name = "pnlOkCancel"
        Me.pnlOkCancel.Size = New System.Drawing.Size(511, 35)
        Me.pnlOkCancel.TabIndex = 11
        Me.pnlOkCancel.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Location = New System.Drawing.Point(430, 7)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(75, 23)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Text = "Annulla"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.Location = New System.Drawing.Point(348, 7)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(75, 23)
        Me.btnOk.TabIndex = 11
        Me.btnOk.Text = "Ok"
        Me.btnOk.UseVisualStyleBackColor = True
        '
        'lblSepOkCancel
        '
        Me.lblSepOkCancel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSepOkCancel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSepOkCancel.Location = New System.Drawing.Point(4, 3)
        Me.lblSepOkCancel.Name = "lblSepOkCancel"
        Me.lblSepOkCancel.Size = New System.Drawing.Size(501, 1)
        Me.lblSepOkCancel.TabIndex = 10
        '
        'btnSearchEdit
        '
        Me.btnSearchEdit.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSearchEdit.BackgroundImage = CType(resources.GetObject("btnSearchEdit.BackgroundImage"), System.Drawing.Image)
        Me.btnSearchEdit.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnSearchEdit.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSearchEdit.Location = New System.Drawing.Point(232, 1)
        Me.btnSearchEdit.Name = "btnSearchEdit"
        Me.btnSearchEdit.Size = New System.Drawing.Size(22, 22)
        Me.btnSearchEdit.TabIndex = 10
        Me.btnSearchEdit.UseVisualStyleBackColor = True
        '
        'dgLista
        '
        Me.dgLista.AllowUserToAddRows = False
        Me.dgLista.AllowUserToDeleteRows = False
        Me.dgLista.AllowUserToOrderColumns = True
        Me.dgLista.AllowUserToResizeRows = False
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.FromArgb(CType(CType(215, Byte), Integer), CType(CType(228, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.dgLista.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dgLista.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgLista.Dock = System.Windows.Forms.DockStyle.Fill
        Me.dgLista.Location = New System.Drawing.Point(0, 0)
        Me.dgLista.Margin = New System.Windows.Forms.Padding(0)
        Me.dgLista.MultiSelect = False
        Me.dgLista.Name = "dgLista"
        Me.dgLista.ReadOnly = True
        Me.dgLista.RowHeadersVisible = False
        Me.dgLista.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dgLista.Size = New System.Drawing.Size(255, 506)
        Me.dgLista.TabIndex = 0
        '
        'SplitContainer1
        '
        Me.SplitContainer1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer1.Location = New System.Drawing.Point(0, 0)
        Me.SplitContainer1.Name = "SplitContainer1"
        '
        'SplitContainer1.Panel1
        '
        Me.SplitContainer1.Panel1.Controls.Add(Me.pnlLista)
        '
        'SplitContainer1.Panel2
        '
        Me.SplitContainer1.Panel2.Controls.Add(Me.SplitContainer2)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlOkCancel)
        Me.SplitContainer1.Panel2.Controls.Add(Me.pnlButtons)
        Me.SplitContainer1.Size = New System.Drawing.Size(767, 530)
        Me.SplitContainer1.SplitterDistance = 255
        Me.SplitContainer1.SplitterWidth = 1
        Me.SplitContainer1.TabIndex = 4
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.txtSearch)
        Me.Panel1.Controls.Add(Me.btnSearchEdit)
        Me.Panel1.Controls.Add(Me.UcGradientLabel1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Location = New System.Drawing.Point(0, 506)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(255, 24)
        Me.Panel1.TabIndex = 0
        '
        'SplitContainer2
        '
        Me.SplitContainer2.BackColor = System.Drawing.Color.Transparent
        Me.SplitContainer2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.SplitContainer2.Location = New System.Drawing.Point(0, 35)
        Me.SplitContainer2.Name = "SplitContainer2"
        Me.SplitContainer2.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.SplitContainer2.Panel2Collapsed = True
        Me.SplitContainer2.Size = New System.Drawing.Size(511, 460)
        Me.SplitContainer2.SplitterDistance = 266
        Me.SplitContainer2.TabIndex = 0
        '
        'totNew
        '
        Me.totNew.AutomaticDelay = 0
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.BackColor = System.Drawing.SystemColors.Window
        Me.txtSearch.ContentType = SelraVio.SYTextBox.enContentType.Text
        Me.txtSearch.EnableFocusBackColor = True
        Me.txtSearch.ErrorColor = System.Drawing.Color.Salmon
        Me.txtSearch.FocusBackColor = System.Drawing.Color.Yellow
        Me.txtSearch.Location = New System.Drawing.Point(48, 2)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(183, 20)
        Me.txtSearch.TabIndex = 0
        '
        'UcGradientLabel1
        '
        Me.UcGradientLabel1.BackgroundImage = CType(resources.GetObject("UcGradientLabel1.BackgroundImage"), System.Drawing.Image)
        Me.UcGradientLabel1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.UcGradientLabel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UcGradientLabel1.Text = "Cerca:"
        Me.UcGradientLabel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcGradientLabel1.Location = New System.Drawing.Point(0, 0)
        Me.UcGradientLabel1.Name = "UcGradientLabel1"
        Me.UcGradientLabel1.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.UcGradientLabel1.Size = New System.Drawing.Size(255, 24)
        Me.UcGradientLabel1.TabIndex = 8
        Me.UcGradientLabel1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlLista
        '
        Me.pnlLista.Controls.Add(Me.dgLista)
        Me.pnlLista.Controls.Add(Me.Panel1)
        Me.pnlLista.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLista.Location = New System.Drawing.Point(0, 0)
        Me.pnlLista.Name = "pnlLista"
        Me.pnlLista.Size = New System.Drawing.Size(255, 530)
        Me.pnlLista.TabIndex = 0
        '
        'FormAnagBase
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(767, 530)
        Me.Controls.Add(Me.SplitContainer1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.Name = "frmAnagBase"
        Me.Text = "frmAnagBase"
        Me.pnlButtons.ResumeLayout(False)
        Me.pnlOkCancel.ResumeLayout(False)
        CType(Me.dgLista, System.ComponentModel.ISupportInitialize).EndInit()
        Me.SplitContainer1.Panel1.ResumeLayout(False)
        Me.SplitContainer1.Panel2.ResumeLayout(False)
        Me.SplitContainer1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.SplitContainer2.ResumeLayout(False)
        Me.pnlLista.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents rdbListNone As System.Windows.Forms.RadioButton
    Friend WithEvents rdbListBottom As System.Windows.Forms.RadioButton
    Friend WithEvents rdbListLeft As System.Windows.Forms.RadioButton
    Friend WithEvents txtSearch As SelraVio.SYTextBox
    Friend WithEvents UcGradientLabel1 As SelraVio.UCGradientLabel
    Friend WithEvents btnUndo As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnEdit As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Protected WithEvents SplitContainer2 As System.Windows.Forms.SplitContainer
    Friend WithEvents totNew As System.Windows.Forms.ToolTip
    Friend WithEvents totEdit As System.Windows.Forms.ToolTip
    Friend WithEvents totDelete As System.Windows.Forms.ToolTip
    Friend WithEvents totSave As System.Windows.Forms.ToolTip
    Friend WithEvents totUndo As System.Windows.Forms.ToolTip
    Friend WithEvents btnSearchEdit As System.Windows.Forms.Button
    Public WithEvents SplitContainer1 As System.Windows.Forms.SplitContainer
    Public WithEvents dgLista As System.Windows.Forms.DataGridView
    Friend WithEvents pnlOkCancel As System.Windows.Forms.Panel
    Friend WithEvents lblSepOkCancel As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlLista As System.Windows.Forms.Panel
End Class
