<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ULabelBarcode
    Inherits System.Windows.Forms.UserControl

    'UserControl 1 esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnStrutturaEAN = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.cmdMFont = New System.Windows.Forms.Button()
        Me.cmdPFont = New System.Windows.Forms.Button()
        Me.pnlFont = New System.Windows.Forms.Panel()
        Me.chkUseSpaces = New SelraVio.SYCheckBox()
        Me.cbLabelPos = New SelraVio.SYComboBox()
        Me.cbCodifica = New SelraVio.SYComboBox()
        Me.cbMacro = New SelraVio.SYComboBox()
        Me.chkReadable = New SelraVio.SYCheckBox()
        Me.nudDensity = New SelraVio.SYNumericUpDown()
        Me.txtTesto = New SelraVio.SYTextBox()
        Me.nudHeight = New SelraVio.SYNumericUpDown()
        Me.nudY = New SelraVio.SYNumericUpDown()
        Me.nudX = New SelraVio.SYNumericUpDown()
        Me.cmdAddMacro = New System.Windows.Forms.Button()
        Me.lblName = New SelraVio.UCGradientLabel()
        Me.pnlFont.SuspendLayout()
        CType(Me.nudDensity, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(4, 125)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Y:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(4, 60)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "X:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.Location = New System.Drawing.Point(116, 60)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(82, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Tag = "PRI034"
        Me.Label3.Text = "Altezza:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(4, 155)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(40, 13)
        Me.Label5.TabIndex = 14
        Me.Label5.Tag = "PRI087"
        Me.Label5.Text = "Macro:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(3, 242)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 13)
        Me.Label4.TabIndex = 17
        Me.Label4.Tag = "PRI038"
        Me.Label4.Text = "Testo:"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(4, 218)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 13)
        Me.Label6.TabIndex = 18
        Me.Label6.Tag = "PRI037"
        Me.Label6.Text = "Codifica:"
        '
        'btnStrutturaEAN
        '
        Me.btnStrutturaEAN.Location = New System.Drawing.Point(7, 309)
        Me.btnStrutturaEAN.Name = "btnStrutturaEAN"
        Me.btnStrutturaEAN.Size = New System.Drawing.Size(118, 54)
        Me.btnStrutturaEAN.TabIndex = 20
        Me.btnStrutturaEAN.Tag = "PRI039"
        Me.btnStrutturaEAN.Text = "Barcode Structure"
        Me.btnStrutturaEAN.UseVisualStyleBackColor = True
        '
        'Label7
        '
        Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label7.Location = New System.Drawing.Point(119, 125)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(79, 13)
        Me.Label7.TabIndex = 21
        Me.Label7.Tag = "PRI035"
        Me.Label7.Text = "Espansione:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdMFont
        '
        Me.cmdMFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdMFont.Location = New System.Drawing.Point(76, 3)
        Me.cmdMFont.Name = "cmdMFont"
        Me.cmdMFont.Size = New System.Drawing.Size(48, 36)
        Me.cmdMFont.TabIndex = 28
        Me.cmdMFont.Text = "-"
        Me.cmdMFont.UseVisualStyleBackColor = True
        '
        'cmdPFont
        '
        Me.cmdPFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPFont.Location = New System.Drawing.Point(11, 3)
        Me.cmdPFont.Name = "cmdPFont"
        Me.cmdPFont.Size = New System.Drawing.Size(48, 36)
        Me.cmdPFont.TabIndex = 27
        Me.cmdPFont.Text = "+"
        Me.cmdPFont.UseVisualStyleBackColor = True
        '
        'pnlFont
        '
        Me.pnlFont.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlFont.Controls.Add(Me.cmdMFont)
        Me.pnlFont.Controls.Add(Me.cmdPFont)
        Me.pnlFont.Controls.Add(Me.chkUseSpaces)
        Me.pnlFont.Location = New System.Drawing.Point(157, 309)
        Me.pnlFont.Name = "pnlFont"
        Me.pnlFont.Size = New System.Drawing.Size(140, 150)
        Me.pnlFont.TabIndex = 34
        '
        'chkUseSpaces
        '
        Me.chkUseSpaces.Location = New System.Drawing.Point(24, 85)
        Me.chkUseSpaces.Name = "chkUseSpaces"
        Me.chkUseSpaces.Size = New System.Drawing.Size(113, 16)
        Me.chkUseSpaces.TabIndex = 29
        Me.chkUseSpaces.Text = "( )"
        Me.chkUseSpaces.UseVisualStyleBackColor = True
        '
        'cbLabelPos
        '
        Me.cbLabelPos.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbLabelPos.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.None
        Me.cbLabelPos.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.None
        Me.cbLabelPos.AutoUpdateSearch = False
        Me.cbLabelPos.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbLabelPos.IsCaseSensitive = Nothing
        Me.cbLabelPos.Location = New System.Drawing.Point(189, 213)
        Me.cbLabelPos.Name = "cbLabelPos"
        Me.cbLabelPos.SelectedIndex = -1
        Me.cbLabelPos.SelectedItem = Nothing
        Me.cbLabelPos.SelectedText = ""
        Me.cbLabelPos.Size = New System.Drawing.Size(108, 21)
        Me.cbLabelPos.TabIndex = 33
        '
        'cbCodifica
        '
        Me.cbCodifica.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbCodifica.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.None
        Me.cbCodifica.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.None
        Me.cbCodifica.AutoUpdateSearch = False
        Me.cbCodifica.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCodifica.IsCaseSensitive = Nothing
        Me.cbCodifica.Location = New System.Drawing.Point(55, 213)
        Me.cbCodifica.Name = "cbCodifica"
        Me.cbCodifica.SelectedIndex = -1
        Me.cbCodifica.SelectedItem = Nothing
        Me.cbCodifica.SelectedText = ""
        Me.cbCodifica.Size = New System.Drawing.Size(128, 21)
        Me.cbCodifica.TabIndex = 32
        '
        'cbMacro
        '
        Me.cbMacro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbMacro.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.None
        Me.cbMacro.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.None
        Me.cbMacro.AutoUpdateSearch = False
        Me.cbMacro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMacro.IsCaseSensitive = Nothing
        Me.cbMacro.Location = New System.Drawing.Point(7, 171)
        Me.cbMacro.Name = "cbMacro"
        Me.cbMacro.SelectedIndex = -1
        Me.cbMacro.SelectedItem = Nothing
        Me.cbMacro.SelectedText = ""
        Me.cbMacro.Size = New System.Drawing.Size(249, 21)
        Me.cbMacro.TabIndex = 31
        '
        'chkReadable
        '
        Me.chkReadable.Location = New System.Drawing.Point(23, 394)
        Me.chkReadable.Name = "chkReadable"
        Me.chkReadable.Size = New System.Drawing.Size(128, 16)
        Me.chkReadable.TabIndex = 23
        Me.chkReadable.Tag = "PRI040"
        Me.chkReadable.Text = "Stampa Contenuto"
        Me.chkReadable.UseVisualStyleBackColor = True
        '
        'nudDensity
        '
        Me.nudDensity.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudDensity.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudDensity.Location = New System.Drawing.Point(204, 111)
        Me.nudDensity.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudDensity.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudDensity.Name = "nudDensity"
        Me.nudDensity.Size = New System.Drawing.Size(84, 35)
        Me.nudDensity.TabIndex = 22
        Me.nudDensity.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txtTesto
        '
        Me.txtTesto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtTesto.ContentType = SelraVio.SYTextBox.enContentType.All
        Me.txtTesto.EnableFocusBackColor = True
        Me.txtTesto.ErrorColor = System.Drawing.Color.Salmon
        Me.txtTesto.FocusBackColor = System.Drawing.Color.Yellow
        Me.txtTesto.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTesto.Location = New System.Drawing.Point(7, 258)
        Me.txtTesto.Name = "txtTesto"
        Me.txtTesto.Size = New System.Drawing.Size(281, 35)
        Me.txtTesto.TabIndex = 16
        '
        'nudHeight
        '
        Me.nudHeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudHeight.Location = New System.Drawing.Point(204, 46)
        Me.nudHeight.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.nudHeight.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudHeight.Name = "nudHeight"
        Me.nudHeight.Size = New System.Drawing.Size(84, 35)
        Me.nudHeight.TabIndex = 7
        Me.nudHeight.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'nudY
        '
        Me.nudY.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudY.Location = New System.Drawing.Point(27, 111)
        Me.nudY.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.nudY.Name = "nudY"
        Me.nudY.Size = New System.Drawing.Size(86, 35)
        Me.nudY.TabIndex = 4
        '
        'nudX
        '
        Me.nudX.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudX.Location = New System.Drawing.Point(27, 46)
        Me.nudX.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.nudX.Name = "nudX"
        Me.nudX.Size = New System.Drawing.Size(86, 35)
        Me.nudX.TabIndex = 5
        '
        'cmdAddMacro
        '
        Me.cmdAddMacro.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddMacro.BackgroundImage = My.Resources.Resources.download_manager
        Me.cmdAddMacro.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdAddMacro.Location = New System.Drawing.Point(262, 171)
        Me.cmdAddMacro.Name = "cmdAddMacro"
        Me.cmdAddMacro.Size = New System.Drawing.Size(35, 35)
        Me.cmdAddMacro.TabIndex = 35
        Me.cmdAddMacro.UseVisualStyleBackColor = True
        '
        'lblName
        '
        Me.lblName.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.lblName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblName.BorderWidth = 1
        Me.lblName.Caption = "UcGradientLabel1"
        Me.lblName.ColorFrom = System.Drawing.Color.FromArgb(CType(CType(3, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.lblName.ColorTo = System.Drawing.Color.FromArgb(CType(CType(8, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.lblName.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(0, 0)
        Me.lblName.Name = "lblName"
        Me.lblName.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.lblName.Size = New System.Drawing.Size(300, 43)
        Me.lblName.TabIndex = 36
        Me.lblName.Text = "UcGradientLabel1"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblName.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ULabelBarcode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.cmdAddMacro)
        Me.Controls.Add(Me.pnlFont)
        Me.Controls.Add(Me.cbLabelPos)
        Me.Controls.Add(Me.cbCodifica)
        Me.Controls.Add(Me.cbMacro)
        Me.Controls.Add(Me.chkReadable)
        Me.Controls.Add(Me.nudDensity)
        Me.Controls.Add(Me.btnStrutturaEAN)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtTesto)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.nudHeight)
        Me.Controls.Add(Me.nudY)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nudX)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label3)
        Me.Name = "ULabelBarcode"
        Me.Size = New System.Drawing.Size(300, 462)
        Me.pnlFont.ResumeLayout(False)
        CType(Me.nudDensity, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents nudY As SelraVio.SYNumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudX As SelraVio.SYNumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudHeight As SelraVio.SYNumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTesto As SelraVio.SYTextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnStrutturaEAN As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents nudDensity As SelraVio.SYNumericUpDown
    Friend WithEvents chkReadable As SelraVio.SYCheckBox
    Friend WithEvents cmdMFont As System.Windows.Forms.Button
    Friend WithEvents cmdPFont As System.Windows.Forms.Button
    Friend WithEvents chkUseSpaces As SelraVio.SYCheckBox
    Friend WithEvents cbMacro As SelraVio.SYComboBox
    Friend WithEvents cbCodifica As SelraVio.SYComboBox
    Friend WithEvents cbLabelPos As SelraVio.SYComboBox
    Friend WithEvents pnlFont As System.Windows.Forms.Panel
    Friend WithEvents cmdAddMacro As System.Windows.Forms.Button
    Friend WithEvents lblName As SelraVio.UCGradientLabel
End Class
