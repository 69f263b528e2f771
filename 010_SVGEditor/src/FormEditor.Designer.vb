Partial Class FormEditor
    Inherits System.Windows.Forms.Form

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormEditor))
        Me.MenuStrip1 = New SVGEditor.MenuStripOptimized(Me.components)
        Me.FileToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NewToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.OpenToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaveAsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExitToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.UndoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RedoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CopyToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PasteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.RemoveToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ResizeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ColorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.RGBColorsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.GrayscaleToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BlackWhiteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SaturationToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelOptimized2 = New SelraVio.PanelOptimized(Me.components)
        Me.lblFilename = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.lblSize = New System.Windows.Forms.Label()
        Me.lblMouse = New System.Windows.Forms.Label()
        Me.lblTime = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.pnlTop = New SelraVio.PanelOptimized(Me.components)
        Me.pnlElements = New SVGEditor.FlowLayoutPanelOptimized(Me.components)
        Me.btnCursor = New System.Windows.Forms.Button()
        Me.btnLine = New System.Windows.Forms.Button()
        Me.btnRectangle = New System.Windows.Forms.Button()
        Me.btnEllipse = New System.Windows.Forms.Button()
        Me.btnText = New System.Windows.Forms.Button()
        Me.btnImage = New System.Windows.Forms.Button()
        Me.btnTable = New System.Windows.Forms.Button()
        Me.btnBarcode = New System.Windows.Forms.Button()
        Me.btnBarcode128 = New System.Windows.Forms.Button()
        Me.btnBarcodeEAN13 = New System.Windows.Forms.Button()
        Me.btnQRCode = New System.Windows.Forms.Button()
        Me.pnlZoom = New SelraVio.PanelOptimized(Me.components)
        Me.ddlZoom = New System.Windows.Forms.ComboBox()
        Me.imgShowGrid = New System.Windows.Forms.PictureBox()
        Me.pnlPreview = New SelraVio.PanelOptimized(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.imgRulesHorizontal = New System.Windows.Forms.PictureBox()
        Me.imgRulesVertical = New System.Windows.Forms.PictureBox()
        Me.imgPreview = New System.Windows.Forms.PictureBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MoveUpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveDownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.BringToFrontToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.SendToBackToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabMacros = New System.Windows.Forms.TabPage()
        Me.UcMacros1 = New SVGEditor.UcMacros()
        Me.TabAttributes = New System.Windows.Forms.TabPage()
        Me.pnlTextAlign = New SelraVio.PanelOptimized(Me.components)
        Me.imgTextAlignLeft = New System.Windows.Forms.PictureBox()
        Me.imgTextAlignCenter = New System.Windows.Forms.PictureBox()
        Me.imgTextAlignRight = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.pgAttributes = New SVGEditor.FilteredPropertyGrid()
        Me.TabElements = New System.Windows.Forms.TabPage()
        Me.UcElements1 = New SVGEditor.UcElements()
        Me.PanelOptimized1 = New SelraVio.PanelOptimized(Me.components)
        Me.pnlTitle = New SelraVio.PanelOptimized(Me.components)
        Me.imgAdvancedButton = New System.Windows.Forms.PictureBox()
        Me.lblTitle = New System.Windows.Forms.Label()
        Me.imgMinimize = New System.Windows.Forms.PictureBox()
        Me.imgMaximize = New System.Windows.Forms.PictureBox()
        Me.imgClose = New System.Windows.Forms.PictureBox()
        Me.imgIcon = New System.Windows.Forms.PictureBox()
        Me.TMouse = New System.Windows.Forms.Timer(Me.components)
        Me.THour = New System.Windows.Forms.Timer(Me.components)
        Me.MenuStrip1.SuspendLayout()
        Me.PanelOptimized2.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTop.SuspendLayout()
        Me.pnlElements.SuspendLayout()
        Me.pnlZoom.SuspendLayout()
        CType(Me.imgShowGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlPreview.SuspendLayout()
        CType(Me.imgRulesHorizontal, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgRulesVertical, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabMacros.SuspendLayout()
        Me.TabAttributes.SuspendLayout()
        Me.pnlTextAlign.SuspendLayout()
        CType(Me.imgTextAlignLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgTextAlignCenter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgTextAlignRight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabElements.SuspendLayout()
        Me.PanelOptimized1.SuspendLayout()
        Me.pnlTitle.SuspendLayout()
        CType(Me.imgAdvancedButton, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgMinimize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgMaximize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgClose, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.FileToolStripMenuItem, Me.EditToolStripMenuItem, Me.ImageToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 36)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(1008, 24)
        Me.MenuStrip1.TabIndex = 3
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'FileToolStripMenuItem
        '
        Me.FileToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.NewToolStripMenuItem, Me.OpenToolStripMenuItem, Me.SaveToolStripMenuItem, Me.SaveAsToolStripMenuItem, Me.ExitToolStripMenuItem})
        Me.FileToolStripMenuItem.Name = "FileToolStripMenuItem"
        Me.FileToolStripMenuItem.Size = New System.Drawing.Size(37, 20)
        Me.FileToolStripMenuItem.Text = "&File"
        '
        'NewToolStripMenuItem
        '
        Me.NewToolStripMenuItem.Image = CType(resources.GetObject("NewToolStripMenuItem.Image"), System.Drawing.Image)
        Me.NewToolStripMenuItem.Name = "NewToolStripMenuItem"
        Me.NewToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N), System.Windows.Forms.Keys)
        Me.NewToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.NewToolStripMenuItem.Tag = "SVG001"
        Me.NewToolStripMenuItem.Text = "&New"
        '
        'OpenToolStripMenuItem
        '
        Me.OpenToolStripMenuItem.Image = CType(resources.GetObject("OpenToolStripMenuItem.Image"), System.Drawing.Image)
        Me.OpenToolStripMenuItem.Name = "OpenToolStripMenuItem"
        Me.OpenToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O), System.Windows.Forms.Keys)
        Me.OpenToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.OpenToolStripMenuItem.Tag = "SVG002"
        Me.OpenToolStripMenuItem.Text = "&Open"
        '
        'SaveToolStripMenuItem
        '
        Me.SaveToolStripMenuItem.Enabled = False
        Me.SaveToolStripMenuItem.Image = CType(resources.GetObject("SaveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveToolStripMenuItem.Name = "SaveToolStripMenuItem"
        Me.SaveToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.SaveToolStripMenuItem.Tag = "SVG003"
        Me.SaveToolStripMenuItem.Text = "&Save"
        '
        'SaveAsToolStripMenuItem
        '
        Me.SaveAsToolStripMenuItem.Enabled = False
        Me.SaveAsToolStripMenuItem.Image = CType(resources.GetObject("SaveAsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaveAsToolStripMenuItem.Name = "SaveAsToolStripMenuItem"
        Me.SaveAsToolStripMenuItem.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Alt) _
            Or System.Windows.Forms.Keys.S), System.Windows.Forms.Keys)
        Me.SaveAsToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.SaveAsToolStripMenuItem.Tag = "SVG004"
        Me.SaveAsToolStripMenuItem.Text = "Save As..."
        '
        'ExitToolStripMenuItem
        '
        Me.ExitToolStripMenuItem.Image = CType(resources.GetObject("ExitToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ExitToolStripMenuItem.Name = "ExitToolStripMenuItem"
        Me.ExitToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Alt Or System.Windows.Forms.Keys.F4), System.Windows.Forms.Keys)
        Me.ExitToolStripMenuItem.Size = New System.Drawing.Size(186, 22)
        Me.ExitToolStripMenuItem.Tag = "SVG006"
        Me.ExitToolStripMenuItem.Text = "&Exit"
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.UndoToolStripMenuItem, Me.RedoToolStripMenuItem, Me.ToolStripSeparator2, Me.CopyToolStripMenuItem, Me.PasteToolStripMenuItem, Me.ToolStripSeparator1, Me.RemoveToolStripMenuItem, Me.SelectAllToolStripMenuItem})
        Me.EditToolStripMenuItem.Enabled = False
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        Me.EditToolStripMenuItem.Size = New System.Drawing.Size(39, 20)
        Me.EditToolStripMenuItem.Tag = "SVG007"
        Me.EditToolStripMenuItem.Text = "E&dit"
        '
        'UndoToolStripMenuItem
        '
        Me.UndoToolStripMenuItem.Image = CType(resources.GetObject("UndoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.UndoToolStripMenuItem.Name = "UndoToolStripMenuItem"
        Me.UndoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Z), System.Windows.Forms.Keys)
        Me.UndoToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.UndoToolStripMenuItem.Tag = "SVG042"
        Me.UndoToolStripMenuItem.Text = "Undo"
        '
        'RedoToolStripMenuItem
        '
        Me.RedoToolStripMenuItem.Image = CType(resources.GetObject("RedoToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RedoToolStripMenuItem.Name = "RedoToolStripMenuItem"
        Me.RedoToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Y), System.Windows.Forms.Keys)
        Me.RedoToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.RedoToolStripMenuItem.Tag = "SVG052"
        Me.RedoToolStripMenuItem.Text = "Redo"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(161, 6)
        '
        'CopyToolStripMenuItem
        '
        Me.CopyToolStripMenuItem.Image = CType(resources.GetObject("CopyToolStripMenuItem.Image"), System.Drawing.Image)
        Me.CopyToolStripMenuItem.Name = "CopyToolStripMenuItem"
        Me.CopyToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+C"
        Me.CopyToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.C), System.Windows.Forms.Keys)
        Me.CopyToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.CopyToolStripMenuItem.Tag = "SVG008"
        Me.CopyToolStripMenuItem.Text = "&Copy"
        '
        'PasteToolStripMenuItem
        '
        Me.PasteToolStripMenuItem.Image = CType(resources.GetObject("PasteToolStripMenuItem.Image"), System.Drawing.Image)
        Me.PasteToolStripMenuItem.Name = "PasteToolStripMenuItem"
        Me.PasteToolStripMenuItem.ShortcutKeyDisplayString = "Ctrl+V"
        Me.PasteToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.V), System.Windows.Forms.Keys)
        Me.PasteToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.PasteToolStripMenuItem.Tag = "SVG009"
        Me.PasteToolStripMenuItem.Text = "&Paste"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(161, 6)
        '
        'RemoveToolStripMenuItem
        '
        Me.RemoveToolStripMenuItem.Image = CType(resources.GetObject("RemoveToolStripMenuItem.Image"), System.Drawing.Image)
        Me.RemoveToolStripMenuItem.Name = "RemoveToolStripMenuItem"
        Me.RemoveToolStripMenuItem.ShortcutKeyDisplayString = "Del"
        Me.RemoveToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.RemoveToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.RemoveToolStripMenuItem.Tag = "SVG010"
        Me.RemoveToolStripMenuItem.Text = "&Remove"
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.SelectAllToolStripMenuItem.Text = "&Select All"
        Me.SelectAllToolStripMenuItem.Visible = False
        '
        'ImageToolStripMenuItem
        '
        Me.ImageToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ResizeToolStripMenuItem, Me.ColorsToolStripMenuItem, Me.SaturationToolStripMenuItem})
        Me.ImageToolStripMenuItem.Enabled = False
        Me.ImageToolStripMenuItem.Name = "ImageToolStripMenuItem"
        Me.ImageToolStripMenuItem.Size = New System.Drawing.Size(52, 20)
        Me.ImageToolStripMenuItem.Tag = "SVG011"
        Me.ImageToolStripMenuItem.Text = "&Image"
        '
        'ResizeToolStripMenuItem
        '
        Me.ResizeToolStripMenuItem.Image = CType(resources.GetObject("ResizeToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ResizeToolStripMenuItem.Name = "ResizeToolStripMenuItem"
        Me.ResizeToolStripMenuItem.Size = New System.Drawing.Size(109, 22)
        Me.ResizeToolStripMenuItem.Tag = "SVG012"
        Me.ResizeToolStripMenuItem.Text = "&Resize "
        '
        'ColorsToolStripMenuItem
        '
        Me.ColorsToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.RGBColorsToolStripMenuItem, Me.GrayscaleToolStripMenuItem, Me.BlackWhiteToolStripMenuItem})
        Me.ColorsToolStripMenuItem.Image = CType(resources.GetObject("ColorsToolStripMenuItem.Image"), System.Drawing.Image)
        Me.ColorsToolStripMenuItem.Name = "ColorsToolStripMenuItem"
        Me.ColorsToolStripMenuItem.Size = New System.Drawing.Size(109, 22)
        Me.ColorsToolStripMenuItem.Tag = "SVG013"
        Me.ColorsToolStripMenuItem.Text = "Colors"
        '
        'RGBColorsToolStripMenuItem
        '
        Me.RGBColorsToolStripMenuItem.Name = "RGBColorsToolStripMenuItem"
        Me.RGBColorsToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.RGBColorsToolStripMenuItem.Tag = "SVG014"
        Me.RGBColorsToolStripMenuItem.Text = "RGB"
        '
        'GrayscaleToolStripMenuItem
        '
        Me.GrayscaleToolStripMenuItem.Name = "GrayscaleToolStripMenuItem"
        Me.GrayscaleToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.GrayscaleToolStripMenuItem.Tag = "SVG015"
        Me.GrayscaleToolStripMenuItem.Text = "Grayscale"
        '
        'BlackWhiteToolStripMenuItem
        '
        Me.BlackWhiteToolStripMenuItem.Name = "BlackWhiteToolStripMenuItem"
        Me.BlackWhiteToolStripMenuItem.Size = New System.Drawing.Size(144, 22)
        Me.BlackWhiteToolStripMenuItem.Tag = "SVG016"
        Me.BlackWhiteToolStripMenuItem.Text = "Black - White"
        '
        'SaturationToolStripMenuItem
        '
        Me.SaturationToolStripMenuItem.Image = CType(resources.GetObject("SaturationToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SaturationToolStripMenuItem.Name = "SaturationToolStripMenuItem"
        Me.SaturationToolStripMenuItem.Size = New System.Drawing.Size(109, 22)
        Me.SaturationToolStripMenuItem.Tag = ""
        Me.SaturationToolStripMenuItem.Text = "HSL"
        '
        'PanelOptimized2
        '
        Me.PanelOptimized2.BackColor = System.Drawing.Color.LightGray
        Me.PanelOptimized2.Controls.Add(Me.lblFilename)
        Me.PanelOptimized2.Controls.Add(Me.PictureBox1)
        Me.PanelOptimized2.Controls.Add(Me.lblSize)
        Me.PanelOptimized2.Controls.Add(Me.lblMouse)
        Me.PanelOptimized2.Controls.Add(Me.lblTime)
        Me.PanelOptimized2.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelOptimized2.Location = New System.Drawing.Point(0, 706)
        Me.PanelOptimized2.Name = "PanelOptimized2"
        Me.PanelOptimized2.Size = New System.Drawing.Size(1008, 24)
        Me.PanelOptimized2.TabIndex = 9
        '
        'lblFilename
        '
        Me.lblFilename.BackColor = System.Drawing.Color.Transparent
        Me.lblFilename.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilename.Location = New System.Drawing.Point(3, 2)
        Me.lblFilename.Name = "lblFilename"
        Me.lblFilename.Size = New System.Drawing.Size(612, 19)
        Me.lblFilename.TabIndex = 9
        Me.lblFilename.Text = "Label3"
        Me.lblFilename.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(11, 2)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(19, 0)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'lblSize
        '
        Me.lblSize.BackColor = System.Drawing.Color.Transparent
        Me.lblSize.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblSize.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSize.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblSize.Location = New System.Drawing.Point(784, 0)
        Me.lblSize.Name = "lblSize"
        Me.lblSize.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.lblSize.Size = New System.Drawing.Size(74, 24)
        Me.lblSize.TabIndex = 7
        Me.lblSize.Text = "0x0 px"
        Me.lblSize.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblMouse
        '
        Me.lblMouse.BackColor = System.Drawing.Color.Transparent
        Me.lblMouse.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblMouse.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMouse.Location = New System.Drawing.Point(858, 0)
        Me.lblMouse.Name = "lblMouse"
        Me.lblMouse.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.lblMouse.Size = New System.Drawing.Size(94, 24)
        Me.lblMouse.TabIndex = 6
        Me.lblMouse.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblTime
        '
        Me.lblTime.BackColor = System.Drawing.Color.Transparent
        Me.lblTime.Dock = System.Windows.Forms.DockStyle.Right
        Me.lblTime.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTime.Location = New System.Drawing.Point(952, 0)
        Me.lblTime.Name = "lblTime"
        Me.lblTime.Padding = New System.Windows.Forms.Padding(0, 0, 2, 0)
        Me.lblTime.Size = New System.Drawing.Size(56, 24)
        Me.lblTime.TabIndex = 10
        Me.lblTime.Text = "00:00:00"
        Me.lblTime.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(2, 17)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(145, 17)
        Me.Label2.TabIndex = 15
        Me.Label2.Tag = "SVG017"
        Me.Label2.Text = "Zoom %"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'pnlTop
        '
        Me.pnlTop.BackColor = System.Drawing.Color.WhiteSmoke
        Me.pnlTop.Controls.Add(Me.pnlElements)
        Me.pnlTop.Controls.Add(Me.pnlZoom)
        Me.pnlTop.Controls.Add(Me.imgShowGrid)
        Me.pnlTop.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTop.Location = New System.Drawing.Point(0, 60)
        Me.pnlTop.Name = "pnlTop"
        Me.pnlTop.Size = New System.Drawing.Size(1008, 52)
        Me.pnlTop.TabIndex = 10
        '
        'pnlElements
        '
        Me.pnlElements.BackColor = System.Drawing.Color.Transparent
        Me.pnlElements.Controls.Add(Me.btnCursor)
        Me.pnlElements.Controls.Add(Me.btnLine)
        Me.pnlElements.Controls.Add(Me.btnRectangle)
        Me.pnlElements.Controls.Add(Me.btnEllipse)
        Me.pnlElements.Controls.Add(Me.btnText)
        Me.pnlElements.Controls.Add(Me.btnImage)
        Me.pnlElements.Controls.Add(Me.btnTable)
        Me.pnlElements.Controls.Add(Me.btnBarcode)
        Me.pnlElements.Controls.Add(Me.btnBarcode128)
        Me.pnlElements.Controls.Add(Me.btnBarcodeEAN13)
        Me.pnlElements.Controls.Add(Me.btnQRCode)
        Me.pnlElements.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlElements.Enabled = False
        Me.pnlElements.Location = New System.Drawing.Point(0, 0)
        Me.pnlElements.Name = "pnlElements"
        Me.pnlElements.Padding = New System.Windows.Forms.Padding(6, 6, 0, 0)
        Me.pnlElements.Size = New System.Drawing.Size(729, 52)
        Me.pnlElements.TabIndex = 8
        '
        'btnCursor
        '
        Me.btnCursor.Image = CType(resources.GetObject("btnCursor.Image"), System.Drawing.Image)
        Me.btnCursor.Location = New System.Drawing.Point(9, 9)
        Me.btnCursor.Name = "btnCursor"
        Me.btnCursor.Size = New System.Drawing.Size(36, 36)
        Me.btnCursor.TabIndex = 0
        Me.btnCursor.TabStop = False
        Me.btnCursor.UseVisualStyleBackColor = True
        '
        'btnLine
        '
        Me.btnLine.Image = CType(resources.GetObject("btnLine.Image"), System.Drawing.Image)
        Me.btnLine.Location = New System.Drawing.Point(51, 9)
        Me.btnLine.Name = "btnLine"
        Me.btnLine.Size = New System.Drawing.Size(36, 36)
        Me.btnLine.TabIndex = 1
        Me.btnLine.TabStop = False
        Me.btnLine.UseVisualStyleBackColor = True
        '
        'btnRectangle
        '
        Me.btnRectangle.Image = CType(resources.GetObject("btnRectangle.Image"), System.Drawing.Image)
        Me.btnRectangle.Location = New System.Drawing.Point(93, 9)
        Me.btnRectangle.Name = "btnRectangle"
        Me.btnRectangle.Size = New System.Drawing.Size(36, 36)
        Me.btnRectangle.TabIndex = 2
        Me.btnRectangle.TabStop = False
        Me.btnRectangle.UseVisualStyleBackColor = True
        '
        'btnEllipse
        '
        Me.btnEllipse.Image = CType(resources.GetObject("btnEllipse.Image"), System.Drawing.Image)
        Me.btnEllipse.Location = New System.Drawing.Point(135, 9)
        Me.btnEllipse.Name = "btnEllipse"
        Me.btnEllipse.Size = New System.Drawing.Size(36, 36)
        Me.btnEllipse.TabIndex = 9
        Me.btnEllipse.TabStop = False
        Me.btnEllipse.UseVisualStyleBackColor = True
        '
        'btnText
        '
        Me.btnText.Image = CType(resources.GetObject("btnText.Image"), System.Drawing.Image)
        Me.btnText.Location = New System.Drawing.Point(177, 9)
        Me.btnText.Name = "btnText"
        Me.btnText.Size = New System.Drawing.Size(36, 36)
        Me.btnText.TabIndex = 10
        Me.btnText.TabStop = False
        Me.btnText.UseVisualStyleBackColor = True
        '
        'btnImage
        '
        Me.btnImage.Image = CType(resources.GetObject("btnImage.Image"), System.Drawing.Image)
        Me.btnImage.Location = New System.Drawing.Point(219, 9)
        Me.btnImage.Name = "btnImage"
        Me.btnImage.Size = New System.Drawing.Size(36, 36)
        Me.btnImage.TabIndex = 12
        Me.btnImage.TabStop = False
        Me.btnImage.UseVisualStyleBackColor = True
        '
        'btnTable
        '
        Me.btnTable.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTable.Image = CType(resources.GetObject("btnTable.Image"), System.Drawing.Image)
        Me.btnTable.Location = New System.Drawing.Point(261, 9)
        Me.btnTable.Name = "btnTable"
        Me.btnTable.Size = New System.Drawing.Size(36, 36)
        Me.btnTable.TabIndex = 19
        Me.btnTable.TabStop = False
        Me.btnTable.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnTable.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnTable.UseVisualStyleBackColor = True
        '
        'btnBarcode
        '
        Me.btnBarcode.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBarcode.Image = CType(resources.GetObject("btnBarcode.Image"), System.Drawing.Image)
        Me.btnBarcode.Location = New System.Drawing.Point(303, 9)
        Me.btnBarcode.Name = "btnBarcode"
        Me.btnBarcode.Size = New System.Drawing.Size(36, 36)
        Me.btnBarcode.TabIndex = 16
        Me.btnBarcode.TabStop = False
        Me.btnBarcode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBarcode.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnBarcode.UseVisualStyleBackColor = True
        Me.btnBarcode.Visible = False
        '
        'btnBarcode128
        '
        Me.btnBarcode128.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBarcode128.Image = CType(resources.GetObject("btnBarcode128.Image"), System.Drawing.Image)
        Me.btnBarcode128.Location = New System.Drawing.Point(345, 9)
        Me.btnBarcode128.Name = "btnBarcode128"
        Me.btnBarcode128.Size = New System.Drawing.Size(107, 36)
        Me.btnBarcode128.TabIndex = 15
        Me.btnBarcode128.TabStop = False
        Me.btnBarcode128.Text = " Code 128"
        Me.btnBarcode128.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBarcode128.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnBarcode128.UseVisualStyleBackColor = True
        Me.btnBarcode128.Visible = False
        '
        'btnBarcodeEAN13
        '
        Me.btnBarcodeEAN13.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBarcodeEAN13.Image = CType(resources.GetObject("btnBarcodeEAN13.Image"), System.Drawing.Image)
        Me.btnBarcodeEAN13.Location = New System.Drawing.Point(458, 9)
        Me.btnBarcodeEAN13.Name = "btnBarcodeEAN13"
        Me.btnBarcodeEAN13.Size = New System.Drawing.Size(107, 36)
        Me.btnBarcodeEAN13.TabIndex = 18
        Me.btnBarcodeEAN13.TabStop = False
        Me.btnBarcodeEAN13.Text = "EAN 13"
        Me.btnBarcodeEAN13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBarcodeEAN13.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnBarcodeEAN13.UseVisualStyleBackColor = True
        Me.btnBarcodeEAN13.Visible = False
        '
        'btnQRCode
        '
        Me.btnQRCode.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnQRCode.Image = CType(resources.GetObject("btnQRCode.Image"), System.Drawing.Image)
        Me.btnQRCode.Location = New System.Drawing.Point(571, 9)
        Me.btnQRCode.Name = "btnQRCode"
        Me.btnQRCode.Size = New System.Drawing.Size(36, 36)
        Me.btnQRCode.TabIndex = 17
        Me.btnQRCode.TabStop = False
        Me.btnQRCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnQRCode.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnQRCode.UseVisualStyleBackColor = True
        Me.btnQRCode.Visible = False
        '
        'pnlZoom
        '
        Me.pnlZoom.BackColor = System.Drawing.Color.Transparent
        Me.pnlZoom.Controls.Add(Me.ddlZoom)
        Me.pnlZoom.Controls.Add(Me.Label2)
        Me.pnlZoom.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlZoom.Location = New System.Drawing.Point(729, 0)
        Me.pnlZoom.Name = "pnlZoom"
        Me.pnlZoom.Size = New System.Drawing.Size(237, 52)
        Me.pnlZoom.TabIndex = 18
        '
        'ddlZoom
        '
        Me.ddlZoom.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ddlZoom.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlZoom.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ddlZoom.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlZoom.FormattingEnabled = True
        Me.ddlZoom.Items.AddRange(New Object() {"10", "20", "30", "40", "50", "60", "70", "80", "90", "100", "110", "120", "150", "180", "200", "250", "300", "350", "400", "450", "500", "550", "600", "700", "800"})
        Me.ddlZoom.Location = New System.Drawing.Point(148, 15)
        Me.ddlZoom.Name = "ddlZoom"
        Me.ddlZoom.Size = New System.Drawing.Size(76, 21)
        Me.ddlZoom.TabIndex = 17
        '
        'imgShowGrid
        '
        Me.imgShowGrid.BackColor = System.Drawing.Color.Transparent
        Me.imgShowGrid.Dock = System.Windows.Forms.DockStyle.Right
        Me.imgShowGrid.Image = CType(resources.GetObject("imgShowGrid.Image"), System.Drawing.Image)
        Me.imgShowGrid.Location = New System.Drawing.Point(966, 0)
        Me.imgShowGrid.Name = "imgShowGrid"
        Me.imgShowGrid.Size = New System.Drawing.Size(42, 52)
        Me.imgShowGrid.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgShowGrid.TabIndex = 9
        Me.imgShowGrid.TabStop = False
        '
        'pnlPreview
        '
        Me.pnlPreview.AllowDrop = True
        Me.pnlPreview.AutoScroll = True
        Me.pnlPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPreview.Controls.Add(Me.Label4)
        Me.pnlPreview.Controls.Add(Me.imgRulesHorizontal)
        Me.pnlPreview.Controls.Add(Me.imgRulesVertical)
        Me.pnlPreview.Controls.Add(Me.imgPreview)
        Me.pnlPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlPreview.Location = New System.Drawing.Point(291, 112)
        Me.pnlPreview.Name = "pnlPreview"
        Me.pnlPreview.Size = New System.Drawing.Size(717, 594)
        Me.pnlPreview.TabIndex = 9
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 32)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "mm"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'imgRulesHorizontal
        '
        Me.imgRulesHorizontal.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgRulesHorizontal.BackColor = System.Drawing.Color.WhiteSmoke
        Me.imgRulesHorizontal.Location = New System.Drawing.Point(30, -1)
        Me.imgRulesHorizontal.Name = "imgRulesHorizontal"
        Me.imgRulesHorizontal.Size = New System.Drawing.Size(686, 32)
        Me.imgRulesHorizontal.TabIndex = 2
        Me.imgRulesHorizontal.TabStop = False
        '
        'imgRulesVertical
        '
        Me.imgRulesVertical.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.imgRulesVertical.BackColor = System.Drawing.Color.WhiteSmoke
        Me.imgRulesVertical.Location = New System.Drawing.Point(0, 30)
        Me.imgRulesVertical.Name = "imgRulesVertical"
        Me.imgRulesVertical.Size = New System.Drawing.Size(32, 563)
        Me.imgRulesVertical.TabIndex = 1
        Me.imgRulesVertical.TabStop = False
        '
        'imgPreview
        '
        Me.imgPreview.BackColor = System.Drawing.Color.Transparent
        Me.imgPreview.ContextMenuStrip = Me.ContextMenuStrip1
        Me.imgPreview.Location = New System.Drawing.Point(30, 30)
        Me.imgPreview.Name = "imgPreview"
        Me.imgPreview.Size = New System.Drawing.Size(0, 0)
        Me.imgPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgPreview.TabIndex = 4
        Me.imgPreview.TabStop = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MoveUpToolStripMenuItem, Me.MoveDownToolStripMenuItem, Me.BringToFrontToolStripMenuItem, Me.SendToBackToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(148, 92)
        '
        'MoveUpToolStripMenuItem
        '
        Me.MoveUpToolStripMenuItem.Image = CType(resources.GetObject("MoveUpToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MoveUpToolStripMenuItem.Name = "MoveUpToolStripMenuItem"
        Me.MoveUpToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.MoveUpToolStripMenuItem.Tag = "SVG046"
        Me.MoveUpToolStripMenuItem.Text = "Move Up"
        '
        'MoveDownToolStripMenuItem
        '
        Me.MoveDownToolStripMenuItem.Image = CType(resources.GetObject("MoveDownToolStripMenuItem.Image"), System.Drawing.Image)
        Me.MoveDownToolStripMenuItem.Name = "MoveDownToolStripMenuItem"
        Me.MoveDownToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.MoveDownToolStripMenuItem.Tag = "SVG047"
        Me.MoveDownToolStripMenuItem.Text = "Move Down"
        '
        'BringToFrontToolStripMenuItem
        '
        Me.BringToFrontToolStripMenuItem.Image = CType(resources.GetObject("BringToFrontToolStripMenuItem.Image"), System.Drawing.Image)
        Me.BringToFrontToolStripMenuItem.Name = "BringToFrontToolStripMenuItem"
        Me.BringToFrontToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.BringToFrontToolStripMenuItem.Tag = "SVG044"
        Me.BringToFrontToolStripMenuItem.Text = "Bring to Front"
        '
        'SendToBackToolStripMenuItem
        '
        Me.SendToBackToolStripMenuItem.Image = CType(resources.GetObject("SendToBackToolStripMenuItem.Image"), System.Drawing.Image)
        Me.SendToBackToolStripMenuItem.Name = "SendToBackToolStripMenuItem"
        Me.SendToBackToolStripMenuItem.Size = New System.Drawing.Size(147, 22)
        Me.SendToBackToolStripMenuItem.Tag = "SVG045"
        Me.SendToBackToolStripMenuItem.Text = "Send to Back"
        '
        'TabControl1
        '
        Me.TabControl1.Alignment = System.Windows.Forms.TabAlignment.Left
        Me.TabControl1.Controls.Add(Me.TabMacros)
        Me.TabControl1.Controls.Add(Me.TabAttributes)
        Me.TabControl1.Controls.Add(Me.TabElements)
        Me.TabControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TabControl1.DrawMode = System.Windows.Forms.TabDrawMode.OwnerDrawFixed
        Me.TabControl1.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.Location = New System.Drawing.Point(4, 4)
        Me.TabControl1.Multiline = True
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(283, 586)
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.Fixed
        Me.TabControl1.TabIndex = 9
        '
        'TabMacros
        '
        Me.TabMacros.BackColor = System.Drawing.Color.White
        Me.TabMacros.Controls.Add(Me.UcMacros1)
        Me.TabMacros.Location = New System.Drawing.Point(27, 4)
        Me.TabMacros.Name = "TabMacros"
        Me.TabMacros.Padding = New System.Windows.Forms.Padding(3)
        Me.TabMacros.Size = New System.Drawing.Size(252, 578)
        Me.TabMacros.TabIndex = 0
        Me.TabMacros.Tag = "SVG018"
        Me.TabMacros.Text = "Macros"
        Me.TabMacros.UseVisualStyleBackColor = True
        '
        'UcMacros1
        '
        Me.UcMacros1.AllowDrop = True
        Me.UcMacros1.DisplayFilter = SVGEditor.UcMacros.eDisplayFilter.Standard
        Me.UcMacros1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcMacros1.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.UcMacros1.Location = New System.Drawing.Point(3, 3)
        Me.UcMacros1.Name = "UcMacros1"
        Me.UcMacros1.Size = New System.Drawing.Size(246, 572)
        Me.UcMacros1.TabIndex = 0
        '
        'TabAttributes
        '
        Me.TabAttributes.BackColor = System.Drawing.Color.White
        Me.TabAttributes.Controls.Add(Me.pnlTextAlign)
        Me.TabAttributes.Controls.Add(Me.Label5)
        Me.TabAttributes.Controls.Add(Me.pgAttributes)
        Me.TabAttributes.Location = New System.Drawing.Point(27, 4)
        Me.TabAttributes.Name = "TabAttributes"
        Me.TabAttributes.Padding = New System.Windows.Forms.Padding(3)
        Me.TabAttributes.Size = New System.Drawing.Size(252, 578)
        Me.TabAttributes.TabIndex = 1
        Me.TabAttributes.Tag = "SVG019"
        Me.TabAttributes.Text = "Attributes"
        Me.TabAttributes.UseVisualStyleBackColor = True
        '
        'pnlTextAlign
        '
        Me.pnlTextAlign.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlTextAlign.BackColor = System.Drawing.Color.White
        Me.pnlTextAlign.Controls.Add(Me.imgTextAlignLeft)
        Me.pnlTextAlign.Controls.Add(Me.imgTextAlignCenter)
        Me.pnlTextAlign.Controls.Add(Me.imgTextAlignRight)
        Me.pnlTextAlign.Location = New System.Drawing.Point(174, 2)
        Me.pnlTextAlign.Name = "pnlTextAlign"
        Me.pnlTextAlign.Size = New System.Drawing.Size(75, 25)
        Me.pnlTextAlign.TabIndex = 20
        '
        'imgTextAlignLeft
        '
        Me.imgTextAlignLeft.Image = CType(resources.GetObject("imgTextAlignLeft.Image"), System.Drawing.Image)
        Me.imgTextAlignLeft.Location = New System.Drawing.Point(2, 0)
        Me.imgTextAlignLeft.Name = "imgTextAlignLeft"
        Me.imgTextAlignLeft.Size = New System.Drawing.Size(25, 25)
        Me.imgTextAlignLeft.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgTextAlignLeft.TabIndex = 2
        Me.imgTextAlignLeft.TabStop = False
        '
        'imgTextAlignCenter
        '
        Me.imgTextAlignCenter.Image = CType(resources.GetObject("imgTextAlignCenter.Image"), System.Drawing.Image)
        Me.imgTextAlignCenter.Location = New System.Drawing.Point(26, 0)
        Me.imgTextAlignCenter.Margin = New System.Windows.Forms.Padding(0)
        Me.imgTextAlignCenter.Name = "imgTextAlignCenter"
        Me.imgTextAlignCenter.Size = New System.Drawing.Size(25, 25)
        Me.imgTextAlignCenter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgTextAlignCenter.TabIndex = 1
        Me.imgTextAlignCenter.TabStop = False
        '
        'imgTextAlignRight
        '
        Me.imgTextAlignRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.imgTextAlignRight.Image = CType(resources.GetObject("imgTextAlignRight.Image"), System.Drawing.Image)
        Me.imgTextAlignRight.Location = New System.Drawing.Point(50, 0)
        Me.imgTextAlignRight.Name = "imgTextAlignRight"
        Me.imgTextAlignRight.Size = New System.Drawing.Size(25, 25)
        Me.imgTextAlignRight.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgTextAlignRight.TabIndex = 0
        Me.imgTextAlignRight.TabStop = False
        '
        'Label5
        '
        Me.Label5.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(246, 25)
        Me.Label5.TabIndex = 19
        Me.Label5.Tag = "SVG019"
        Me.Label5.Text = "Attributes"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pgAttributes
        '
        Me.pgAttributes.BrowsableProperties = Nothing
        Me.pgAttributes.CategoryForeColor = System.Drawing.SystemColors.InactiveCaptionText
        Me.pgAttributes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pgAttributes.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pgAttributes.HelpVisible = False
        Me.pgAttributes.HiddenAttributes = Nothing
        Me.pgAttributes.HiddenProperties = Nothing
        Me.pgAttributes.LineColor = System.Drawing.SystemColors.ControlDark
        Me.pgAttributes.Location = New System.Drawing.Point(3, 3)
        Me.pgAttributes.Name = "pgAttributes"
        Me.pgAttributes.PropertySort = System.Windows.Forms.PropertySort.NoSort
        Me.pgAttributes.Size = New System.Drawing.Size(246, 572)
        Me.pgAttributes.TabIndex = 0
        '
        'TabElements
        '
        Me.TabElements.BackColor = System.Drawing.Color.White
        Me.TabElements.Controls.Add(Me.UcElements1)
        Me.TabElements.Location = New System.Drawing.Point(27, 4)
        Me.TabElements.Name = "TabElements"
        Me.TabElements.Size = New System.Drawing.Size(252, 578)
        Me.TabElements.TabIndex = 2
        Me.TabElements.Tag = "SVG020"
        Me.TabElements.Text = "Elements"
        Me.TabElements.UseVisualStyleBackColor = True
        '
        'UcElements1
        '
        Me.UcElements1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcElements1.Enabled = False
        Me.UcElements1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcElements1.ForeColor = System.Drawing.Color.Black
        Me.UcElements1.Location = New System.Drawing.Point(0, 0)
        Me.UcElements1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.UcElements1.Name = "UcElements1"
        Me.UcElements1.Size = New System.Drawing.Size(252, 578)
        Me.UcElements1.TabIndex = 2
        '
        'PanelOptimized1
        '
        Me.PanelOptimized1.BackColor = System.Drawing.Color.Gainsboro
        Me.PanelOptimized1.Controls.Add(Me.TabControl1)
        Me.PanelOptimized1.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelOptimized1.Location = New System.Drawing.Point(0, 112)
        Me.PanelOptimized1.Name = "PanelOptimized1"
        Me.PanelOptimized1.Padding = New System.Windows.Forms.Padding(4)
        Me.PanelOptimized1.Size = New System.Drawing.Size(291, 594)
        Me.PanelOptimized1.TabIndex = 11
        '
        'pnlTitle
        '
        Me.pnlTitle.BackColor = System.Drawing.Color.Gainsboro
        Me.pnlTitle.Controls.Add(Me.imgAdvancedButton)
        Me.pnlTitle.Controls.Add(Me.lblTitle)
        Me.pnlTitle.Controls.Add(Me.imgMinimize)
        Me.pnlTitle.Controls.Add(Me.imgMaximize)
        Me.pnlTitle.Controls.Add(Me.imgClose)
        Me.pnlTitle.Controls.Add(Me.imgIcon)
        Me.pnlTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTitle.Location = New System.Drawing.Point(0, 0)
        Me.pnlTitle.Name = "pnlTitle"
        Me.pnlTitle.Size = New System.Drawing.Size(1008, 36)
        Me.pnlTitle.TabIndex = 12
        '
        'imgAdvancedButton
        '
        Me.imgAdvancedButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgAdvancedButton.BackColor = System.Drawing.Color.Silver
        Me.imgAdvancedButton.Location = New System.Drawing.Point(831, 0)
        Me.imgAdvancedButton.Name = "imgAdvancedButton"
        Me.imgAdvancedButton.Size = New System.Drawing.Size(36, 30)
        Me.imgAdvancedButton.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgAdvancedButton.TabIndex = 17
        Me.imgAdvancedButton.TabStop = False
        '
        'lblTitle
        '
        Me.lblTitle.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblTitle.AutoSize = True
        Me.lblTitle.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitle.ForeColor = System.Drawing.Color.DimGray
        Me.lblTitle.Location = New System.Drawing.Point(32, 8)
        Me.lblTitle.Name = "lblTitle"
        Me.lblTitle.Size = New System.Drawing.Size(48, 20)
        Me.lblTitle.TabIndex = 15
        Me.lblTitle.Text = "Titolo"
        Me.lblTitle.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'imgMinimize
        '
        Me.imgMinimize.Dock = System.Windows.Forms.DockStyle.Right
        Me.imgMinimize.Image = CType(resources.GetObject("imgMinimize.Image"), System.Drawing.Image)
        Me.imgMinimize.Location = New System.Drawing.Point(900, 0)
        Me.imgMinimize.Name = "imgMinimize"
        Me.imgMinimize.Size = New System.Drawing.Size(36, 36)
        Me.imgMinimize.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgMinimize.TabIndex = 14
        Me.imgMinimize.TabStop = False
        '
        'imgMaximize
        '
        Me.imgMaximize.Dock = System.Windows.Forms.DockStyle.Right
        Me.imgMaximize.Image = CType(resources.GetObject("imgMaximize.Image"), System.Drawing.Image)
        Me.imgMaximize.Location = New System.Drawing.Point(936, 0)
        Me.imgMaximize.Name = "imgMaximize"
        Me.imgMaximize.Size = New System.Drawing.Size(36, 36)
        Me.imgMaximize.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgMaximize.TabIndex = 13
        Me.imgMaximize.TabStop = False
        '
        'imgClose
        '
        Me.imgClose.BackColor = System.Drawing.Color.IndianRed
        Me.imgClose.Dock = System.Windows.Forms.DockStyle.Right
        Me.imgClose.Image = CType(resources.GetObject("imgClose.Image"), System.Drawing.Image)
        Me.imgClose.Location = New System.Drawing.Point(972, 0)
        Me.imgClose.Name = "imgClose"
        Me.imgClose.Size = New System.Drawing.Size(36, 36)
        Me.imgClose.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgClose.TabIndex = 0
        Me.imgClose.TabStop = False
        '
        'imgIcon
        '
        Me.imgIcon.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.imgIcon.Location = New System.Drawing.Point(6, 6)
        Me.imgIcon.Margin = New System.Windows.Forms.Padding(5)
        Me.imgIcon.Name = "imgIcon"
        Me.imgIcon.Padding = New System.Windows.Forms.Padding(5)
        Me.imgIcon.Size = New System.Drawing.Size(24, 24)
        Me.imgIcon.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgIcon.TabIndex = 16
        Me.imgIcon.TabStop = False
        '
        'TMouse
        '
        Me.TMouse.Enabled = True
        Me.TMouse.Interval = 10
        '
        'THour
        '
        Me.THour.Enabled = True
        Me.THour.Interval = 500
        '
        'FormEditor
        '
        Me.AllowDrop = True
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.DarkGray
        Me.ClientSize = New System.Drawing.Size(1008, 730)
        Me.Controls.Add(Me.pnlPreview)
        Me.Controls.Add(Me.PanelOptimized1)
        Me.Controls.Add(Me.pnlTop)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.pnlTitle)
        Me.Controls.Add(Me.PanelOptimized2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.KeyPreview = True
        Me.MainMenuStrip = Me.MenuStrip1
        Me.Name = "FormEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Editor"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        Me.PanelOptimized2.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTop.ResumeLayout(False)
        Me.pnlElements.ResumeLayout(False)
        Me.pnlZoom.ResumeLayout(False)
        CType(Me.imgShowGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlPreview.ResumeLayout(False)
        CType(Me.imgRulesHorizontal, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgRulesVertical, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabMacros.ResumeLayout(False)
        Me.TabAttributes.ResumeLayout(False)
        Me.pnlTextAlign.ResumeLayout(False)
        CType(Me.imgTextAlignLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTextAlignCenter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTextAlignRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabElements.ResumeLayout(False)
        Me.PanelOptimized1.ResumeLayout(False)
        Me.pnlTitle.ResumeLayout(False)
        Me.pnlTitle.PerformLayout()
        CType(Me.imgAdvancedButton, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgMinimize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgMaximize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgClose, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgIcon, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
