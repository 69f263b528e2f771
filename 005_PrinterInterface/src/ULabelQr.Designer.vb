<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ULabelQr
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
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtQrCode = New SelraVio.SYTextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudY = New SelraVio.SYNumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudX = New SelraVio.SYNumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudSize = New SelraVio.SYNumericUpDown()
        Me.cmdAddMacro = New System.Windows.Forms.Button()
        Me.cbMacro = New SelraVio.SYComboBox()
        Me.lblName = New SelraVio.UCGradientLabel()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(3, 46)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 13)
        Me.Label6.TabIndex = 31
        Me.Label6.Tag = "PRI087"
        Me.Label6.Text = "Macro:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(29, 178)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 26
        Me.Label4.Tag = "PRI035"
        Me.Label4.Text = "Dimensioni:"
        '
        'txtQrCode
        '
        Me.txtQrCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQrCode.ContentType = SelraVio.SYTextBox.enContentType.Alfanumeric
        Me.txtQrCode.EnableFocusBackColor = True
        Me.txtQrCode.ErrorColor = System.Drawing.Color.Salmon
        Me.txtQrCode.FocusBackColor = System.Drawing.Color.Yellow
        Me.txtQrCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQrCode.Location = New System.Drawing.Point(3, 112)
        Me.txtQrCode.Name = "txtQrCode"
        Me.txtQrCode.Size = New System.Drawing.Size(294, 35)
        Me.txtQrCode.TabIndex = 24
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(3, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(34, 13)
        Me.Label3.TabIndex = 23
        Me.Label3.Tag = "PRI044"
        Me.Label3.Text = "Testo"
        '
        'nudY
        '
        Me.nudY.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudY.Location = New System.Drawing.Point(96, 274)
        Me.nudY.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.nudY.Name = "nudY"
        Me.nudY.Size = New System.Drawing.Size(160, 35)
        Me.nudY.TabIndex = 21
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(73, 288)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(17, 13)
        Me.Label2.TabIndex = 20
        Me.Label2.Text = "Y:"
        '
        'nudX
        '
        Me.nudX.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudX.Location = New System.Drawing.Point(96, 219)
        Me.nudX.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.nudX.Name = "nudX"
        Me.nudX.Size = New System.Drawing.Size(160, 35)
        Me.nudX.TabIndex = 22
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(73, 233)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(17, 13)
        Me.Label1.TabIndex = 19
        Me.Label1.Text = "X:"
        '
        'nudSize
        '
        Me.nudSize.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudSize.Location = New System.Drawing.Point(96, 164)
        Me.nudSize.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.nudSize.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudSize.Name = "nudSize"
        Me.nudSize.Size = New System.Drawing.Size(160, 35)
        Me.nudSize.TabIndex = 32
        Me.nudSize.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cmdAddMacro
        '
        Me.cmdAddMacro.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAddMacro.BackgroundImage = Global.PrinterInterface.My.Resources.Resources.download_manager
        Me.cmdAddMacro.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdAddMacro.Location = New System.Drawing.Point(262, 62)
        Me.cmdAddMacro.Name = "cmdAddMacro"
        Me.cmdAddMacro.Size = New System.Drawing.Size(35, 35)
        Me.cmdAddMacro.TabIndex = 33
        Me.cmdAddMacro.UseVisualStyleBackColor = True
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
        Me.cbMacro.Location = New System.Drawing.Point(3, 62)
        Me.cbMacro.Name = "cbMacro"
        Me.cbMacro.SelectedIndex = -1
        Me.cbMacro.SelectedItem = Nothing
        Me.cbMacro.SelectedText = ""
        Me.cbMacro.Size = New System.Drawing.Size(253, 21)
        Me.cbMacro.TabIndex = 35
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
        'ULabelQr
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.cbMacro)
        Me.Controls.Add(Me.cmdAddMacro)
        Me.Controls.Add(Me.nudSize)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txtQrCode)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.nudY)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nudX)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ULabelQr"
        Me.Size = New System.Drawing.Size(300, 474)
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtQrCode As SelraVio.SYTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudY As SelraVio.SYNumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudX As SelraVio.SYNumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudSize As SelraVio.SYNumericUpDown
    Friend WithEvents cmdAddMacro As System.Windows.Forms.Button
    Friend WithEvents cbMacro As SelraVio.SYComboBox
    Friend WithEvents lblName As SelraVio.UCGradientLabel
End Class
