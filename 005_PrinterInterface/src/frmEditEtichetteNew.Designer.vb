Partial Class frmEditEtichetteNew
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim TreeNode5 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Elements")
        Dim LineElement2 As PrinterInterface.LineElement = New PrinterInterface.LineElement()
        Dim ImageElement2 As PrinterInterface.ImageElement = New PrinterInterface.ImageElement()
        Dim BoxElement2 As PrinterInterface.BoxElement = New PrinterInterface.BoxElement()
        Dim QRCodeElement2 As PrinterInterface.QRCodeElement = New PrinterInterface.QRCodeElement()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditEtichetteNew))
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.btnUndo = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.txtNome = New SelraVio.SYTextBox()
        Me.UcGradientLabel2 = New SelraVio.UCGradientLabel()
        Me.gbSerial = New System.Windows.Forms.GroupBox()
        Me.tbZoom = New System.Windows.Forms.TrackBar()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.pnlMultiplyContent = New System.Windows.Forms.Panel()
        Me.btnMultiplyAbort = New System.Windows.Forms.Button()
        Me.bntMultiplyOk = New System.Windows.Forms.Button()
        Me.nudYOffset = New SelraVio.SYNumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.nudXOffset = New SelraVio.SYNumericUpDown()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.nudYCopies = New SelraVio.SYNumericUpDown()
        Me.nudXCopies = New SelraVio.SYNumericUpDown()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.UcGradientLabel1 = New SelraVio.UCGradientLabel()
        Me.tbLabel = New System.Windows.Forms.TabControl()
        Me.TabPage3 = New System.Windows.Forms.TabPage()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlWindows = New System.Windows.Forms.SplitContainer()
        Me.TreeViewElements = New System.Windows.Forms.TreeView()
        Me.ULine1 = New PrinterInterface.ULine()
        Me.UImage1 = New PrinterInterface.UImage()
        Me.UBox1 = New PrinterInterface.UBox()
        Me.UText1 = New PrinterInterface.UText()
        Me.pnlMacro = New System.Windows.Forms.Panel()
        Me.cbMacros = New SelraVio.SYComboBox()
        Me.btnSetMacro = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.UQrCode1 = New PrinterInterface.UQrCode()
        Me.tsWIndows = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonGridMultiply = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonPrintdefault = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripButtonDirectPrint = New System.Windows.Forms.ToolStripButton()
        Me.cmbPrinter = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabelSettings = New System.Windows.Forms.ToolStripLabel()
        Me.tsButtons = New System.Windows.Forms.ToolStrip()
        Me.tsbAddBarcode = New System.Windows.Forms.ToolStripButton()
        Me.tsbAddLine = New System.Windows.Forms.ToolStripButton()
        Me.tsbAddText = New System.Windows.Forms.ToolStripButton()
        Me.tsbAddImage = New System.Windows.Forms.ToolStripButton()
        Me.tsbAddQR = New System.Windows.Forms.ToolStripButton()
        Me.tsbAddSquare = New System.Windows.Forms.ToolStripButton()
        Me.tsbDelete = New System.Windows.Forms.ToolStripButton()
        Me.TabPage4 = New System.Windows.Forms.TabPage()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pnlWindowsLayout = New System.Windows.Forms.Panel()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.NumericUpDownX = New SelraVio.SYNumericUpDown()
        Me.NumericUpDownY = New SelraVio.SYNumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ComboBoxUnitMeasure = New System.Windows.Forms.ComboBox()
        Me.lblZoom = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.LabelWidth = New System.Windows.Forms.Label()
        Me.LabelHeight = New System.Windows.Forms.Label()
        Me.cbStandardSizes = New SelraVio.SYComboBox()
        Me.cbUnitMeasure = New SelraVio.SYComboBox()
        Me.nudWidth = New SelraVio.SYNumericUpDown()
        Me.nudHeight = New SelraVio.SYNumericUpDown()
        Me.CheckBoxRulers = New SelraVio.SYCheckBox()
        Me.CheckBoxGrid = New SelraVio.SYCheckBox()
        Me.cbCodePage = New SelraVio.SYComboBox()
        Me.ToolStripButtonOpen = New System.Windows.Forms.ToolStripButton()
        Me.pnlLabelContainer = New System.Windows.Forms.Panel()
        Me.ULabelPreview1 = New PrinterInterface.ULabelPreview()
        Me.pnlPreview = New System.Windows.Forms.PictureBox()
        Me.PictureBoxLeftRuler = New System.Windows.Forms.PictureBox()
        Me.PictureBoxTopRuler = New System.Windows.Forms.PictureBox()
        Me.pnlFormDisplay = New System.Windows.Forms.TableLayoutPanel()
        Me.txtTestoSeriale = New SelraVio.SYUCTastieraMultilinea()
        Me.pnlFont = New System.Windows.Forms.TableLayoutPanel()
        Me.cmdStrikeOut = New SelraVio.SYButton()
        Me.cmdUnderline = New SelraVio.SYButton()
        Me.cmdItalic = New SelraVio.SYButton()
        Me.cbFont = New SelraVio.SYComboBox()
        Me.nudFontSize = New SelraVio.SYNumericUpDown()
        Me.cmdBold = New SelraVio.SYButton()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.pnlTools = New System.Windows.Forms.Panel()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        CType(Me.tbZoom, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlMultiplyContent.SuspendLayout()
        CType(Me.nudYOffset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudXOffset, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudYCopies, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudXCopies, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbLabel.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.pnlWindows.Panel1.SuspendLayout()
        Me.pnlWindows.Panel2.SuspendLayout()
        Me.pnlWindows.SuspendLayout()
        Me.pnlMacro.SuspendLayout()
        Me.tsWIndows.SuspendLayout()
        Me.tsButtons.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.pnlWindowsLayout.SuspendLayout()
        CType(Me.NumericUpDownX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlLabelContainer.SuspendLayout()
        CType(Me.pnlPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxLeftRuler, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxTopRuler, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFormDisplay.SuspendLayout()
        Me.pnlFont.SuspendLayout()
        CType(Me.nudFontSize, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.pnlTools.SuspendLayout()
        Me.SuspendLayout()
        '
        'TableLayoutPanel2
        '
        Me.TableLayoutPanel2.ColumnCount = 3
        Me.pnlFormDisplay.SetColumnSpan(Me.TableLayoutPanel2, 2)
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 150.0!))
        Me.TableLayoutPanel2.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Controls.Add(Me.btnUndo, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.btnSave, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel3, 2, 0)
        Me.TableLayoutPanel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel2.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        Me.TableLayoutPanel2.RowCount = 1
        Me.TableLayoutPanel2.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel2.Size = New System.Drawing.Size(1002, 29)
        Me.TableLayoutPanel2.TabIndex = 12
        '
        'btnUndo
        '
        Me.btnUndo.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnUndo.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnUndo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnUndo.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnUndo.FlatAppearance.BorderSize = 0
        Me.btnUndo.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gold
        Me.btnUndo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnUndo.Image = CType(resources.GetObject("btnUndo.Image"), System.Drawing.Image)
        Me.btnUndo.ImageAlign = System.Drawing.ContentAlignment.TopRight
        Me.btnUndo.Location = New System.Drawing.Point(150, 0)
        Me.btnUndo.Margin = New System.Windows.Forms.Padding(0)
        Me.btnUndo.Name = "btnUndo"
        Me.btnUndo.Size = New System.Drawing.Size(150, 29)
        Me.btnUndo.TabIndex = 4
        Me.btnUndo.Tag = "PRI152"
        Me.btnUndo.Text = "CHIUDI"
        Me.btnUndo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnUndo.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnUndo.UseVisualStyleBackColor = True
        '
        'btnSave
        '
        Me.btnSave.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnSave.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnSave.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnSave.FlatAppearance.BorderColor = System.Drawing.SystemColors.Control
        Me.btnSave.FlatAppearance.BorderSize = 0
        Me.btnSave.FlatAppearance.MouseOverBackColor = System.Drawing.Color.Gold
        Me.btnSave.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnSave.Image = My.Resources.Resources.btnSave_BackgroundImage
        Me.btnSave.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.btnSave.Location = New System.Drawing.Point(0, 0)
        Me.btnSave.Margin = New System.Windows.Forms.Padding(0)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(150, 29)
        Me.btnSave.TabIndex = 3
        Me.btnSave.Tag = "PRI071"
        Me.btnSave.Text = "SAVE"
        Me.btnSave.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.txtNome)
        Me.Panel3.Controls.Add(Me.UcGradientLabel2)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel3.Location = New System.Drawing.Point(300, 0)
        Me.Panel3.Margin = New System.Windows.Forms.Padding(0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(702, 29)
        Me.Panel3.TabIndex = 5
        '
        'txtNome
        '
        Me.txtNome.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNome.BackColor = System.Drawing.SystemColors.Window
        Me.txtNome.ContentType = SelraVio.SYTextBox.enContentType.AlphaNumeric
        Me.txtNome.EnableFocusBackColor = True
        Me.txtNome.ErrorColor = System.Drawing.Color.Salmon
        Me.txtNome.FocusBackColor = System.Drawing.Color.Yellow
        Me.txtNome.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNome.Location = New System.Drawing.Point(146, 0)
        Me.txtNome.Name = "txtNome"
        Me.txtNome.Size = New System.Drawing.Size(556, 29)
        Me.txtNome.TabIndex = 1
        '
        'UcGradientLabel2
        '
        Me.UcGradientLabel2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.UcGradientLabel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.UcGradientLabel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UcGradientLabel2.BorderWidth = 1
        Me.UcGradientLabel2.Caption = "Nome Etichetta:"
        Me.UcGradientLabel2.ColorFrom = System.Drawing.Color.FromArgb(CType(CType(3, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.UcGradientLabel2.ColorTo = System.Drawing.Color.FromArgb(CType(CType(8, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.UcGradientLabel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcGradientLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcGradientLabel2.Location = New System.Drawing.Point(0, 0)
        Me.UcGradientLabel2.Margin = New System.Windows.Forms.Padding(0)
        Me.UcGradientLabel2.Name = "UcGradientLabel2"
        Me.UcGradientLabel2.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.UcGradientLabel2.Size = New System.Drawing.Size(702, 29)
        Me.UcGradientLabel2.TabIndex = 0
        Me.UcGradientLabel2.Tag = "PRI013"
        Me.UcGradientLabel2.Text = "Nome Etichetta:"
        Me.UcGradientLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UcGradientLabel2.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'gbSerial
        '
        Me.gbSerial.Dock = System.Windows.Forms.DockStyle.Fill
        Me.gbSerial.Location = New System.Drawing.Point(3, 3)
        Me.gbSerial.Margin = New System.Windows.Forms.Padding(0)
        Me.gbSerial.Name = "gbSerial"
        Me.gbSerial.Size = New System.Drawing.Size(286, 663)
        Me.gbSerial.TabIndex = 36
        Me.gbSerial.TabStop = False
        '
        'tbZoom
        '
        Me.tbZoom.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tbZoom.AutoSize = False
        Me.tbZoom.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.tbZoom.Location = New System.Drawing.Point(6, 158)
        Me.tbZoom.Maximum = 60
        Me.tbZoom.Minimum = 1
        Me.tbZoom.Name = "tbZoom"
        Me.tbZoom.Size = New System.Drawing.Size(279, 47)
        Me.tbZoom.TabIndex = 0
        Me.tbZoom.Value = 10
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(6, 103)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 18)
        Me.Label4.TabIndex = 5
        Me.Label4.Tag = "PRI155"
        Me.Label4.Text = "CodePage:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlMultiplyContent
        '
        Me.pnlMultiplyContent.Controls.Add(Me.btnMultiplyAbort)
        Me.pnlMultiplyContent.Controls.Add(Me.bntMultiplyOk)
        Me.pnlMultiplyContent.Controls.Add(Me.nudYOffset)
        Me.pnlMultiplyContent.Controls.Add(Me.Label14)
        Me.pnlMultiplyContent.Controls.Add(Me.nudXOffset)
        Me.pnlMultiplyContent.Controls.Add(Me.Label15)
        Me.pnlMultiplyContent.Controls.Add(Me.Label16)
        Me.pnlMultiplyContent.Controls.Add(Me.nudYCopies)
        Me.pnlMultiplyContent.Controls.Add(Me.nudXCopies)
        Me.pnlMultiplyContent.Controls.Add(Me.Label17)
        Me.pnlMultiplyContent.Controls.Add(Me.UcGradientLabel1)
        Me.pnlMultiplyContent.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlMultiplyContent.Location = New System.Drawing.Point(0, 0)
        Me.pnlMultiplyContent.Name = "pnlMultiplyContent"
        Me.pnlMultiplyContent.Size = New System.Drawing.Size(300, 695)
        Me.pnlMultiplyContent.TabIndex = 11
        Me.pnlMultiplyContent.Visible = False
        '
        'btnMultiplyAbort
        '
        Me.btnMultiplyAbort.Image = CType(resources.GetObject("btnMultiplyAbort.Image"), System.Drawing.Image)
        Me.btnMultiplyAbort.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnMultiplyAbort.Location = New System.Drawing.Point(37, 229)
        Me.btnMultiplyAbort.Name = "btnMultiplyAbort"
        Me.btnMultiplyAbort.Size = New System.Drawing.Size(102, 37)
        Me.btnMultiplyAbort.TabIndex = 9
        Me.btnMultiplyAbort.Tag = "PRI146"
        Me.btnMultiplyAbort.Text = "Annulla"
        Me.btnMultiplyAbort.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMultiplyAbort.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnMultiplyAbort.UseVisualStyleBackColor = True
        '
        'bntMultiplyOk
        '
        Me.bntMultiplyOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.bntMultiplyOk.Image = CType(resources.GetObject("bntMultiplyOk.Image"), System.Drawing.Image)
        Me.bntMultiplyOk.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.bntMultiplyOk.Location = New System.Drawing.Point(185, 229)
        Me.bntMultiplyOk.Name = "bntMultiplyOk"
        Me.bntMultiplyOk.Size = New System.Drawing.Size(102, 37)
        Me.bntMultiplyOk.TabIndex = 8
        Me.bntMultiplyOk.Tag = "PRI147"
        Me.bntMultiplyOk.Text = "Ok"
        Me.bntMultiplyOk.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.bntMultiplyOk.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.bntMultiplyOk.UseVisualStyleBackColor = True
        '
        'nudYOffset
        '
        Me.nudYOffset.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudYOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudYOffset.Location = New System.Drawing.Point(163, 166)
        Me.nudYOffset.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudYOffset.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.nudYOffset.Name = "nudYOffset"
        Me.nudYOffset.Size = New System.Drawing.Size(124, 35)
        Me.nudYOffset.TabIndex = 7
        Me.nudYOffset.Value = New Decimal(New Integer() {150, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(91, 180)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(48, 13)
        Me.Label14.TabIndex = 6
        Me.Label14.Tag = "PRI145"
        Me.Label14.Text = "Offset Y:"
        '
        'nudXOffset
        '
        Me.nudXOffset.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudXOffset.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudXOffset.Location = New System.Drawing.Point(163, 116)
        Me.nudXOffset.Maximum = New Decimal(New Integer() {99999, 0, 0, 0})
        Me.nudXOffset.Minimum = New Decimal(New Integer() {99999, 0, 0, -2147483648})
        Me.nudXOffset.Name = "nudXOffset"
        Me.nudXOffset.Size = New System.Drawing.Size(124, 35)
        Me.nudXOffset.TabIndex = 5
        Me.nudXOffset.Value = New Decimal(New Integer() {150, 0, 0, 0})
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(91, 130)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(48, 13)
        Me.Label15.TabIndex = 4
        Me.Label15.Tag = "PRI144"
        Me.Label15.Text = "Offset X:"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label16.Location = New System.Drawing.Point(140, 74)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(20, 20)
        Me.Label16.TabIndex = 3
        Me.Label16.Text = "X"
        '
        'nudYCopies
        '
        Me.nudYCopies.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.nudYCopies.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudYCopies.Location = New System.Drawing.Point(163, 65)
        Me.nudYCopies.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudYCopies.Name = "nudYCopies"
        Me.nudYCopies.Size = New System.Drawing.Size(124, 35)
        Me.nudYCopies.TabIndex = 2
        Me.nudYCopies.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'nudXCopies
        '
        Me.nudXCopies.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudXCopies.Location = New System.Drawing.Point(15, 65)
        Me.nudXCopies.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudXCopies.Name = "nudXCopies"
        Me.nudXCopies.Size = New System.Drawing.Size(124, 35)
        Me.nudXCopies.TabIndex = 1
        Me.nudXCopies.Value = New Decimal(New Integer() {2, 0, 0, 0})
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(12, 37)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(89, 13)
        Me.Label17.TabIndex = 0
        Me.Label17.Tag = "PRI143"
        Me.Label17.Text = "Copia su griglia di"
        '
        'UcGradientLabel1
        '
        Me.UcGradientLabel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.UcGradientLabel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UcGradientLabel1.BorderWidth = 1
        Me.UcGradientLabel1.Caption = "Moltiplica su griglia"
        Me.UcGradientLabel1.ColorFrom = System.Drawing.Color.FromArgb(CType(CType(3, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.UcGradientLabel1.ColorTo = System.Drawing.Color.FromArgb(CType(CType(8, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.UcGradientLabel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.UcGradientLabel1.Location = New System.Drawing.Point(0, 0)
        Me.UcGradientLabel1.Name = "UcGradientLabel1"
        Me.UcGradientLabel1.Padding = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.UcGradientLabel1.Size = New System.Drawing.Size(300, 27)
        Me.UcGradientLabel1.TabIndex = 10
        Me.UcGradientLabel1.Tag = "PRI142"
        Me.UcGradientLabel1.Text = "Moltiplica su griglia"
        Me.UcGradientLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UcGradientLabel1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tbLabel
        '
        Me.tbLabel.Controls.Add(Me.TabPage3)
        Me.tbLabel.Controls.Add(Me.TabPage4)
        Me.tbLabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tbLabel.Location = New System.Drawing.Point(0, 0)
        Me.tbLabel.Margin = New System.Windows.Forms.Padding(0)
        Me.tbLabel.Name = "tbLabel"
        Me.tbLabel.SelectedIndex = 0
        Me.tbLabel.Size = New System.Drawing.Size(300, 695)
        Me.tbLabel.TabIndex = 10
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.TableLayoutPanel3)
        Me.TabPage3.Controls.Add(Me.tsButtons)
        Me.TabPage3.Controls.Add(Me.gbSerial)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Margin = New System.Windows.Forms.Padding(0)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(292, 669)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Tag = "PRI085"
        Me.TabPage3.Text = "Elements"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'TableLayoutPanel3
        '
        Me.TableLayoutPanel3.ColumnCount = 1
        Me.TableLayoutPanel3.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 95.15418!))
        Me.TableLayoutPanel3.Controls.Add(Me.pnlWindows, 0, 1)
        Me.TableLayoutPanel3.Controls.Add(Me.tsWIndows, 0, 0)
        Me.TableLayoutPanel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel3.Location = New System.Drawing.Point(3, 40)
        Me.TableLayoutPanel3.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        Me.TableLayoutPanel3.RowCount = 2
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 6.427221!))
        Me.TableLayoutPanel3.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 93.57278!))
        Me.TableLayoutPanel3.Size = New System.Drawing.Size(286, 626)
        Me.TableLayoutPanel3.TabIndex = 14
        '
        'pnlWindows
        '
        Me.pnlWindows.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlWindows.Location = New System.Drawing.Point(3, 43)
        Me.pnlWindows.Name = "pnlWindows"
        Me.pnlWindows.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'pnlWindows.Panel1
        '
        Me.pnlWindows.Panel1.Controls.Add(Me.TreeViewElements)
        '
        'pnlWindows.Panel2
        '
        Me.pnlWindows.Panel2.Controls.Add(Me.ULine1)
        Me.pnlWindows.Panel2.Controls.Add(Me.UImage1)
        Me.pnlWindows.Panel2.Controls.Add(Me.UBox1)
        Me.pnlWindows.Panel2.Controls.Add(Me.UText1)
        Me.pnlWindows.Panel2.Controls.Add(Me.UQrCode1)
        Me.pnlWindows.Panel2.Controls.Add(Me.pnlMacro)
        Me.pnlWindows.Size = New System.Drawing.Size(280, 580)
        Me.pnlWindows.SplitterDistance = 142
        Me.pnlWindows.TabIndex = 0
        '
        'TreeViewElements
        '
        Me.TreeViewElements.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeViewElements.Location = New System.Drawing.Point(0, 0)
        Me.TreeViewElements.Name = "TreeViewElements"
        TreeNode5.Name = "Node0"
        TreeNode5.Text = "Elements"
        Me.TreeViewElements.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode5})
        Me.TreeViewElements.Size = New System.Drawing.Size(280, 142)
        Me.TreeViewElements.TabIndex = 6
        '
        'ULine1
        '
        Me.ULine1.Dock = System.Windows.Forms.DockStyle.Fill
        LineElement2.ARGBColor = -16777216
        LineElement2.Color = System.Drawing.Color.Black
        LineElement2.X1 = 0
        LineElement2.X2 = 0
        LineElement2.Y1 = 0
        LineElement2.Y2 = 0
        Me.ULine1.Line = LineElement2
        Me.ULine1.Location = New System.Drawing.Point(0, 40)
        Me.ULine1.Name = "ULine1"
        Me.ULine1.Size = New System.Drawing.Size(280, 394)
        Me.ULine1.TabIndex = 8
        '
        'UImage1
        '
        Me.UImage1.Dock = System.Windows.Forms.DockStyle.Fill
        ImageElement2.Height = 0
        ImageElement2.Image = Nothing
        ImageElement2.ImageStream = ""
        ImageElement2.Macro = ""
        ImageElement2.UseEmbeddedColorManagement = False
        ImageElement2.Width = 0
        ImageElement2.X = 0
        ImageElement2.Y = 0
        Me.UImage1.Image = ImageElement2
        Me.UImage1.Location = New System.Drawing.Point(0, 40)
        Me.UImage1.Name = "UImage1"
        Me.UImage1.Size = New System.Drawing.Size(280, 394)
        Me.UImage1.TabIndex = 11
        '
        'UBox1
        '
        BoxElement2.BorderARGBColor = -16777216
        BoxElement2.BorderBrushColor = System.Drawing.Color.Black
        BoxElement2.Filled = False
        BoxElement2.FillerARGBColor = -16777216
        BoxElement2.FillerBrushColor = System.Drawing.Color.Black
        BoxElement2.Height = 0
        BoxElement2.Width = 0
        BoxElement2.X = 0
        BoxElement2.Y = 0
        Me.UBox1.Box = BoxElement2
        Me.UBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UBox1.Location = New System.Drawing.Point(0, 40)
        Me.UBox1.Name = "UBox1"
        Me.UBox1.Size = New System.Drawing.Size(280, 394)
        Me.UBox1.TabIndex = 10
        '
        'UText1
        '
        Me.UText1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UText1.Location = New System.Drawing.Point(0, 40)
        Me.UText1.Name = "UText1"
        Me.UText1.Size = New System.Drawing.Size(280, 394)
        Me.UText1.TabIndex = 7
        Me.UText1.Testo = Nothing
        '
        'pnlMacro
        '
        Me.pnlMacro.Controls.Add(Me.cbMacros)
        Me.pnlMacro.Controls.Add(Me.btnSetMacro)
        Me.pnlMacro.Controls.Add(Me.Label6)
        Me.pnlMacro.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlMacro.Enabled = False
        Me.pnlMacro.Location = New System.Drawing.Point(0, 0)
        Me.pnlMacro.Name = "pnlMacro"
        Me.pnlMacro.Size = New System.Drawing.Size(280, 40)
        Me.pnlMacro.TabIndex = 6
        '
        'cbMacros
        '
        Me.cbMacros.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbMacros.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.None
        Me.cbMacros.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.None
        Me.cbMacros.AutoUpdateSearch = False
        Me.cbMacros.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMacros.IsCaseSensitive = Nothing
        Me.cbMacros.Location = New System.Drawing.Point(5, 16)
        Me.cbMacros.Name = "cbMacros"
        Me.cbMacros.SelectedIndex = -1
        Me.cbMacros.SelectedItem = Nothing
        Me.cbMacros.SelectedText = ""
        Me.cbMacros.Size = New System.Drawing.Size(231, 21)
        Me.cbMacros.TabIndex = 3
        '
        'btnSetMacro
        '
        Me.btnSetMacro.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSetMacro.BackgroundImage = My.Resources.Resources.download_manager
        Me.btnSetMacro.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.btnSetMacro.Location = New System.Drawing.Point(242, 3)
        Me.btnSetMacro.Name = "btnSetMacro"
        Me.btnSetMacro.Size = New System.Drawing.Size(35, 35)
        Me.btnSetMacro.TabIndex = 2
        Me.btnSetMacro.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(1, 1)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(88, 13)
        Me.Label6.TabIndex = 0
        Me.Label6.Tag = "PRI087"
        Me.Label6.Text = "Associa a macro:"
        '
        'UQrCode1
        '
        Me.UQrCode1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UQrCode1.Location = New System.Drawing.Point(0, 0)
        Me.UQrCode1.Name = "UQrCode1"
        QRCodeElement2.Image = Nothing
        QRCodeElement2.ImageStream = ""
        QRCodeElement2.Size = 0
        QRCodeElement2.Testo = ""
        QRCodeElement2.X = 0
        QRCodeElement2.Y = 0
        Me.UQrCode1.Qr = QRCodeElement2
        Me.UQrCode1.Size = New System.Drawing.Size(280, 434)
        Me.UQrCode1.TabIndex = 9
        '
        'tsWIndows
        '
        Me.tsWIndows.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tsWIndows.AutoSize = False
        Me.tsWIndows.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.tsWIndows.Dock = System.Windows.Forms.DockStyle.None
        Me.tsWIndows.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonGridMultiply, Me.ToolStripSeparator1, Me.ToolStripButtonPrintdefault, Me.ToolStripButtonDirectPrint, Me.cmbPrinter, Me.ToolStripLabelSettings})
        Me.tsWIndows.Location = New System.Drawing.Point(0, 0)
        Me.tsWIndows.Name = "tsWIndows"
        Me.tsWIndows.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.tsWIndows.Size = New System.Drawing.Size(286, 33)
        Me.tsWIndows.TabIndex = 13
        Me.tsWIndows.Text = "ToolStrip1"
        '
        'ToolStripButtonGridMultiply
        '
        Me.ToolStripButtonGridMultiply.AutoSize = False
        Me.ToolStripButtonGridMultiply.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButtonGridMultiply.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonGridMultiply.Image = CType(resources.GetObject("ToolStripButtonGridMultiply.Image"), System.Drawing.Image)
        Me.ToolStripButtonGridMultiply.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonGridMultiply.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonGridMultiply.Margin = New System.Windows.Forms.Padding(0, 3, 0, 2)
        Me.ToolStripButtonGridMultiply.Name = "ToolStripButtonGridMultiply"
        Me.ToolStripButtonGridMultiply.Size = New System.Drawing.Size(30, 30)
        Me.ToolStripButtonGridMultiply.Tag = "PRI141"
        Me.ToolStripButtonGridMultiply.Text = "Moltiplica elementi a griglia"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 33)
        '
        'ToolStripButtonPrintdefault
        '
        Me.ToolStripButtonPrintdefault.AutoSize = False
        Me.ToolStripButtonPrintdefault.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButtonPrintdefault.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonPrintdefault.Image = CType(resources.GetObject("ToolStripButtonPrintdefault.Image"), System.Drawing.Image)
        Me.ToolStripButtonPrintdefault.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonPrintdefault.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonPrintdefault.Margin = New System.Windows.Forms.Padding(0, 3, 0, 2)
        Me.ToolStripButtonPrintdefault.Name = "ToolStripButtonPrintdefault"
        Me.ToolStripButtonPrintdefault.Size = New System.Drawing.Size(30, 30)
        Me.ToolStripButtonPrintdefault.Tag = "PRI076"
        Me.ToolStripButtonPrintdefault.Text = "Print On Default Printer"
        '
        'ToolStripButtonDirectPrint
        '
        Me.ToolStripButtonDirectPrint.AutoSize = False
        Me.ToolStripButtonDirectPrint.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButtonDirectPrint.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonDirectPrint.Image = CType(resources.GetObject("ToolStripButtonDirectPrint.Image"), System.Drawing.Image)
        Me.ToolStripButtonDirectPrint.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.ToolStripButtonDirectPrint.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonDirectPrint.Margin = New System.Windows.Forms.Padding(0, 3, 0, 2)
        Me.ToolStripButtonDirectPrint.Name = "ToolStripButtonDirectPrint"
        Me.ToolStripButtonDirectPrint.Size = New System.Drawing.Size(30, 30)
        Me.ToolStripButtonDirectPrint.Tag = "PRI077"
        Me.ToolStripButtonDirectPrint.Text = "Print Immediately"
        '
        'cmbPrinter
        '
        Me.cmbPrinter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbPrinter.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.cmbPrinter.MaxDropDownItems = 20
        Me.cmbPrinter.Name = "cmbPrinter"
        Me.cmbPrinter.Size = New System.Drawing.Size(170, 33)
        '
        'ToolStripLabelSettings
        '
        Me.ToolStripLabelSettings.Name = "ToolStripLabelSettings"
        Me.ToolStripLabelSettings.Size = New System.Drawing.Size(25, 15)
        Me.ToolStripLabelSettings.Tag = ""
        Me.ToolStripLabelSettings.Text = "Res"
        Me.ToolStripLabelSettings.ToolTipText = "Resolution"
        Me.ToolStripLabelSettings.Visible = False
        '
        'tsButtons
        '
        Me.tsButtons.AutoSize = False
        Me.tsButtons.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsbAddBarcode, Me.tsbAddLine, Me.tsbAddText, Me.tsbAddImage, Me.tsbAddQR, Me.tsbAddSquare, Me.tsbDelete})
        Me.tsButtons.Location = New System.Drawing.Point(3, 3)
        Me.tsButtons.Name = "tsButtons"
        Me.tsButtons.Size = New System.Drawing.Size(286, 37)
        Me.tsButtons.TabIndex = 11
        Me.tsButtons.Text = "tsButtons"
        '
        'tsbAddBarcode
        '
        Me.tsbAddBarcode.AutoSize = False
        Me.tsbAddBarcode.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.tsbAddBarcode.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAddBarcode.Image = My.Resources.Resources.ToolStripButton3_Image
        Me.tsbAddBarcode.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbAddBarcode.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAddBarcode.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.tsbAddBarcode.Name = "tsbAddBarcode"
        Me.tsbAddBarcode.Size = New System.Drawing.Size(35, 35)
        Me.tsbAddBarcode.Tag = "PRI153"
        Me.tsbAddBarcode.Text = "Add Barcode"
        '
        'tsbAddLine
        '
        Me.tsbAddLine.AutoSize = False
        Me.tsbAddLine.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.tsbAddLine.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAddLine.Image = My.Resources.Resources.ToolStripButton1_Image
        Me.tsbAddLine.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbAddLine.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAddLine.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.tsbAddLine.Name = "tsbAddLine"
        Me.tsbAddLine.Size = New System.Drawing.Size(35, 35)
        Me.tsbAddLine.Tag = "PRI081"
        Me.tsbAddLine.Text = "Add Line"
        '
        'tsbAddText
        '
        Me.tsbAddText.AutoSize = False
        Me.tsbAddText.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.tsbAddText.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAddText.Image = My.Resources.Resources.ToolStripButton2_Image
        Me.tsbAddText.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbAddText.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAddText.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.tsbAddText.Name = "tsbAddText"
        Me.tsbAddText.Size = New System.Drawing.Size(35, 35)
        Me.tsbAddText.Tag = "PRI080"
        Me.tsbAddText.Text = "Add Text"
        '
        'tsbAddImage
        '
        Me.tsbAddImage.AutoSize = False
        Me.tsbAddImage.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.tsbAddImage.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAddImage.Image = My.Resources.Resources.ToolStripButton5_Image
        Me.tsbAddImage.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbAddImage.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAddImage.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.tsbAddImage.Name = "tsbAddImage"
        Me.tsbAddImage.Size = New System.Drawing.Size(35, 35)
        Me.tsbAddImage.Tag = "PRI083"
        Me.tsbAddImage.Text = "Add Image"
        '
        'tsbAddQR
        '
        Me.tsbAddQR.AutoSize = False
        Me.tsbAddQR.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.tsbAddQR.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAddQR.Image = My.Resources.Resources.ToolStripButtonQrCode_Image
        Me.tsbAddQR.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAddQR.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.tsbAddQR.Name = "tsbAddQR"
        Me.tsbAddQR.Size = New System.Drawing.Size(35, 35)
        Me.tsbAddQR.Tag = "PRI154"
        Me.tsbAddQR.Text = "Add QR"
        '
        'tsbAddSquare
        '
        Me.tsbAddSquare.AutoSize = False
        Me.tsbAddSquare.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.tsbAddSquare.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbAddSquare.Image = CType(resources.GetObject("tsbAddSquare.Image"), System.Drawing.Image)
        Me.tsbAddSquare.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbAddSquare.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.tsbAddSquare.Name = "tsbAddSquare"
        Me.tsbAddSquare.Size = New System.Drawing.Size(35, 35)
        Me.tsbAddSquare.Tag = "PRI082"
        Me.tsbAddSquare.Text = "Add Square"
        '
        'tsbDelete
        '
        Me.tsbDelete.AutoSize = False
        Me.tsbDelete.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.tsbDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.tsbDelete.Image = My.Resources.Resources.ToolStripButton4_Image
        Me.tsbDelete.ImageScaling = System.Windows.Forms.ToolStripItemImageScaling.None
        Me.tsbDelete.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.tsbDelete.Margin = New System.Windows.Forms.Padding(0, 3, 3, 3)
        Me.tsbDelete.Name = "tsbDelete"
        Me.tsbDelete.Size = New System.Drawing.Size(35, 35)
        Me.tsbDelete.Tag = "PRI079"
        Me.tsbDelete.Text = "Delete"
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.Label19)
        Me.TabPage4.Controls.Add(Me.Label18)
        Me.TabPage4.Controls.Add(Me.Label5)
        Me.TabPage4.Controls.Add(Me.pnlWindowsLayout)
        Me.TabPage4.Controls.Add(Me.Label3)
        Me.TabPage4.Controls.Add(Me.Label2)
        Me.TabPage4.Controls.Add(Me.Label1)
        Me.TabPage4.Controls.Add(Me.ComboBoxUnitMeasure)
        Me.TabPage4.Controls.Add(Me.Label4)
        Me.TabPage4.Controls.Add(Me.lblZoom)
        Me.TabPage4.Controls.Add(Me.Label8)
        Me.TabPage4.Controls.Add(Me.Label12)
        Me.TabPage4.Controls.Add(Me.Label11)
        Me.TabPage4.Controls.Add(Me.Label10)
        Me.TabPage4.Controls.Add(Me.Label9)
        Me.TabPage4.Controls.Add(Me.LabelWidth)
        Me.TabPage4.Controls.Add(Me.LabelHeight)
        Me.TabPage4.Controls.Add(Me.tbZoom)
        Me.TabPage4.Controls.Add(Me.cbStandardSizes)
        Me.TabPage4.Controls.Add(Me.cbUnitMeasure)
        Me.TabPage4.Controls.Add(Me.nudWidth)
        Me.TabPage4.Controls.Add(Me.nudHeight)
        Me.TabPage4.Controls.Add(Me.CheckBoxRulers)
        Me.TabPage4.Controls.Add(Me.CheckBoxGrid)
        Me.TabPage4.Controls.Add(Me.cbCodePage)
        Me.TabPage4.Location = New System.Drawing.Point(4, 22)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage4.Size = New System.Drawing.Size(292, 669)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Tag = "PRI086"
        Me.TabPage4.Text = "Layout"
        Me.TabPage4.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(178, 184)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(18, 13)
        Me.Label19.TabIndex = 28
        Me.Label19.Tag = ""
        Me.Label19.Text = "x4"
        '
        'Label18
        '
        Me.Label18.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(220, 184)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(18, 13)
        Me.Label18.TabIndex = 27
        Me.Label18.Tag = ""
        Me.Label18.Text = "x5"
        '
        'Label5
        '
        Me.Label5.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(263, 184)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(18, 13)
        Me.Label5.TabIndex = 26
        Me.Label5.Tag = ""
        Me.Label5.Text = "x6"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'pnlWindowsLayout
        '
        Me.pnlWindowsLayout.Controls.Add(Me.Label13)
        Me.pnlWindowsLayout.Controls.Add(Me.Label7)
        Me.pnlWindowsLayout.Controls.Add(Me.NumericUpDownX)
        Me.pnlWindowsLayout.Controls.Add(Me.NumericUpDownY)
        Me.pnlWindowsLayout.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlWindowsLayout.Location = New System.Drawing.Point(3, 493)
        Me.pnlWindowsLayout.Name = "pnlWindowsLayout"
        Me.pnlWindowsLayout.Size = New System.Drawing.Size(286, 173)
        Me.pnlWindowsLayout.TabIndex = 20
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(31, 26)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(48, 13)
        Me.Label13.TabIndex = 7
        Me.Label13.Tag = "PRI061"
        Me.Label13.Text = "Offset X "
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(31, 67)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(45, 13)
        Me.Label7.TabIndex = 8
        Me.Label7.Tag = "PRI062"
        Me.Label7.Text = "Offset Y"
        '
        'NumericUpDownX
        '
        Me.NumericUpDownX.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDownX.Location = New System.Drawing.Point(125, 12)
        Me.NumericUpDownX.Maximum = New Decimal(New Integer() {1024, 0, 0, 0})
        Me.NumericUpDownX.Minimum = New Decimal(New Integer() {1024, 0, 0, -2147483648})
        Me.NumericUpDownX.Name = "NumericUpDownX"
        Me.NumericUpDownX.Size = New System.Drawing.Size(63, 35)
        Me.NumericUpDownX.TabIndex = 9
        '
        'NumericUpDownY
        '
        Me.NumericUpDownY.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumericUpDownY.Location = New System.Drawing.Point(125, 53)
        Me.NumericUpDownY.Maximum = New Decimal(New Integer() {768, 0, 0, 0})
        Me.NumericUpDownY.Minimum = New Decimal(New Integer() {1024, 0, 0, -2147483648})
        Me.NumericUpDownY.Name = "NumericUpDownY"
        Me.NumericUpDownY.Size = New System.Drawing.Size(63, 35)
        Me.NumericUpDownY.TabIndex = 10
        '
        'Label3
        '
        Me.Label3.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(135, 184)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 13)
        Me.Label3.TabIndex = 25
        Me.Label3.Tag = ""
        Me.Label3.Text = "x3"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(250, 57)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(26, 13)
        Me.Label2.TabIndex = 24
        Me.Label2.Text = "mm."
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(250, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(26, 13)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "mm."
        '
        'ComboBoxUnitMeasure
        '
        Me.ComboBoxUnitMeasure.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ComboBoxUnitMeasure.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxUnitMeasure.FormattingEnabled = True
        Me.ComboBoxUnitMeasure.Location = New System.Drawing.Point(257, 197)
        Me.ComboBoxUnitMeasure.Name = "ComboBoxUnitMeasure"
        Me.ComboBoxUnitMeasure.Size = New System.Drawing.Size(0, 21)
        Me.ComboBoxUnitMeasure.TabIndex = 5
        Me.ComboBoxUnitMeasure.Visible = False
        '
        'lblZoom
        '
        Me.lblZoom.AutoSize = True
        Me.lblZoom.Location = New System.Drawing.Point(58, 142)
        Me.lblZoom.Name = "lblZoom"
        Me.lblZoom.Size = New System.Drawing.Size(33, 13)
        Me.lblZoom.TabIndex = 19
        Me.lblZoom.Tag = ""
        Me.lblZoom.Text = "100%"
        Me.lblZoom.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(10, 378)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(73, 13)
        Me.Label8.TabIndex = 11
        Me.Label8.Tag = "PRI148"
        Me.Label8.Text = "Standard Size"
        '
        'Label12
        '
        Me.Label12.Anchor = System.Windows.Forms.AnchorStyles.Top
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(49, 184)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(18, 13)
        Me.Label12.TabIndex = 18
        Me.Label12.Tag = ""
        Me.Label12.Text = "x1"
        '
        'Label11
        '
        Me.Label11.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(91, 184)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(18, 13)
        Me.Label11.TabIndex = 17
        Me.Label11.Tag = ""
        Me.Label11.Text = "x2"
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(8, 184)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(27, 13)
        Me.Label10.TabIndex = 16
        Me.Label10.Tag = ""
        Me.Label10.Text = "x0.1"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(20, 142)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(37, 13)
        Me.Label9.TabIndex = 13
        Me.Label9.Tag = "PRI030"
        Me.Label9.Text = "Zoom:"
        '
        'LabelWidth
        '
        Me.LabelWidth.AutoSize = True
        Me.LabelWidth.Location = New System.Drawing.Point(6, 22)
        Me.LabelWidth.Name = "LabelWidth"
        Me.LabelWidth.Size = New System.Drawing.Size(35, 13)
        Me.LabelWidth.TabIndex = 0
        Me.LabelWidth.Tag = "PRI042"
        Me.LabelWidth.Text = "Width"
        '
        'LabelHeight
        '
        Me.LabelHeight.AutoSize = True
        Me.LabelHeight.Location = New System.Drawing.Point(6, 57)
        Me.LabelHeight.Name = "LabelHeight"
        Me.LabelHeight.Size = New System.Drawing.Size(38, 13)
        Me.LabelHeight.TabIndex = 1
        Me.LabelHeight.Tag = "PRI034"
        Me.LabelHeight.Text = "Height"
        '
        'cbStandardSizes
        '
        Me.cbStandardSizes.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.None
        Me.cbStandardSizes.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.None
        Me.cbStandardSizes.AutoUpdateSearch = False
        Me.cbStandardSizes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbStandardSizes.IsCaseSensitive = Nothing
        Me.cbStandardSizes.Location = New System.Drawing.Point(117, 375)
        Me.cbStandardSizes.Name = "cbStandardSizes"
        Me.cbStandardSizes.SelectedIndex = -1
        Me.cbStandardSizes.SelectedItem = Nothing
        Me.cbStandardSizes.SelectedText = ""
        Me.cbStandardSizes.Size = New System.Drawing.Size(160, 21)
        Me.cbStandardSizes.TabIndex = 22
        '
        'cbUnitMeasure
        '
        Me.cbUnitMeasure.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.None
        Me.cbUnitMeasure.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.None
        Me.cbUnitMeasure.AutoUpdateSearch = False
        Me.cbUnitMeasure.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbUnitMeasure.IsCaseSensitive = Nothing
        Me.cbUnitMeasure.Location = New System.Drawing.Point(13, 338)
        Me.cbUnitMeasure.Name = "cbUnitMeasure"
        Me.cbUnitMeasure.SelectedIndex = -1
        Me.cbUnitMeasure.SelectedItem = Nothing
        Me.cbUnitMeasure.SelectedText = ""
        Me.cbUnitMeasure.Size = New System.Drawing.Size(264, 21)
        Me.cbUnitMeasure.TabIndex = 21
        '
        'nudWidth
        '
        Me.nudWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudWidth.Location = New System.Drawing.Point(116, 8)
        Me.nudWidth.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudWidth.Name = "nudWidth"
        Me.nudWidth.Size = New System.Drawing.Size(128, 35)
        Me.nudWidth.TabIndex = 1
        '
        'nudHeight
        '
        Me.nudHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudHeight.Location = New System.Drawing.Point(116, 49)
        Me.nudHeight.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudHeight.Name = "nudHeight"
        Me.nudHeight.Size = New System.Drawing.Size(128, 35)
        Me.nudHeight.TabIndex = 2
        '
        'CheckBoxRulers
        '
        Me.CheckBoxRulers.Checked = True
        Me.CheckBoxRulers.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxRulers.Location = New System.Drawing.Point(87, 286)
        Me.CheckBoxRulers.Name = "CheckBoxRulers"
        Me.CheckBoxRulers.Size = New System.Drawing.Size(189, 16)
        Me.CheckBoxRulers.TabIndex = 6
        Me.CheckBoxRulers.Tag = "PRI089"
        Me.CheckBoxRulers.Text = "Show Rulers"
        Me.CheckBoxRulers.UseVisualStyleBackColor = True
        '
        'CheckBoxGrid
        '
        Me.CheckBoxGrid.Checked = True
        Me.CheckBoxGrid.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxGrid.Location = New System.Drawing.Point(87, 238)
        Me.CheckBoxGrid.Name = "CheckBoxGrid"
        Me.CheckBoxGrid.Size = New System.Drawing.Size(189, 16)
        Me.CheckBoxGrid.TabIndex = 4
        Me.CheckBoxGrid.Tag = "PRI088"
        Me.CheckBoxGrid.Text = "Show Grid"
        Me.CheckBoxGrid.UseVisualStyleBackColor = True
        '
        'cbCodePage
        '
        Me.cbCodePage.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cbCodePage.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.None
        Me.cbCodePage.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.None
        Me.cbCodePage.AutoUpdateSearch = False
        Me.cbCodePage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbCodePage.IsCaseSensitive = Nothing
        Me.cbCodePage.Location = New System.Drawing.Point(116, 100)
        Me.cbCodePage.Name = "cbCodePage"
        Me.cbCodePage.SelectedIndex = -1
        Me.cbCodePage.SelectedItem = Nothing
        Me.cbCodePage.SelectedText = ""
        Me.cbCodePage.Size = New System.Drawing.Size(160, 21)
        Me.cbCodePage.TabIndex = 6
        Me.cbCodePage.Visible = False
        '
        'ToolStripButtonOpen
        '
        Me.ToolStripButtonOpen.AutoSize = False
        Me.ToolStripButtonOpen.BackColor = System.Drawing.Color.Transparent
        Me.ToolStripButtonOpen.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripButtonOpen.Image = CType(resources.GetObject("ToolStripButtonOpen.Image"), System.Drawing.Image)
        Me.ToolStripButtonOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripButtonOpen.Name = "ToolStripButtonOpen"
        Me.ToolStripButtonOpen.Size = New System.Drawing.Size(25, 25)
        Me.ToolStripButtonOpen.Tag = "PRI075"
        Me.ToolStripButtonOpen.Text = "Open"
        Me.ToolStripButtonOpen.Visible = False
        '
        'pnlLabelContainer
        '
        Me.pnlLabelContainer.AutoScroll = True
        Me.pnlLabelContainer.BackColor = System.Drawing.Color.Silver
        Me.pnlLabelContainer.Controls.Add(Me.ULabelPreview1)
        Me.pnlLabelContainer.Controls.Add(Me.pnlPreview)
        Me.pnlLabelContainer.Controls.Add(Me.PictureBoxLeftRuler)
        Me.pnlLabelContainer.Controls.Add(Me.PictureBoxTopRuler)
        Me.pnlLabelContainer.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLabelContainer.Location = New System.Drawing.Point(300, 0)
        Me.pnlLabelContainer.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlLabelContainer.Name = "pnlLabelContainer"
        Me.pnlLabelContainer.Size = New System.Drawing.Size(669, 695)
        Me.pnlLabelContainer.TabIndex = 6
        '
        'ULabelPreview1
        '
        Me.ULabelPreview1.BackColor = System.Drawing.Color.White
        Me.ULabelPreview1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ULabelPreview1.LabelHeight = 0
        Me.ULabelPreview1.LabelWidth = 0
        Me.ULabelPreview1.Location = New System.Drawing.Point(20, 20)
        Me.ULabelPreview1.Name = "ULabelPreview1"
        Me.ULabelPreview1.Scala = New Decimal(New Integer() {9, 0, 0, 65536})
        Me.ULabelPreview1.SelectedElement = Nothing
        Me.ULabelPreview1.Size = New System.Drawing.Size(148, 148)
        Me.ULabelPreview1.TabIndex = 42
        '
        'pnlPreview
        '
        Me.pnlPreview.BackColor = System.Drawing.Color.White
        Me.pnlPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPreview.Location = New System.Drawing.Point(20, 20)
        Me.pnlPreview.Name = "pnlPreview"
        Me.pnlPreview.Size = New System.Drawing.Size(221, 213)
        Me.pnlPreview.TabIndex = 43
        Me.pnlPreview.TabStop = False
        '
        'PictureBoxLeftRuler
        '
        Me.PictureBoxLeftRuler.BackColor = System.Drawing.Color.Yellow
        Me.PictureBoxLeftRuler.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBoxLeftRuler.Location = New System.Drawing.Point(0, 20)
        Me.PictureBoxLeftRuler.Name = "PictureBoxLeftRuler"
        Me.PictureBoxLeftRuler.Size = New System.Drawing.Size(20, 675)
        Me.PictureBoxLeftRuler.TabIndex = 4
        Me.PictureBoxLeftRuler.TabStop = False
        '
        'PictureBoxTopRuler
        '
        Me.PictureBoxTopRuler.BackColor = System.Drawing.Color.Yellow
        Me.PictureBoxTopRuler.Dock = System.Windows.Forms.DockStyle.Top
        Me.PictureBoxTopRuler.Location = New System.Drawing.Point(0, 0)
        Me.PictureBoxTopRuler.Name = "PictureBoxTopRuler"
        Me.PictureBoxTopRuler.Size = New System.Drawing.Size(669, 20)
        Me.PictureBoxTopRuler.TabIndex = 3
        Me.PictureBoxTopRuler.TabStop = False
        '
        'pnlFormDisplay
        '
        Me.pnlFormDisplay.ColumnCount = 2
        Me.pnlFormDisplay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 3.968254!))
        Me.pnlFormDisplay.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 96.03175!))
        Me.pnlFormDisplay.Controls.Add(Me.txtTestoSeriale, 0, 2)
        Me.pnlFormDisplay.Controls.Add(Me.TableLayoutPanel2, 0, 0)
        Me.pnlFormDisplay.Controls.Add(Me.pnlFont, 0, 1)
        Me.pnlFormDisplay.Controls.Add(Me.TableLayoutPanel1, 1, 1)
        Me.pnlFormDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFormDisplay.Location = New System.Drawing.Point(0, 0)
        Me.pnlFormDisplay.Name = "pnlFormDisplay"
        Me.pnlFormDisplay.RowCount = 3
        Me.pnlFormDisplay.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.pnlFormDisplay.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.pnlFormDisplay.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 284.0!))
        Me.pnlFormDisplay.Size = New System.Drawing.Size(1008, 730)
        Me.pnlFormDisplay.TabIndex = 46
        '
        'txtTestoSeriale
        '
        Me.txtTestoSeriale.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTestoSeriale.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTestoSeriale.Location = New System.Drawing.Point(6, 76)
        Me.txtTestoSeriale.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.txtTestoSeriale.Name = "txtTestoSeriale"
        Me.txtTestoSeriale.Size = New System.Drawing.Size(27, 648)
        Me.txtTestoSeriale.TabIndex = 12
        '
        'pnlFont
        '
        Me.pnlFont.ColumnCount = 7
        Me.pnlFont.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 311.0!))
        Me.pnlFont.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 100.0!))
        Me.pnlFont.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.pnlFont.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.pnlFont.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.pnlFont.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 35.0!))
        Me.pnlFont.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlFont.Controls.Add(Me.cmdStrikeOut, 5, 0)
        Me.pnlFont.Controls.Add(Me.cmdUnderline, 4, 0)
        Me.pnlFont.Controls.Add(Me.cmdItalic, 3, 0)
        Me.pnlFont.Controls.Add(Me.cbFont, 0, 0)
        Me.pnlFont.Controls.Add(Me.nudFontSize, 1, 0)
        Me.pnlFont.Controls.Add(Me.cmdBold, 2, 0)
        Me.pnlFont.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFont.Location = New System.Drawing.Point(0, 35)
        Me.pnlFont.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlFont.Name = "pnlFont"
        Me.pnlFont.RowCount = 1
        Me.pnlFont.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlFont.Size = New System.Drawing.Size(39, 35)
        Me.pnlFont.TabIndex = 46
        '
        'cmdStrikeOut
        '
        Me.cmdStrikeOut.ButtonBorderColor = System.Drawing.Color.Black
        Me.cmdStrikeOut.ButtonBorderWidth = 1
        Me.cmdStrikeOut.ButtonColor = System.Drawing.Color.White
        Me.cmdStrikeOut.ButtonColorGradient = System.Drawing.Color.Gray
        Me.cmdStrikeOut.ButtonRoundSize = 7
        Me.cmdStrikeOut.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdStrikeOut.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Strikeout, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdStrikeOut.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.cmdStrikeOut.Image = Nothing
        Me.cmdStrikeOut.ImagePosition = SelraVio.SYButton.eImagePosition.Left
        Me.cmdStrikeOut.isGradient = True
        Me.cmdStrikeOut.isRoundButton = True
        Me.cmdStrikeOut.Location = New System.Drawing.Point(519, 3)
        Me.cmdStrikeOut.Name = "cmdStrikeOut"
        Me.cmdStrikeOut.Size = New System.Drawing.Size(29, 29)
        Me.cmdStrikeOut.TabIndex = 5
        Me.cmdStrikeOut.Text = "abc"
        Me.cmdStrikeOut.TextAlign = SelraVio.SYButton.eTextAlign.Center
        '
        'cmdUnderline
        '
        Me.cmdUnderline.ButtonBorderColor = System.Drawing.Color.Black
        Me.cmdUnderline.ButtonBorderWidth = 1
        Me.cmdUnderline.ButtonColor = System.Drawing.Color.White
        Me.cmdUnderline.ButtonColorGradient = System.Drawing.Color.Gray
        Me.cmdUnderline.ButtonRoundSize = 7
        Me.cmdUnderline.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdUnderline.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdUnderline.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.cmdUnderline.Image = Nothing
        Me.cmdUnderline.ImagePosition = SelraVio.SYButton.eImagePosition.Left
        Me.cmdUnderline.isGradient = True
        Me.cmdUnderline.isRoundButton = True
        Me.cmdUnderline.Location = New System.Drawing.Point(484, 3)
        Me.cmdUnderline.Name = "cmdUnderline"
        Me.cmdUnderline.Size = New System.Drawing.Size(29, 29)
        Me.cmdUnderline.TabIndex = 4
        Me.cmdUnderline.Text = "S"
        Me.cmdUnderline.TextAlign = SelraVio.SYButton.eTextAlign.Center
        '
        'cmdItalic
        '
        Me.cmdItalic.ButtonBorderColor = System.Drawing.Color.Black
        Me.cmdItalic.ButtonBorderWidth = 1
        Me.cmdItalic.ButtonColor = System.Drawing.Color.White
        Me.cmdItalic.ButtonColorGradient = System.Drawing.Color.Gray
        Me.cmdItalic.ButtonRoundSize = 7
        Me.cmdItalic.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdItalic.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdItalic.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.cmdItalic.Image = Nothing
        Me.cmdItalic.ImagePosition = SelraVio.SYButton.eImagePosition.Left
        Me.cmdItalic.isGradient = True
        Me.cmdItalic.isRoundButton = True
        Me.cmdItalic.Location = New System.Drawing.Point(449, 3)
        Me.cmdItalic.Name = "cmdItalic"
        Me.cmdItalic.Size = New System.Drawing.Size(29, 29)
        Me.cmdItalic.TabIndex = 3
        Me.cmdItalic.Text = "C"
        Me.cmdItalic.TextAlign = SelraVio.SYButton.eTextAlign.Center
        '
        'cbFont
        '
        Me.cbFont.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.None
        Me.cbFont.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.None
        Me.cbFont.AutoUpdateSearch = False
        Me.cbFont.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cbFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbFont.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cbFont.IsCaseSensitive = Nothing
        Me.cbFont.Location = New System.Drawing.Point(3, 3)
        Me.cbFont.Name = "cbFont"
        Me.cbFont.SelectedIndex = -1
        Me.cbFont.SelectedItem = Nothing
        Me.cbFont.SelectedText = ""
        Me.cbFont.Size = New System.Drawing.Size(305, 29)
        Me.cbFont.TabIndex = 0
        '
        'nudFontSize
        '
        Me.nudFontSize.Dock = System.Windows.Forms.DockStyle.Fill
        Me.nudFontSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudFontSize.Location = New System.Drawing.Point(311, 0)
        Me.nudFontSize.Margin = New System.Windows.Forms.Padding(0)
        Me.nudFontSize.Name = "nudFontSize"
        Me.nudFontSize.Size = New System.Drawing.Size(100, 35)
        Me.nudFontSize.TabIndex = 1
        '
        'cmdBold
        '
        Me.cmdBold.ButtonBorderColor = System.Drawing.Color.Black
        Me.cmdBold.ButtonBorderWidth = 1
        Me.cmdBold.ButtonColor = System.Drawing.Color.White
        Me.cmdBold.ButtonColorGradient = System.Drawing.Color.Gray
        Me.cmdBold.ButtonRoundSize = 7
        Me.cmdBold.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cmdBold.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdBold.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.cmdBold.Image = Nothing
        Me.cmdBold.ImagePosition = SelraVio.SYButton.eImagePosition.Left
        Me.cmdBold.isGradient = True
        Me.cmdBold.isRoundButton = True
        Me.cmdBold.Location = New System.Drawing.Point(414, 3)
        Me.cmdBold.Name = "cmdBold"
        Me.cmdBold.Size = New System.Drawing.Size(29, 29)
        Me.cmdBold.TabIndex = 2
        Me.cmdBold.Text = "B"
        Me.cmdBold.TextAlign = SelraVio.SYButton.eTextAlign.Center
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.ColumnCount = 2
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Absolute, 300.0!))
        Me.TableLayoutPanel1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.Controls.Add(Me.pnlLabelContainer, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.pnlTools, 0, 0)
        Me.TableLayoutPanel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanel1.Location = New System.Drawing.Point(39, 35)
        Me.TableLayoutPanel1.Margin = New System.Windows.Forms.Padding(0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        Me.TableLayoutPanel1.RowCount = 1
        Me.pnlFormDisplay.SetRowSpan(Me.TableLayoutPanel1, 2)
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.TableLayoutPanel1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 695.0!))
        Me.TableLayoutPanel1.Size = New System.Drawing.Size(969, 695)
        Me.TableLayoutPanel1.TabIndex = 47
        '
        'pnlTools
        '
        Me.pnlTools.Controls.Add(Me.tbLabel)
        Me.pnlTools.Controls.Add(Me.pnlMultiplyContent)
        Me.pnlTools.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTools.Location = New System.Drawing.Point(0, 0)
        Me.pnlTools.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlTools.Name = "pnlTools"
        Me.pnlTools.Size = New System.Drawing.Size(300, 695)
        Me.pnlTools.TabIndex = 11
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.BackColor = System.Drawing.Color.LemonChiffon
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.ShowImageMargin = False
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(36, 4)
        '
        'frmEditEtichetteNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1008, 730)
        Me.Controls.Add(Me.pnlFormDisplay)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmEditEtichetteNew"
        Me.Text = "frmEditEtichetteNew"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.tbZoom, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlMultiplyContent.ResumeLayout(False)
        Me.pnlMultiplyContent.PerformLayout()
        CType(Me.nudYOffset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudXOffset, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudYCopies, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudXCopies, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbLabel.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.pnlWindows.Panel1.ResumeLayout(False)
        Me.pnlWindows.Panel2.ResumeLayout(False)
        Me.pnlWindows.ResumeLayout(False)
        Me.pnlMacro.ResumeLayout(False)
        Me.pnlMacro.PerformLayout()
        Me.tsWIndows.ResumeLayout(False)
        Me.tsWIndows.PerformLayout()
        Me.tsButtons.ResumeLayout(False)
        Me.tsButtons.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.pnlWindowsLayout.ResumeLayout(False)
        Me.pnlWindowsLayout.PerformLayout()
        CType(Me.NumericUpDownX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlLabelContainer.ResumeLayout(False)
        CType(Me.pnlPreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxLeftRuler, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxTopRuler, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFormDisplay.ResumeLayout(False)
        Me.pnlFont.ResumeLayout(False)
        CType(Me.nudFontSize, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.pnlTools.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
