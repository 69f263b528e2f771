<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ULabelText
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
    'Può essere modificata in Progettazione Windows Form.  Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    Me.nudY = New SelraVio.SYNumericUpDown()
    Me.Label2 = New System.Windows.Forms.Label()
    Me.nudX = New SelraVio.SYNumericUpDown()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.Label3 = New System.Windows.Forms.Label()
    Me.txtTesto = New SelraVio.SYTextBox()
    Me.Label4 = New System.Windows.Forms.Label()
    Me.Label5 = New System.Windows.Forms.Label()
    Me.Label6 = New System.Windows.Forms.Label()
    Me.Label7 = New System.Windows.Forms.Label()
    Me.nudStretchX = New SelraVio.SYNumericUpDown()
    Me.nudStretchY = New SelraVio.SYNumericUpDown()
    Me.Label8 = New System.Windows.Forms.Label()
    Me.btnStrutturaEAN = New System.Windows.Forms.Button()
    Me.lblMultilineWidth = New System.Windows.Forms.Label()
    Me.nudMultilineWidth = New SelraVio.SYNumericUpDown()
    Me.lblInterlinea = New System.Windows.Forms.Label()
    Me.nudInterlinea = New SelraVio.SYNumericUpDown()
    Me.Label9 = New System.Windows.Forms.Label()
    Me.cmdAddMacro = New System.Windows.Forms.Button()
    Me.chkMultiline = New SelraVio.SYCheckBox()
    Me.cbFont = New SelraVio.SYComboBox()
    Me.cbMacro = New SelraVio.SYComboBox()
    Me.cmdStruct = New System.Windows.Forms.Button()
    Me.lblName = New SelraVio.UCGradientLabel()
    CType(Me.nudY, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nudX, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nudStretchX, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nudStretchY, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nudMultilineWidth, System.ComponentModel.ISupportInitialize).BeginInit()
    CType(Me.nudInterlinea, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'nudY
    '
    Me.nudY.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.nudY.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.nudY.Location = New System.Drawing.Point(215, 267)
    Me.nudY.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
    Me.nudY.Name = "nudY"
    Me.nudY.Size = New System.Drawing.Size(70, 35)
    Me.nudY.TabIndex = 4
    '
    'Label2
    '
    Me.Label2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label2.Location = New System.Drawing.Point(192, 281)
    Me.Label2.Name = "Label2"
    Me.Label2.Size = New System.Drawing.Size(17, 13)
    Me.Label2.TabIndex = 3
    Me.Label2.Text = "Y:"
    Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'nudX
    '
    Me.nudX.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.nudX.Location = New System.Drawing.Point(99, 267)
    Me.nudX.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
    Me.nudX.Name = "nudX"
    Me.nudX.Size = New System.Drawing.Size(70, 35)
    Me.nudX.TabIndex = 5
    '
    'Label1
    '
    Me.Label1.Location = New System.Drawing.Point(76, 281)
    Me.Label1.Name = "Label1"
    Me.Label1.Size = New System.Drawing.Size(17, 13)
    Me.Label1.TabIndex = 2
    Me.Label1.Text = "X:"
    Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label3
    '
    Me.Label3.AutoSize = True
    Me.Label3.Location = New System.Drawing.Point(8, 196)
    Me.Label3.Name = "Label3"
    Me.Label3.Size = New System.Drawing.Size(31, 13)
    Me.Label3.TabIndex = 6
    Me.Label3.Tag = "PRI047"
    Me.Label3.Text = "Font:"
    '
    'txtTesto
    '
    Me.txtTesto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.txtTesto.ContentType = SelraVio.SYTextBox.enContentType.TextAndNumber
    Me.txtTesto.EnableFocusBackColor = True
    Me.txtTesto.ErrorColor = System.Drawing.Color.Salmon
    Me.txtTesto.FocusBackColor = System.Drawing.Color.Yellow
    Me.txtTesto.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.txtTesto.Location = New System.Drawing.Point(3, 119)
    Me.txtTesto.Name = "txtTesto"
    Me.txtTesto.Size = New System.Drawing.Size(294, 35)
    Me.txtTesto.TabIndex = 8
    '
    'Label4
    '
    Me.Label4.AutoSize = True
    Me.Label4.Location = New System.Drawing.Point(8, 103)
    Me.Label4.Name = "Label4"
    Me.Label4.Size = New System.Drawing.Size(40, 13)
    Me.Label4.TabIndex = 9
    Me.Label4.Tag = "PRI038"
    Me.Label4.Text = "Valore:"
    '
    'Label5
    '
    Me.Label5.Location = New System.Drawing.Point(8, 334)
    Me.Label5.Name = "Label5"
    Me.Label5.Size = New System.Drawing.Size(62, 13)
    Me.Label5.TabIndex = 11
    Me.Label5.Tag = "PRI035"
    Me.Label5.Text = "Estensione:"
    Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label6
    '
    Me.Label6.Location = New System.Drawing.Point(76, 334)
    Me.Label6.Name = "Label6"
    Me.Label6.Size = New System.Drawing.Size(17, 13)
    Me.Label6.TabIndex = 12
    Me.Label6.Text = "X:"
    Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'Label7
    '
    Me.Label7.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.Label7.Location = New System.Drawing.Point(192, 334)
    Me.Label7.Name = "Label7"
    Me.Label7.Size = New System.Drawing.Size(17, 13)
    Me.Label7.TabIndex = 12
    Me.Label7.Text = "Y:"
    Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
    '
    'nudStretchX
    '
    Me.nudStretchX.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.nudStretchX.Location = New System.Drawing.Point(99, 320)
    Me.nudStretchX.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
    Me.nudStretchX.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.nudStretchX.Name = "nudStretchX"
    Me.nudStretchX.Size = New System.Drawing.Size(70, 35)
    Me.nudStretchX.TabIndex = 5
    Me.nudStretchX.Value = New Decimal(New Integer() {1, 0, 0, 0})
    '
    'nudStretchY
    '
    Me.nudStretchY.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.nudStretchY.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.nudStretchY.Location = New System.Drawing.Point(215, 320)
    Me.nudStretchY.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
    Me.nudStretchY.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
    Me.nudStretchY.Name = "nudStretchY"
    Me.nudStretchY.Size = New System.Drawing.Size(70, 35)
    Me.nudStretchY.TabIndex = 5
    Me.nudStretchY.Value = New Decimal(New Integer() {1, 0, 0, 0})
    '
    'Label8
    '
    Me.Label8.AutoSize = True
    Me.Label8.Location = New System.Drawing.Point(8, 45)
    Me.Label8.Name = "Label8"
    Me.Label8.Size = New System.Drawing.Size(40, 13)
    Me.Label8.TabIndex = 15
    Me.Label8.Tag = "PRI087"
    Me.Label8.Text = "Macro:"
    '
    'btnStrutturaEAN
    '
    Me.btnStrutturaEAN.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.btnStrutturaEAN.Location = New System.Drawing.Point(225, 103)
    Me.btnStrutturaEAN.Name = "btnStrutturaEAN"
    Me.btnStrutturaEAN.Size = New System.Drawing.Size(10, 10)
    Me.btnStrutturaEAN.TabIndex = 21
    Me.btnStrutturaEAN.Tag = "PRI039"
    Me.btnStrutturaEAN.Text = "Structure"
    Me.btnStrutturaEAN.UseVisualStyleBackColor = True
    Me.btnStrutturaEAN.Visible = False
    '
    'lblMultilineWidth
    '
    Me.lblMultilineWidth.AutoSize = True
    Me.lblMultilineWidth.Location = New System.Drawing.Point(8, 436)
    Me.lblMultilineWidth.Name = "lblMultilineWidth"
    Me.lblMultilineWidth.Size = New System.Drawing.Size(59, 13)
    Me.lblMultilineWidth.TabIndex = 23
    Me.lblMultilineWidth.Tag = "PRI042"
    Me.lblMultilineWidth.Text = "Larghezza:"
    Me.lblMultilineWidth.Visible = False
    '
    'nudMultilineWidth
    '
    Me.nudMultilineWidth.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.nudMultilineWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.nudMultilineWidth.Location = New System.Drawing.Point(106, 422)
    Me.nudMultilineWidth.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
    Me.nudMultilineWidth.Name = "nudMultilineWidth"
    Me.nudMultilineWidth.Size = New System.Drawing.Size(179, 35)
    Me.nudMultilineWidth.TabIndex = 24
    Me.nudMultilineWidth.Value = New Decimal(New Integer() {200, 0, 0, 0})
    Me.nudMultilineWidth.Visible = False
    '
    'lblInterlinea
    '
    Me.lblInterlinea.AutoSize = True
    Me.lblInterlinea.Location = New System.Drawing.Point(8, 479)
    Me.lblInterlinea.Name = "lblInterlinea"
    Me.lblInterlinea.Size = New System.Drawing.Size(53, 13)
    Me.lblInterlinea.TabIndex = 25
    Me.lblInterlinea.Tag = "PRI054"
    Me.lblInterlinea.Text = "Interlinea:"
    Me.lblInterlinea.Visible = False
    '
    'nudInterlinea
    '
    Me.nudInterlinea.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.nudInterlinea.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.nudInterlinea.Location = New System.Drawing.Point(106, 465)
    Me.nudInterlinea.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
    Me.nudInterlinea.Minimum = New Decimal(New Integer() {999, 0, 0, -2147483648})
    Me.nudInterlinea.Name = "nudInterlinea"
    Me.nudInterlinea.Size = New System.Drawing.Size(179, 35)
    Me.nudInterlinea.TabIndex = 26
    Me.nudInterlinea.Visible = False
    '
    'Label9
    '
    Me.Label9.Location = New System.Drawing.Point(8, 281)
    Me.Label9.Name = "Label9"
    Me.Label9.Size = New System.Drawing.Size(62, 13)
    Me.Label9.TabIndex = 28
    Me.Label9.Tag = "PRI120"
    Me.Label9.Text = "Posizione:"
    Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    '
    'cmdAddMacro
    '
    Me.cmdAddMacro.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdAddMacro.BackgroundImage = My.Resources.Resources.download_manager
    Me.cmdAddMacro.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
    Me.cmdAddMacro.Location = New System.Drawing.Point(262, 70)
    Me.cmdAddMacro.Name = "cmdAddMacro"
    Me.cmdAddMacro.Size = New System.Drawing.Size(35, 35)
    Me.cmdAddMacro.TabIndex = 27
    Me.cmdAddMacro.UseVisualStyleBackColor = True
    '
    'chkMultiline
    '
    Me.chkMultiline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.chkMultiline.Location = New System.Drawing.Point(18, 382)
    Me.chkMultiline.Name = "chkMultiline"
    Me.chkMultiline.Size = New System.Drawing.Size(268, 16)
    Me.chkMultiline.TabIndex = 22
    Me.chkMultiline.Tag = "PRI048"
    Me.chkMultiline.Text = "Multiline"
    Me.chkMultiline.UseVisualStyleBackColor = True
    '
    'cbFont
    '
    Me.cbFont.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cbFont.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.None
    Me.cbFont.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.None
    Me.cbFont.AutoUpdateSearch = False
    Me.cbFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cbFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cbFont.IsCaseSensitive = Nothing
    Me.cbFont.Location = New System.Drawing.Point(3, 212)
    Me.cbFont.Name = "cbFont"
    Me.cbFont.SelectedIndex = -1
    Me.cbFont.SelectedItem = Nothing
    Me.cbFont.SelectedText = ""
    Me.cbFont.Size = New System.Drawing.Size(294, 25)
    Me.cbFont.TabIndex = 32
    '
    'cbMacro
    '
    Me.cbMacro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cbMacro.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.None
    Me.cbMacro.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.None
    Me.cbMacro.AutoUpdateSearch = False
    Me.cbMacro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.cbMacro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    Me.cbMacro.IsCaseSensitive = Nothing
    Me.cbMacro.Location = New System.Drawing.Point(11, 70)
    Me.cbMacro.Name = "cbMacro"
    Me.cbMacro.SelectedIndex = -1
    Me.cbMacro.SelectedItem = Nothing
    Me.cbMacro.SelectedText = ""
    Me.cbMacro.Size = New System.Drawing.Size(245, 21)
    Me.cbMacro.TabIndex = 33
    '
    'cmdStruct
    '
    Me.cmdStruct.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
    Me.cmdStruct.Location = New System.Drawing.Point(191, 160)
    Me.cmdStruct.Name = "cmdStruct"
    Me.cmdStruct.Size = New System.Drawing.Size(106, 24)
    Me.cmdStruct.TabIndex = 34
    Me.cmdStruct.Text = "Structure"
    Me.cmdStruct.UseVisualStyleBackColor = True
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
    Me.lblName.Size = New System.Drawing.Size(300, 37)
    Me.lblName.TabIndex = 37
    Me.lblName.Text = "UcGradientLabel1"
    Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
    Me.lblName.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
    '
    'ULabelText
    '
    Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.lblName)
    Me.Controls.Add(Me.cmdStruct)
    Me.Controls.Add(Me.cbMacro)
    Me.Controls.Add(Me.cbFont)
    Me.Controls.Add(Me.Label9)
    Me.Controls.Add(Me.cmdAddMacro)
    Me.Controls.Add(Me.nudInterlinea)
    Me.Controls.Add(Me.lblInterlinea)
    Me.Controls.Add(Me.nudMultilineWidth)
    Me.Controls.Add(Me.lblMultilineWidth)
    Me.Controls.Add(Me.chkMultiline)
    Me.Controls.Add(Me.btnStrutturaEAN)
    Me.Controls.Add(Me.Label8)
    Me.Controls.Add(Me.Label6)
    Me.Controls.Add(Me.Label5)
    Me.Controls.Add(Me.Label4)
    Me.Controls.Add(Me.txtTesto)
    Me.Controls.Add(Me.Label3)
    Me.Controls.Add(Me.nudY)
    Me.Controls.Add(Me.nudStretchY)
    Me.Controls.Add(Me.nudStretchX)
    Me.Controls.Add(Me.nudX)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.Label7)
    Me.Controls.Add(Me.Label2)
    Me.Name = "ULabelText"
    Me.Size = New System.Drawing.Size(300, 516)
    CType(Me.nudY, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nudX, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nudStretchX, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nudStretchY, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nudMultilineWidth, System.ComponentModel.ISupportInitialize).EndInit()
    CType(Me.nudInterlinea, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents nudY As SelraVio.SYNumericUpDown
  Friend WithEvents Label2 As System.Windows.Forms.Label
  Friend WithEvents nudX As SelraVio.SYNumericUpDown
  Friend WithEvents Label1 As System.Windows.Forms.Label
  Friend WithEvents Label3 As System.Windows.Forms.Label
  Friend WithEvents txtTesto As SelraVio.SYTextBox
  Friend WithEvents Label4 As System.Windows.Forms.Label
  Friend WithEvents Label5 As System.Windows.Forms.Label
  Friend WithEvents Label6 As System.Windows.Forms.Label
  Friend WithEvents Label7 As System.Windows.Forms.Label
  Friend WithEvents nudStretchX As SelraVio.SYNumericUpDown
  Friend WithEvents nudStretchY As SelraVio.SYNumericUpDown
  Friend WithEvents Label8 As System.Windows.Forms.Label
  Friend WithEvents btnStrutturaEAN As System.Windows.Forms.Button
  Friend WithEvents chkMultiline As SelraVio.SYCheckBox
  Friend WithEvents lblMultilineWidth As System.Windows.Forms.Label
  Friend WithEvents nudMultilineWidth As SelraVio.SYNumericUpDown
  Friend WithEvents lblInterlinea As System.Windows.Forms.Label
  Friend WithEvents nudInterlinea As SelraVio.SYNumericUpDown
  Friend WithEvents cmdAddMacro As System.Windows.Forms.Button
  Friend WithEvents Label9 As System.Windows.Forms.Label
  Friend WithEvents cbFont As SelraVio.SYComboBox
  Friend WithEvents cbMacro As SelraVio.SYComboBox
  Friend WithEvents cmdStruct As System.Windows.Forms.Button
  Friend WithEvents lblName As SelraVio.UCGradientLabel

End Class
