<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcAI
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcAI))
        Me.nudDec = New System.Windows.Forms.NumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txtCampoTesto = New System.Windows.Forms.TextBox()
        Me.sycbAISelector = New SelraVio.SYComboBox()
        Me.cmdUp = New SelraVio.SYButton()
        Me.cmdDown = New SelraVio.SYButton()
        Me.cmdDelete = New System.Windows.Forms.PictureBox()
        Me.lblTitolo = New System.Windows.Forms.Label()
        CType(Me.nudDec, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'nudDec
        '
        Me.nudDec.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.nudDec.Location = New System.Drawing.Point(110, 63)
        Me.nudDec.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.nudDec.Name = "nudDec"
        Me.nudDec.Size = New System.Drawing.Size(47, 20)
        Me.nudDec.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(101, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Numero di Decimali:"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(4, 37)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 13)
        Me.Label4.TabIndex = 15
        Me.Label4.Tag = "PRI066"
        Me.Label4.Text = "AI:"
        '
        'txtCampoTesto
        '
        Me.txtCampoTesto.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtCampoTesto.Location = New System.Drawing.Point(5, 63)
        Me.txtCampoTesto.Name = "txtCampoTesto"
        Me.txtCampoTesto.Size = New System.Drawing.Size(962, 20)
        Me.txtCampoTesto.TabIndex = 16
        '
        'sycbAISelector
        '
        Me.sycbAISelector.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.sycbAISelector.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.None
        Me.sycbAISelector.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.None
        Me.sycbAISelector.AutoUpdateSearch = False
        Me.sycbAISelector.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDown
        Me.sycbAISelector.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.sycbAISelector.IsCaseSensitive = Nothing
        Me.sycbAISelector.Location = New System.Drawing.Point(30, 32)
        Me.sycbAISelector.Name = "sycbAISelector"
        Me.sycbAISelector.SelectedIndex = -1
        Me.sycbAISelector.SelectedItem = Nothing
        Me.sycbAISelector.SelectedText = ""
        Me.sycbAISelector.Size = New System.Drawing.Size(937, 25)
        Me.sycbAISelector.TabIndex = 21
        '
        'cmdUp
        '
        Me.cmdUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdUp.BackColor = System.Drawing.Color.Transparent
        Me.cmdUp.BackgroundImage = CType(resources.GetObject("cmdUp.BackgroundImage"), System.Drawing.Image)
        Me.cmdUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdUp.ButtonBorderColor = System.Drawing.Color.Black
        Me.cmdUp.ButtonBorderWidth = 1
        Me.cmdUp.ButtonColor = System.Drawing.SystemColors.Control
        Me.cmdUp.ButtonColorGradient = System.Drawing.SystemColors.Control
        Me.cmdUp.ButtonRoundSize = 15
        Me.cmdUp.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.cmdUp.Image = Nothing
        Me.cmdUp.ImagePosition = SelraVio.SYButton.eImagePosition.Left_Of_Text
        Me.cmdUp.isGradient = False
        Me.cmdUp.isRoundButton = False
        Me.cmdUp.Location = New System.Drawing.Point(880, 0)
        Me.cmdUp.Name = "cmdUp"
        Me.cmdUp.Size = New System.Drawing.Size(30, 30)
        Me.cmdUp.TabIndex = 23
        Me.cmdUp.TextAlign = SelraVio.SYButton.eTextAlign.Center
        Me.cmdUp.Visible = False
        '
        'cmdDown
        '
        Me.cmdDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDown.BackColor = System.Drawing.Color.Transparent
        Me.cmdDown.BackgroundImage = CType(resources.GetObject("cmdDown.BackgroundImage"), System.Drawing.Image)
        Me.cmdDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdDown.ButtonBorderColor = System.Drawing.Color.Black
        Me.cmdDown.ButtonBorderWidth = 1
        Me.cmdDown.ButtonColor = System.Drawing.SystemColors.Control
        Me.cmdDown.ButtonColorGradient = System.Drawing.SystemColors.Control
        Me.cmdDown.ButtonRoundSize = 15
        Me.cmdDown.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.cmdDown.Image = Nothing
        Me.cmdDown.ImagePosition = SelraVio.SYButton.eImagePosition.Left_Of_Text
        Me.cmdDown.isGradient = False
        Me.cmdDown.isRoundButton = False
        Me.cmdDown.Location = New System.Drawing.Point(910, 0)
        Me.cmdDown.Name = "cmdDown"
        Me.cmdDown.Size = New System.Drawing.Size(30, 30)
        Me.cmdDown.TabIndex = 22
        Me.cmdDown.TextAlign = SelraVio.SYButton.eTextAlign.Center
        Me.cmdDown.Visible = False
        '
        'cmdDelete
        '
        Me.cmdDelete.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdDelete.BackColor = System.Drawing.Color.Transparent
        Me.cmdDelete.BackgroundImage = CType(resources.GetObject("cmdDelete.BackgroundImage"), System.Drawing.Image)
        Me.cmdDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdDelete.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cmdDelete.Location = New System.Drawing.Point(940, 0)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(30, 30)
        Me.cmdDelete.TabIndex = 17
        Me.cmdDelete.TabStop = False
        '
        'lblTitolo
        '
        Me.lblTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitolo.Font = New System.Drawing.Font("Microsoft Sans Serif", 16.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitolo.Location = New System.Drawing.Point(0, 0)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Size = New System.Drawing.Size(970, 29)
        Me.lblTitolo.TabIndex = 24
        Me.lblTitolo.Text = "lblName"
        Me.lblTitolo.TextAlign = System.Drawing.ContentAlignment.BottomLeft
        '
        'UcAI
        '
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.cmdUp)
        Me.Controls.Add(Me.cmdDown)
        Me.Controls.Add(Me.sycbAISelector)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.txtCampoTesto)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.nudDec)
        Me.Controls.Add(Me.lblTitolo)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "UcAI"
        Me.Size = New System.Drawing.Size(970, 90)
        CType(Me.nudDec, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.cmdDelete, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents nudDec As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCampoTesto As System.Windows.Forms.TextBox
    Friend WithEvents cmdDelete As System.Windows.Forms.PictureBox
    Friend WithEvents sycbAISelector As SelraVio.SYComboBox
    Friend WithEvents cmdDown As SelraVio.SYButton
    Friend WithEvents cmdUp As SelraVio.SYButton
    Friend WithEvents lblTitolo As System.Windows.Forms.Label

End Class
