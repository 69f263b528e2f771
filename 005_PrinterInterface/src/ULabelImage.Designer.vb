<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ULabelImage
	Inherits System.Windows.Forms.UserControl

	'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Me.nudY = New SelraVio.SYNumericUpDown()
		Me.Label2 = New System.Windows.Forms.Label()
		Me.nudX = New SelraVio.SYNumericUpDown()
		Me.Label1 = New System.Windows.Forms.Label()
		Me.Label3 = New System.Windows.Forms.Label()
		Me.txtFile = New SelraVio.SYTextBox()
		Me.cmdSfoglia = New System.Windows.Forms.Button()
		Me.Label4 = New System.Windows.Forms.Label()
		Me.Label5 = New System.Windows.Forms.Label()
		Me.lblHeight = New System.Windows.Forms.Label()
		Me.lblWidth = New System.Windows.Forms.Label()
		Me.Label6 = New System.Windows.Forms.Label()
		Me.cmdAddMacro = New System.Windows.Forms.Button()
		Me.cbMacro = New SelraVio.SYComboBox()
		Me.chkPreLoaded = New SelraVio.SYCheckBox()
		Me.lblName = New SelraVio.UCGradientLabel()
		CType(Me.nudY, System.ComponentModel.ISupportInitialize).BeginInit()
		CType(Me.nudX, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'nudY
		'
		Me.nudY.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.nudY.Location = New System.Drawing.Point(31, 161)
		Me.nudY.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
		Me.nudY.Name = "nudY"
		Me.nudY.Size = New System.Drawing.Size(136, 35)
		Me.nudY.TabIndex = 8
		'
		'Label2
		'
		Me.Label2.AutoSize = true
		Me.Label2.Location = New System.Drawing.Point(8, 175)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(17, 13)
		Me.Label2.TabIndex = 7
		Me.Label2.Text = "Y:"
		'
		'nudX
		'
		Me.nudX.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.nudX.Location = New System.Drawing.Point(31, 209)
		Me.nudX.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
		Me.nudX.Name = "nudX"
		Me.nudX.Size = New System.Drawing.Size(136, 35)
		Me.nudX.TabIndex = 9
		'
		'Label1
		'
		Me.Label1.AutoSize = true
		Me.Label1.Location = New System.Drawing.Point(8, 223)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(17, 13)
		Me.Label1.TabIndex = 6
		Me.Label1.Text = "X:"
		'
		'Label3
		'
		Me.Label3.AutoSize = true
		Me.Label3.Location = New System.Drawing.Point(8, 91)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(26, 13)
		Me.Label3.TabIndex = 10
		Me.Label3.Tag = "PRI044"
		Me.Label3.Text = "File:"
		'
		'txtFile
		'
		Me.txtFile.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.txtFile.ContentType = SelraVio.SYTextBox.enContentType.Text
		Me.txtFile.EnableFocusBackColor = true
		Me.txtFile.ErrorColor = System.Drawing.Color.Salmon
		Me.txtFile.FocusBackColor = System.Drawing.Color.Yellow
		Me.txtFile.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtFile.Location = New System.Drawing.Point(6, 107)
		Me.txtFile.Name = "txtFile"
		Me.txtFile.Size = New System.Drawing.Size(238, 35)
		Me.txtFile.TabIndex = 11
		'
		'cmdSfoglia
		'
		Me.cmdSfoglia.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdSfoglia.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSfoglia.Location = New System.Drawing.Point(250, 112)
		Me.cmdSfoglia.Name = "cmdSfoglia"
		Me.cmdSfoglia.Size = New System.Drawing.Size(45, 31)
		Me.cmdSfoglia.TabIndex = 12
		Me.cmdSfoglia.Text = "..."
		Me.cmdSfoglia.UseVisualStyleBackColor = true
		'
		'Label4
		'
		Me.Label4.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label4.AutoSize = true
		Me.Label4.Location = New System.Drawing.Point(202, 175)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(44, 13)
		Me.Label4.TabIndex = 13
		Me.Label4.Tag = "PRI034"
		Me.Label4.Text = "Altezza:"
		'
		'Label5
		'
		Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Label5.AutoSize = true
		Me.Label5.Location = New System.Drawing.Point(187, 223)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(59, 13)
		Me.Label5.TabIndex = 14
		Me.Label5.Tag = "PRI042"
		Me.Label5.Text = "Larghezza:"
		'
		'lblHeight
		'
		Me.lblHeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblHeight.AutoSize = true
		Me.lblHeight.Location = New System.Drawing.Point(249, 175)
		Me.lblHeight.Name = "lblHeight"
		Me.lblHeight.Size = New System.Drawing.Size(13, 13)
		Me.lblHeight.TabIndex = 15
		Me.lblHeight.Text = "0"
		'
		'lblWidth
		'
		Me.lblWidth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.lblWidth.AutoSize = true
		Me.lblWidth.Location = New System.Drawing.Point(249, 223)
		Me.lblWidth.Name = "lblWidth"
		Me.lblWidth.Size = New System.Drawing.Size(13, 13)
		Me.lblWidth.TabIndex = 16
		Me.lblWidth.Text = "0"
		'
		'Label6
		'
		Me.Label6.AutoSize = true
		Me.Label6.Location = New System.Drawing.Point(3, 51)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(40, 13)
		Me.Label6.TabIndex = 18
		Me.Label6.Tag = "PRI087"
		Me.Label6.Text = "Macro:"
		'
		'cmdAddMacro
		'
		Me.cmdAddMacro.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cmdAddMacro.BackgroundImage = My.Resources.Resources.download_manager
		Me.cmdAddMacro.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
		Me.cmdAddMacro.Location = New System.Drawing.Point(260, 67)
		Me.cmdAddMacro.Name = "cmdAddMacro"
		Me.cmdAddMacro.Size = New System.Drawing.Size(35, 35)
		Me.cmdAddMacro.TabIndex = 28
		Me.cmdAddMacro.UseVisualStyleBackColor = true
		'
		'cbMacro
		'
		Me.cbMacro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.cbMacro.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.None
		Me.cbMacro.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.None
		Me.cbMacro.AutoUpdateSearch = false
		Me.cbMacro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
		Me.cbMacro.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cbMacro.IsCaseSensitive = Nothing
		Me.cbMacro.Location = New System.Drawing.Point(6, 67)
		Me.cbMacro.Name = "cbMacro"
		Me.cbMacro.SelectedIndex = -1
		Me.cbMacro.SelectedItem = Nothing
		Me.cbMacro.SelectedText = ""
		Me.cbMacro.Size = New System.Drawing.Size(248, 21)
		Me.cbMacro.TabIndex = 32
		'
		'chkPreLoaded
		'
		Me.chkPreLoaded.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.chkPreLoaded.Location = New System.Drawing.Point(11, 272)
		Me.chkPreLoaded.Name = "chkPreLoaded"
		Me.chkPreLoaded.Size = New System.Drawing.Size(284, 16)
		Me.chkPreLoaded.TabIndex = 33
		Me.chkPreLoaded.Tag = "PRI150"
		Me.chkPreLoaded.Text = "Precaricata (già presente su stampante)"
		Me.chkPreLoaded.UseVisualStyleBackColor = true
		'
		'lblName
		'
		Me.lblName.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100,Byte),Integer), CType(CType(100,Byte),Integer), CType(CType(100,Byte),Integer))
		Me.lblName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
		Me.lblName.BorderWidth = 1
		Me.lblName.Caption = "UcGradientLabel1"
		Me.lblName.ColorFrom = System.Drawing.Color.FromArgb(CType(CType(3,Byte),Integer), CType(CType(127,Byte),Integer), CType(CType(175,Byte),Integer))
		Me.lblName.ColorTo = System.Drawing.Color.FromArgb(CType(CType(8,Byte),Integer), CType(CType(77,Byte),Integer), CType(CType(129,Byte),Integer))
		Me.lblName.Dock = System.Windows.Forms.DockStyle.Top
		Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 15!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.lblName.Location = New System.Drawing.Point(0, 0)
		Me.lblName.Name = "lblName"
		Me.lblName.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
		Me.lblName.Size = New System.Drawing.Size(300, 39)
		Me.lblName.TabIndex = 37
		Me.lblName.Text = "UcGradientLabel1"
		Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
		Me.lblName.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
		'
		'ULabelImage
		'
		Me.AutoScaleDimensions = New System.Drawing.SizeF(6!, 13!)
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.Controls.Add(Me.lblName)
		Me.Controls.Add(Me.chkPreLoaded)
		Me.Controls.Add(Me.cbMacro)
		Me.Controls.Add(Me.cmdAddMacro)
		Me.Controls.Add(Me.Label6)
		Me.Controls.Add(Me.lblWidth)
		Me.Controls.Add(Me.lblHeight)
		Me.Controls.Add(Me.Label5)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.cmdSfoglia)
		Me.Controls.Add(Me.txtFile)
		Me.Controls.Add(Me.Label3)
		Me.Controls.Add(Me.nudY)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.nudX)
		Me.Controls.Add(Me.Label1)
		Me.Name = "ULabelImage"
		Me.Size = New System.Drawing.Size(300, 458)
		CType(Me.nudY, System.ComponentModel.ISupportInitialize).EndInit
		CType(Me.nudX, System.ComponentModel.ISupportInitialize).EndInit
		Me.ResumeLayout(false)
		Me.PerformLayout

End Sub
	Friend WithEvents nudY As SelraVio.SYNumericUpDown
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents nudX As SelraVio.SYNumericUpDown
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents txtFile As SelraVio.SYTextBox
	Friend WithEvents cmdSfoglia As System.Windows.Forms.Button
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents lblHeight As System.Windows.Forms.Label
	Friend WithEvents lblWidth As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents cmdAddMacro As System.Windows.Forms.Button
	Friend WithEvents cbMacro As SelraVio.SYComboBox
	Friend WithEvents chkPreLoaded As SelraVio.SYCheckBox
	Friend WithEvents lblName As SelraVio.UCGradientLabel

End Class
