<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogQRcode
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogQRcode))
        Me.PanelOptimized1 = New SelraVio.PanelOptimized(Me.components)
        Me.nudMaxLen = New System.Windows.Forms.NumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lstQRCode = New System.Windows.Forms.ListView()
        Me.colField = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.txtPreview = New System.Windows.Forms.TextBox()
        Me.imgPreview = New System.Windows.Forms.PictureBox()
        Me.PanelOptimized2 = New SelraVio.PanelOptimized(Me.components)
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.pnlStaticText = New SelraVio.PanelOptimized(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtValue = New System.Windows.Forms.TextBox()
        Me.imgAddText = New System.Windows.Forms.PictureBox()
        Me.pnlMacro = New SelraVio.PanelOptimized(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ddlMacro = New System.Windows.Forms.ComboBox()
        Me.imgAddMacro = New System.Windows.Forms.PictureBox()
        Me.btnRemove = New System.Windows.Forms.Button()
        Me.btnMoveDown = New System.Windows.Forms.Button()
        Me.btnMoveUp = New System.Windows.Forms.Button()
        Me.PanelOptimized1.SuspendLayout()
        CType(Me.nudMaxLen, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel1.SuspendLayout()
        CType(Me.imgPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelOptimized2.SuspendLayout()
        Me.pnlStaticText.SuspendLayout()
        CType(Me.imgAddText, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMacro.SuspendLayout()
        CType(Me.imgAddMacro, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PanelOptimized1
        '
        Me.PanelOptimized1.Controls.Add(Me.btnRemove)
        Me.PanelOptimized1.Controls.Add(Me.btnMoveDown)
        Me.PanelOptimized1.Controls.Add(Me.btnMoveUp)
        Me.PanelOptimized1.Controls.Add(Me.nudMaxLen)
        Me.PanelOptimized1.Controls.Add(Me.Label4)
        Me.PanelOptimized1.Controls.Add(Me.Label3)
        Me.PanelOptimized1.Controls.Add(Me.lstQRCode)
        Me.PanelOptimized1.Controls.Add(Me.Panel1)
        Me.PanelOptimized1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelOptimized1.Location = New System.Drawing.Point(0, 109)
        Me.PanelOptimized1.Name = "PanelOptimized1"
        Me.PanelOptimized1.Size = New System.Drawing.Size(734, 469)
        Me.PanelOptimized1.TabIndex = 37
        '
        'nudMaxLen
        '
        Me.nudMaxLen.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudMaxLen.Location = New System.Drawing.Point(660, 34)
        Me.nudMaxLen.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.nudMaxLen.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudMaxLen.Name = "nudMaxLen"
        Me.nudMaxLen.Size = New System.Drawing.Size(65, 25)
        Me.nudMaxLen.TabIndex = 35
        Me.nudMaxLen.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.nudMaxLen.Value = New Decimal(New Integer() {100, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(463, 38)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(79, 17)
        Me.Label4.TabIndex = 29
        Me.Label4.Tag = "SVG051"
        Me.Label4.Text = "Max Lenght:"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(10, 15)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 17)
        Me.Label3.TabIndex = 30
        Me.Label3.Tag = ""
        Me.Label3.Text = "QR Code"
        '
        'lstQRCode
        '
        Me.lstQRCode.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lstQRCode.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.colField})
        Me.lstQRCode.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lstQRCode.FullRowSelect = True
        Me.lstQRCode.GridLines = True
        Me.lstQRCode.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lstQRCode.Location = New System.Drawing.Point(20, 38)
        Me.lstQRCode.Name = "lstQRCode"
        Me.lstQRCode.Size = New System.Drawing.Size(380, 421)
        Me.lstQRCode.TabIndex = 29
        Me.lstQRCode.UseCompatibleStateImageBehavior = False
        Me.lstQRCode.View = System.Windows.Forms.View.Details
        '
        'colField
        '
        Me.colField.Text = "Field"
        Me.colField.Width = 355
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.txtPreview)
        Me.Panel1.Controls.Add(Me.imgPreview)
        Me.Panel1.Location = New System.Drawing.Point(465, 65)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(260, 350)
        Me.Panel1.TabIndex = 34
        '
        'txtPreview
        '
        Me.txtPreview.BackColor = System.Drawing.Color.WhiteSmoke
        Me.txtPreview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPreview.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPreview.Location = New System.Drawing.Point(0, 250)
        Me.txtPreview.MaxLength = 500
        Me.txtPreview.Multiline = True
        Me.txtPreview.Name = "txtPreview"
        Me.txtPreview.ReadOnly = True
        Me.txtPreview.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtPreview.Size = New System.Drawing.Size(258, 98)
        Me.txtPreview.TabIndex = 33
        '
        'imgPreview
        '
        Me.imgPreview.BackColor = System.Drawing.Color.White
        Me.imgPreview.Dock = System.Windows.Forms.DockStyle.Top
        Me.imgPreview.Location = New System.Drawing.Point(0, 0)
        Me.imgPreview.Name = "imgPreview"
        Me.imgPreview.Size = New System.Drawing.Size(258, 250)
        Me.imgPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgPreview.TabIndex = 26
        Me.imgPreview.TabStop = False
        '
        'PanelOptimized2
        '
        Me.PanelOptimized2.Controls.Add(Me.btnOK)
        Me.PanelOptimized2.Controls.Add(Me.btnCancel)
        Me.PanelOptimized2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelOptimized2.Location = New System.Drawing.Point(0, 578)
        Me.PanelOptimized2.Name = "PanelOptimized2"
        Me.PanelOptimized2.Size = New System.Drawing.Size(734, 83)
        Me.PanelOptimized2.TabIndex = 38
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(604, 28)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(120, 45)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Tag = "SVG022"
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(478, 28)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(120, 45)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Tag = "SVG023"
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'pnlStaticText
        '
        Me.pnlStaticText.Controls.Add(Me.Label1)
        Me.pnlStaticText.Controls.Add(Me.txtValue)
        Me.pnlStaticText.Controls.Add(Me.imgAddText)
        Me.pnlStaticText.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlStaticText.Location = New System.Drawing.Point(0, 40)
        Me.pnlStaticText.Name = "pnlStaticText"
        Me.pnlStaticText.Size = New System.Drawing.Size(734, 69)
        Me.pnlStaticText.TabIndex = 36
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(10, 13)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(31, 17)
        Me.Label1.TabIndex = 22
        Me.Label1.Tag = "SVG032"
        Me.Label1.Text = "Text"
        '
        'txtValue
        '
        Me.txtValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtValue.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtValue.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtValue.Location = New System.Drawing.Point(218, 9)
        Me.txtValue.MaxLength = 500
        Me.txtValue.Multiline = True
        Me.txtValue.Name = "txtValue"
        Me.txtValue.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtValue.Size = New System.Drawing.Size(480, 53)
        Me.txtValue.TabIndex = 24
        '
        'imgAddText
        '
        Me.imgAddText.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgAddText.Image = CType(resources.GetObject("imgAddText.Image"), System.Drawing.Image)
        Me.imgAddText.Location = New System.Drawing.Point(698, 8)
        Me.imgAddText.Name = "imgAddText"
        Me.imgAddText.Size = New System.Drawing.Size(24, 24)
        Me.imgAddText.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgAddText.TabIndex = 32
        Me.imgAddText.TabStop = False
        '
        'pnlMacro
        '
        Me.pnlMacro.Controls.Add(Me.Label2)
        Me.pnlMacro.Controls.Add(Me.ddlMacro)
        Me.pnlMacro.Controls.Add(Me.imgAddMacro)
        Me.pnlMacro.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMacro.Location = New System.Drawing.Point(0, 0)
        Me.pnlMacro.Name = "pnlMacro"
        Me.pnlMacro.Size = New System.Drawing.Size(734, 40)
        Me.pnlMacro.TabIndex = 35
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(10, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(46, 17)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "Macro"
        '
        'ddlMacro
        '
        Me.ddlMacro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ddlMacro.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ddlMacro.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ddlMacro.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlMacro.FormattingEnabled = True
        Me.ddlMacro.Location = New System.Drawing.Point(219, 11)
        Me.ddlMacro.Name = "ddlMacro"
        Me.ddlMacro.Size = New System.Drawing.Size(479, 24)
        Me.ddlMacro.TabIndex = 25
        '
        'imgAddMacro
        '
        Me.imgAddMacro.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgAddMacro.Image = CType(resources.GetObject("imgAddMacro.Image"), System.Drawing.Image)
        Me.imgAddMacro.Location = New System.Drawing.Point(698, 11)
        Me.imgAddMacro.Name = "imgAddMacro"
        Me.imgAddMacro.Size = New System.Drawing.Size(24, 24)
        Me.imgAddMacro.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgAddMacro.TabIndex = 31
        Me.imgAddMacro.TabStop = False
        '
        'btnRemove
        '
        Me.btnRemove.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnRemove.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRemove.Image = CType(resources.GetObject("btnRemove.Image"), System.Drawing.Image)
        Me.btnRemove.Location = New System.Drawing.Point(405, 38)
        Me.btnRemove.Name = "btnRemove"
        Me.btnRemove.Size = New System.Drawing.Size(32, 32)
        Me.btnRemove.TabIndex = 43
        Me.btnRemove.Tag = ""
        Me.btnRemove.UseVisualStyleBackColor = True
        '
        'btnMoveDown
        '
        Me.btnMoveDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMoveDown.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMoveDown.Image = CType(resources.GetObject("btnMoveDown.Image"), System.Drawing.Image)
        Me.btnMoveDown.Location = New System.Drawing.Point(405, 126)
        Me.btnMoveDown.Name = "btnMoveDown"
        Me.btnMoveDown.Size = New System.Drawing.Size(32, 32)
        Me.btnMoveDown.TabIndex = 42
        Me.btnMoveDown.Tag = ""
        Me.btnMoveDown.UseVisualStyleBackColor = True
        '
        'btnMoveUp
        '
        Me.btnMoveUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnMoveUp.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMoveUp.Image = CType(resources.GetObject("btnMoveUp.Image"), System.Drawing.Image)
        Me.btnMoveUp.Location = New System.Drawing.Point(405, 91)
        Me.btnMoveUp.Name = "btnMoveUp"
        Me.btnMoveUp.Size = New System.Drawing.Size(32, 32)
        Me.btnMoveUp.TabIndex = 41
        Me.btnMoveUp.Tag = ""
        Me.btnMoveUp.UseVisualStyleBackColor = True
        '
        'DialogQRcode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(734, 661)
        Me.Controls.Add(Me.PanelOptimized1)
        Me.Controls.Add(Me.PanelOptimized2)
        Me.Controls.Add(Me.pnlStaticText)
        Me.Controls.Add(Me.pnlMacro)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogQRcode"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "QR Code"
        Me.PanelOptimized1.ResumeLayout(False)
        Me.PanelOptimized1.PerformLayout()
        CType(Me.nudMaxLen, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.imgPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelOptimized2.ResumeLayout(False)
        Me.pnlStaticText.ResumeLayout(False)
        Me.pnlStaticText.PerformLayout()
        CType(Me.imgAddText, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMacro.ResumeLayout(False)
        Me.pnlMacro.PerformLayout()
        CType(Me.imgAddMacro, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtValue As System.Windows.Forms.TextBox
    Friend WithEvents ddlMacro As System.Windows.Forms.ComboBox
    Friend WithEvents imgPreview As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lstQRCode As System.Windows.Forms.ListView
    Friend WithEvents colField As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents imgAddMacro As System.Windows.Forms.PictureBox
    Friend WithEvents imgAddText As System.Windows.Forms.PictureBox
    Friend WithEvents txtPreview As System.Windows.Forms.TextBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pnlMacro As SelraVio.PanelOptimized
    Friend WithEvents pnlStaticText As SelraVio.PanelOptimized
    Friend WithEvents PanelOptimized1 As SelraVio.PanelOptimized
    Friend WithEvents PanelOptimized2 As SelraVio.PanelOptimized
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nudMaxLen As System.Windows.Forms.NumericUpDown
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents btnMoveDown As System.Windows.Forms.Button
    Friend WithEvents btnMoveUp As System.Windows.Forms.Button
End Class
