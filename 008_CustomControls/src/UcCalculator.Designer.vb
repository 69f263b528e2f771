<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcCalculator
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcCalculator))
        Me.TableLayoutPanelOptimized1 = New TableLayoutPanelOptimized(Me.components)
        Me.pnlDisplay = New PanelOptimized(Me.components)
        Me.lblDisplay = New System.Windows.Forms.Label()
        Me.lblHistory = New System.Windows.Forms.Label()
        Me.PanelOptimized1 = New PanelOptimized(Me.components)
        Me.lblErrorLed = New System.Windows.Forms.Label()
        Me.lblLedDivision = New PictureBoxOptimized(Me.components)
        Me.lblLedMoltiplicator = New PictureBoxOptimized(Me.components)
        Me.lblLedDifference = New PictureBoxOptimized(Me.components)
        Me.lblLedSum = New PictureBoxOptimized(Me.components)
        Me.btnResult = New ButtonCorner(Me.components)
        Me.btnCancel = New ButtonCorner(Me.components)
        Me.btnDivision = New ButtonCorner(Me.components)
        Me.btnMoltiplicator = New ButtonCorner(Me.components)
        Me.btnMinus = New ButtonCorner(Me.components)
        Me.btnPlus = New ButtonCorner(Me.components)
        Me.btn0 = New ButtonCorner(Me.components)
        Me.btnDecimalSeparator = New ButtonCorner(Me.components)
        Me.btn1 = New ButtonCorner(Me.components)
        Me.btn2 = New ButtonCorner(Me.components)
        Me.btn3 = New ButtonCorner(Me.components)
        Me.btn6 = New ButtonCorner(Me.components)
        Me.btn5 = New ButtonCorner(Me.components)
        Me.btn4 = New ButtonCorner(Me.components)
        Me.btn7 = New ButtonCorner(Me.components)
        Me.btn8 = New ButtonCorner(Me.components)
        Me.btn9 = New ButtonCorner(Me.components)
        Me.TableLayoutPanelOptimized1.SuspendLayout()
        Me.pnlDisplay.SuspendLayout()
        Me.PanelOptimized1.SuspendLayout()
        CType(Me.lblLedDivision, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblLedMoltiplicator, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblLedDifference, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.lblLedSum, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TableLayoutPanelOptimized1
        '
        Me.TableLayoutPanelOptimized1.ColumnCount = 4
        Me.TableLayoutPanelOptimized1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 28.32833!))
        Me.TableLayoutPanelOptimized1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 28.32833!))
        Me.TableLayoutPanelOptimized1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 28.32833!))
        Me.TableLayoutPanelOptimized1.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 15.01502!))
        Me.TableLayoutPanelOptimized1.Controls.Add(Me.pnlDisplay, 0, 0)
        Me.TableLayoutPanelOptimized1.Controls.Add(Me.btnResult, 0, 5)
        Me.TableLayoutPanelOptimized1.Controls.Add(Me.btnCancel, 3, 5)
        Me.TableLayoutPanelOptimized1.Controls.Add(Me.btnDivision, 3, 4)
        Me.TableLayoutPanelOptimized1.Controls.Add(Me.btnMoltiplicator, 3, 3)
        Me.TableLayoutPanelOptimized1.Controls.Add(Me.btnMinus, 3, 2)
        Me.TableLayoutPanelOptimized1.Controls.Add(Me.btnPlus, 3, 1)
        Me.TableLayoutPanelOptimized1.Controls.Add(Me.btn0, 0, 4)
        Me.TableLayoutPanelOptimized1.Controls.Add(Me.btnDecimalSeparator, 2, 4)
        Me.TableLayoutPanelOptimized1.Controls.Add(Me.btn1, 0, 3)
        Me.TableLayoutPanelOptimized1.Controls.Add(Me.btn2, 1, 3)
        Me.TableLayoutPanelOptimized1.Controls.Add(Me.btn3, 2, 3)
        Me.TableLayoutPanelOptimized1.Controls.Add(Me.btn6, 2, 2)
        Me.TableLayoutPanelOptimized1.Controls.Add(Me.btn5, 1, 2)
        Me.TableLayoutPanelOptimized1.Controls.Add(Me.btn4, 0, 2)
        Me.TableLayoutPanelOptimized1.Controls.Add(Me.btn7, 0, 1)
        Me.TableLayoutPanelOptimized1.Controls.Add(Me.btn8, 1, 1)
        Me.TableLayoutPanelOptimized1.Controls.Add(Me.btn9, 2, 1)
        Me.TableLayoutPanelOptimized1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TableLayoutPanelOptimized1.Location = New System.Drawing.Point(3, 3)
        Me.TableLayoutPanelOptimized1.Name = "TableLayoutPanelOptimized1"
        Me.TableLayoutPanelOptimized1.RowCount = 6
        Me.TableLayoutPanelOptimized1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.TableLayoutPanelOptimized1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanelOptimized1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanelOptimized1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanelOptimized1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanelOptimized1.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 15.0!))
        Me.TableLayoutPanelOptimized1.Size = New System.Drawing.Size(349, 418)
        Me.TableLayoutPanelOptimized1.TabIndex = 1
        '
        'pnlDisplay
        '
        Me.pnlDisplay.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.TableLayoutPanelOptimized1.SetColumnSpan(Me.pnlDisplay, 4)
        Me.pnlDisplay.Controls.Add(Me.lblDisplay)
        Me.pnlDisplay.Controls.Add(Me.lblHistory)
        Me.pnlDisplay.Controls.Add(Me.PanelOptimized1)
        Me.pnlDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlDisplay.Location = New System.Drawing.Point(3, 3)
        Me.pnlDisplay.Name = "pnlDisplay"
        Me.pnlDisplay.Size = New System.Drawing.Size(343, 98)
        Me.pnlDisplay.TabIndex = 0
        '
        'lblDisplay
        '
        Me.lblDisplay.BackColor = System.Drawing.Color.Transparent
        Me.lblDisplay.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblDisplay.Font = New System.Drawing.Font("Consolas", 32.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDisplay.ForeColor = System.Drawing.Color.DeepSkyBlue
        Me.lblDisplay.Location = New System.Drawing.Point(0, 17)
        Me.lblDisplay.Name = "lblDisplay"
        Me.lblDisplay.Size = New System.Drawing.Size(343, 61)
        Me.lblDisplay.TabIndex = 0
        Me.lblDisplay.Text = "0"
        Me.lblDisplay.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblHistory
        '
        Me.lblHistory.BackColor = System.Drawing.Color.Transparent
        Me.lblHistory.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblHistory.Font = New System.Drawing.Font("Consolas", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHistory.ForeColor = System.Drawing.Color.FromArgb(CType(CType(181, Byte), Integer), CType(CType(227, Byte), Integer), CType(CType(250, Byte), Integer))
        Me.lblHistory.Location = New System.Drawing.Point(0, 0)
        Me.lblHistory.Name = "lblHistory"
        Me.lblHistory.Size = New System.Drawing.Size(343, 17)
        Me.lblHistory.TabIndex = 2
        Me.lblHistory.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PanelOptimized1
        '
        Me.PanelOptimized1.BackColor = System.Drawing.Color.Transparent
        Me.PanelOptimized1.Controls.Add(Me.lblErrorLed)
        Me.PanelOptimized1.Controls.Add(Me.lblLedDivision)
        Me.PanelOptimized1.Controls.Add(Me.lblLedMoltiplicator)
        Me.PanelOptimized1.Controls.Add(Me.lblLedDifference)
        Me.PanelOptimized1.Controls.Add(Me.lblLedSum)
        Me.PanelOptimized1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelOptimized1.Location = New System.Drawing.Point(0, 78)
        Me.PanelOptimized1.Name = "PanelOptimized1"
        Me.PanelOptimized1.Size = New System.Drawing.Size(343, 20)
        Me.PanelOptimized1.TabIndex = 1
        '
        'lblErrorLed
        '
        Me.lblErrorLed.BackColor = System.Drawing.Color.Transparent
        Me.lblErrorLed.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblErrorLed.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblErrorLed.ForeColor = System.Drawing.Color.OrangeRed
        Me.lblErrorLed.Location = New System.Drawing.Point(168, 0)
        Me.lblErrorLed.Name = "lblErrorLed"
        Me.lblErrorLed.Size = New System.Drawing.Size(175, 20)
        Me.lblErrorLed.TabIndex = 4
        Me.lblErrorLed.Text = "ERROR"
        Me.lblErrorLed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblLedDivision
        '
        Me.lblLedDivision.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.lblLedDivision.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblLedDivision.Image = CType(resources.GetObject("lblLedDivision.Image"), System.Drawing.Image)
        Me.lblLedDivision.Location = New System.Drawing.Point(126, 0)
        Me.lblLedDivision.Name = "lblLedDivision"
        Me.lblLedDivision.Opacity = New Decimal(New Integer() {1, 0, 0, 0})
        Me.lblLedDivision.Size = New System.Drawing.Size(42, 20)
        Me.lblLedDivision.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.lblLedDivision.TabIndex = 3
        Me.lblLedDivision.TabStop = False
        '
        'lblLedMoltiplicator
        '
        Me.lblLedMoltiplicator.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.lblLedMoltiplicator.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblLedMoltiplicator.Image = CType(resources.GetObject("lblLedMoltiplicator.Image"), System.Drawing.Image)
        Me.lblLedMoltiplicator.Location = New System.Drawing.Point(84, 0)
        Me.lblLedMoltiplicator.Name = "lblLedMoltiplicator"
        Me.lblLedMoltiplicator.Opacity = New Decimal(New Integer() {1, 0, 0, 0})
        Me.lblLedMoltiplicator.Size = New System.Drawing.Size(42, 20)
        Me.lblLedMoltiplicator.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.lblLedMoltiplicator.TabIndex = 2
        Me.lblLedMoltiplicator.TabStop = False
        '
        'lblLedDifference
        '
        Me.lblLedDifference.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.lblLedDifference.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblLedDifference.Image = CType(resources.GetObject("lblLedDifference.Image"), System.Drawing.Image)
        Me.lblLedDifference.Location = New System.Drawing.Point(42, 0)
        Me.lblLedDifference.Name = "lblLedDifference"
        Me.lblLedDifference.Opacity = New Decimal(New Integer() {1, 0, 0, 0})
        Me.lblLedDifference.Size = New System.Drawing.Size(42, 20)
        Me.lblLedDifference.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.lblLedDifference.TabIndex = 1
        Me.lblLedDifference.TabStop = False
        '
        'lblLedSum
        '
        Me.lblLedSum.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.lblLedSum.Dock = System.Windows.Forms.DockStyle.Left
        Me.lblLedSum.Image = CType(resources.GetObject("lblLedSum.Image"), System.Drawing.Image)
        Me.lblLedSum.Location = New System.Drawing.Point(0, 0)
        Me.lblLedSum.Name = "lblLedSum"
        Me.lblLedSum.Opacity = New Decimal(New Integer() {1, 0, 0, 0})
        Me.lblLedSum.Size = New System.Drawing.Size(42, 20)
        Me.lblLedSum.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.lblLedSum.TabIndex = 0
        Me.lblLedSum.TabStop = False
        '
        'btnResult
        '
        Me.btnResult.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnResult.BorderWidth = 1
        Me.btnResult.ColorBackground = System.Drawing.Color.Azure
        Me.btnResult.ColorBackgroundDown = System.Drawing.Color.LightSkyBlue
        Me.btnResult.ColorBorder = System.Drawing.Color.Silver
        Me.btnResult.ColorSelection = System.Drawing.Color.DodgerBlue
        Me.TableLayoutPanelOptimized1.SetColumnSpan(Me.btnResult, 3)
        Me.btnResult.Corner = 20
        Me.btnResult.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnResult.Font = New System.Drawing.Font("Arial", 24.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnResult.Image = Nothing
        Me.btnResult.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnResult.ImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnResult.Location = New System.Drawing.Point(3, 355)
        Me.btnResult.Name = "btnResult"
        Me.btnResult.Padding = New System.Windows.Forms.Padding(8)
        Me.btnResult.Size = New System.Drawing.Size(288, 60)
        Me.btnResult.TabIndex = 5
        Me.btnResult.Text = "="
        Me.btnResult.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCancel
        '
        Me.btnCancel.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnCancel.BorderWidth = 1
        Me.btnCancel.ColorBackground = System.Drawing.Color.LightCoral
        Me.btnCancel.ColorBackgroundDown = System.Drawing.Color.Tomato
        Me.btnCancel.ColorBorder = System.Drawing.Color.Silver
        Me.btnCancel.ColorSelection = System.Drawing.Color.Red
        Me.btnCancel.Corner = 20
        Me.btnCancel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Black
        Me.btnCancel.Image = Nothing
        Me.btnCancel.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnCancel.ImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnCancel.Location = New System.Drawing.Point(297, 355)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Padding = New System.Windows.Forms.Padding(8)
        Me.btnCancel.Size = New System.Drawing.Size(49, 60)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "C"
        Me.btnCancel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDivision
        '
        Me.btnDivision.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnDivision.BorderWidth = 1
        Me.btnDivision.ColorBackground = System.Drawing.Color.LightYellow
        Me.btnDivision.ColorBackgroundDown = System.Drawing.Color.NavajoWhite
        Me.btnDivision.ColorBorder = System.Drawing.Color.Silver
        Me.btnDivision.ColorSelection = System.Drawing.Color.Gold
        Me.btnDivision.Corner = 20
        Me.btnDivision.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnDivision.Font = New System.Drawing.Font("Arial", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDivision.Image = CType(resources.GetObject("btnDivision.Image"), System.Drawing.Image)
        Me.btnDivision.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnDivision.ImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnDivision.Location = New System.Drawing.Point(297, 293)
        Me.btnDivision.Name = "btnDivision"
        Me.btnDivision.Text = "/"
        Me.btnDivision.Padding = New System.Windows.Forms.Padding(8)
        Me.btnDivision.Size = New System.Drawing.Size(49, 56)
        Me.btnDivision.TabIndex = 15
        Me.btnDivision.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnMoltiplicator
        '
        Me.btnMoltiplicator.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMoltiplicator.BorderWidth = 1
        Me.btnMoltiplicator.ColorBackground = System.Drawing.Color.LightYellow
        Me.btnMoltiplicator.ColorBackgroundDown = System.Drawing.Color.NavajoWhite
        Me.btnMoltiplicator.ColorBorder = System.Drawing.Color.Silver
        Me.btnMoltiplicator.ColorSelection = System.Drawing.Color.Gold
        Me.btnMoltiplicator.Corner = 20
        Me.btnMoltiplicator.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMoltiplicator.Font = New System.Drawing.Font("Arial", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMoltiplicator.Image = CType(resources.GetObject("btnMoltiplicator.Image"), System.Drawing.Image)
        Me.btnMoltiplicator.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnMoltiplicator.ImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMoltiplicator.Location = New System.Drawing.Point(297, 231)
        Me.btnMoltiplicator.Name = "btnMoltiplicator"
        Me.btnMoltiplicator.Text = "x"
        Me.btnMoltiplicator.Padding = New System.Windows.Forms.Padding(8)
        Me.btnMoltiplicator.Size = New System.Drawing.Size(49, 56)
        Me.btnMoltiplicator.TabIndex = 11
        Me.btnMoltiplicator.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnMinus
        '
        Me.btnMinus.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMinus.BorderWidth = 1
        Me.btnMinus.ColorBackground = System.Drawing.Color.LightYellow
        Me.btnMinus.ColorBackgroundDown = System.Drawing.Color.NavajoWhite
        Me.btnMinus.ColorBorder = System.Drawing.Color.Silver
        Me.btnMinus.ColorSelection = System.Drawing.Color.Gold
        Me.btnMinus.Corner = 20
        Me.btnMinus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnMinus.Font = New System.Drawing.Font("Arial", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMinus.Image = CType(resources.GetObject("btnMinus.Image"), System.Drawing.Image)
        Me.btnMinus.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnMinus.ImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnMinus.Location = New System.Drawing.Point(297, 169)
        Me.btnMinus.Name = "btnMinus"
        Me.btnMinus.Text = "-"
        Me.btnMinus.Padding = New System.Windows.Forms.Padding(8)
        Me.btnMinus.Size = New System.Drawing.Size(49, 56)
        Me.btnMinus.TabIndex = 7
        Me.btnMinus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnPlus
        '
        Me.btnPlus.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnPlus.BorderWidth = 1
        Me.btnPlus.ColorBackground = System.Drawing.Color.LightYellow
        Me.btnPlus.ColorBackgroundDown = System.Drawing.Color.NavajoWhite
        Me.btnPlus.ColorBorder = System.Drawing.Color.Silver
        Me.btnPlus.ColorSelection = System.Drawing.Color.Gold
        Me.btnPlus.Corner = 20
        Me.btnPlus.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnPlus.Font = New System.Drawing.Font("Arial", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPlus.Image = CType(resources.GetObject("btnPlus.Image"), System.Drawing.Image)
        Me.btnPlus.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnPlus.ImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnPlus.Location = New System.Drawing.Point(297, 107)
        Me.btnPlus.Name = "btnPlus"
        Me.btnPlus.Text = "+"
        Me.btnPlus.Padding = New System.Windows.Forms.Padding(8)
        Me.btnPlus.Size = New System.Drawing.Size(49, 56)
        Me.btnPlus.TabIndex = 3
        Me.btnPlus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn0
        '
        Me.btn0.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn0.BorderWidth = 1
        Me.btn0.ColorBackground = System.Drawing.Color.WhiteSmoke
        Me.btn0.ColorBackgroundDown = System.Drawing.Color.Gainsboro
        Me.btn0.ColorBorder = System.Drawing.Color.Silver
        Me.btn0.ColorSelection = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.TableLayoutPanelOptimized1.SetColumnSpan(Me.btn0, 2)
        Me.btn0.Corner = 20
        Me.btn0.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn0.Font = New System.Drawing.Font("Consolas", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn0.ForeColor = System.Drawing.Color.DimGray
        Me.btn0.Image = Nothing
        Me.btn0.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn0.ImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn0.Location = New System.Drawing.Point(3, 293)
        Me.btn0.Name = "btn0"
        Me.btn0.Padding = New System.Windows.Forms.Padding(8)
        Me.btn0.Size = New System.Drawing.Size(190, 56)
        Me.btn0.TabIndex = 12
        Me.btn0.Text = "0"
        Me.btn0.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDecimalSeparator
        '
        Me.btnDecimalSeparator.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnDecimalSeparator.BorderWidth = 1
        Me.btnDecimalSeparator.ColorBackground = System.Drawing.Color.WhiteSmoke
        Me.btnDecimalSeparator.ColorBackgroundDown = System.Drawing.Color.Gainsboro
        Me.btnDecimalSeparator.ColorBorder = System.Drawing.Color.Silver
        Me.btnDecimalSeparator.ColorSelection = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.btnDecimalSeparator.Corner = 20
        Me.btnDecimalSeparator.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnDecimalSeparator.Font = New System.Drawing.Font("Arial", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDecimalSeparator.ForeColor = System.Drawing.Color.DimGray
        Me.btnDecimalSeparator.Image = Nothing
        Me.btnDecimalSeparator.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btnDecimalSeparator.ImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btnDecimalSeparator.Location = New System.Drawing.Point(199, 293)
        Me.btnDecimalSeparator.Name = "btnDecimalSeparator"
        Me.btnDecimalSeparator.Padding = New System.Windows.Forms.Padding(8)
        Me.btnDecimalSeparator.Size = New System.Drawing.Size(92, 56)
        Me.btnDecimalSeparator.TabIndex = 14
        Me.btnDecimalSeparator.Text = "."
        Me.btnDecimalSeparator.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn1
        '
        Me.btn1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn1.BorderWidth = 1
        Me.btn1.ColorBackground = System.Drawing.Color.WhiteSmoke
        Me.btn1.ColorBackgroundDown = System.Drawing.Color.Gainsboro
        Me.btn1.ColorBorder = System.Drawing.Color.Silver
        Me.btn1.ColorSelection = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.btn1.Corner = 20
        Me.btn1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn1.Font = New System.Drawing.Font("Consolas", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn1.ForeColor = System.Drawing.Color.DimGray
        Me.btn1.Image = Nothing
        Me.btn1.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn1.ImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn1.Location = New System.Drawing.Point(3, 231)
        Me.btn1.Name = "btn1"
        Me.btn1.Padding = New System.Windows.Forms.Padding(8)
        Me.btn1.Size = New System.Drawing.Size(92, 56)
        Me.btn1.TabIndex = 0
        Me.btn1.Text = "1"
        Me.btn1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn2
        '
        Me.btn2.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn2.BorderWidth = 1
        Me.btn2.ColorBackground = System.Drawing.Color.WhiteSmoke
        Me.btn2.ColorBackgroundDown = System.Drawing.Color.Gainsboro
        Me.btn2.ColorBorder = System.Drawing.Color.Silver
        Me.btn2.ColorSelection = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.btn2.Corner = 20
        Me.btn2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn2.Font = New System.Drawing.Font("Consolas", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn2.ForeColor = System.Drawing.Color.DimGray
        Me.btn2.Image = Nothing
        Me.btn2.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn2.ImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn2.Location = New System.Drawing.Point(101, 231)
        Me.btn2.Name = "btn2"
        Me.btn2.Padding = New System.Windows.Forms.Padding(8)
        Me.btn2.Size = New System.Drawing.Size(92, 56)
        Me.btn2.TabIndex = 1
        Me.btn2.Text = "2"
        Me.btn2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn3
        '
        Me.btn3.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn3.BorderWidth = 1
        Me.btn3.ColorBackground = System.Drawing.Color.WhiteSmoke
        Me.btn3.ColorBackgroundDown = System.Drawing.Color.Gainsboro
        Me.btn3.ColorBorder = System.Drawing.Color.Silver
        Me.btn3.ColorSelection = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.btn3.Corner = 20
        Me.btn3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn3.Font = New System.Drawing.Font("Consolas", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn3.ForeColor = System.Drawing.Color.DimGray
        Me.btn3.Image = Nothing
        Me.btn3.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn3.ImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn3.Location = New System.Drawing.Point(199, 231)
        Me.btn3.Name = "btn3"
        Me.btn3.Padding = New System.Windows.Forms.Padding(8)
        Me.btn3.Size = New System.Drawing.Size(92, 56)
        Me.btn3.TabIndex = 2
        Me.btn3.Text = "3"
        Me.btn3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn6
        '
        Me.btn6.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn6.BorderWidth = 1
        Me.btn6.ColorBackground = System.Drawing.Color.WhiteSmoke
        Me.btn6.ColorBackgroundDown = System.Drawing.Color.Gainsboro
        Me.btn6.ColorBorder = System.Drawing.Color.Silver
        Me.btn6.ColorSelection = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.btn6.Corner = 20
        Me.btn6.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn6.Font = New System.Drawing.Font("Consolas", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn6.ForeColor = System.Drawing.Color.DimGray
        Me.btn6.Image = Nothing
        Me.btn6.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn6.ImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn6.Location = New System.Drawing.Point(199, 169)
        Me.btn6.Name = "btn6"
        Me.btn6.Padding = New System.Windows.Forms.Padding(8)
        Me.btn6.Size = New System.Drawing.Size(92, 56)
        Me.btn6.TabIndex = 6
        Me.btn6.Text = "6"
        Me.btn6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn5
        '
        Me.btn5.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn5.BorderWidth = 1
        Me.btn5.ColorBackground = System.Drawing.Color.WhiteSmoke
        Me.btn5.ColorBackgroundDown = System.Drawing.Color.Gainsboro
        Me.btn5.ColorBorder = System.Drawing.Color.Silver
        Me.btn5.ColorSelection = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.btn5.Corner = 20
        Me.btn5.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn5.Font = New System.Drawing.Font("Consolas", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn5.ForeColor = System.Drawing.Color.DimGray
        Me.btn5.Image = Nothing
        Me.btn5.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn5.ImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn5.Location = New System.Drawing.Point(101, 169)
        Me.btn5.Name = "btn5"
        Me.btn5.Padding = New System.Windows.Forms.Padding(8)
        Me.btn5.Size = New System.Drawing.Size(92, 56)
        Me.btn5.TabIndex = 5
        Me.btn5.Text = "5"
        Me.btn5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn4
        '
        Me.btn4.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn4.BorderWidth = 1
        Me.btn4.ColorBackground = System.Drawing.Color.WhiteSmoke
        Me.btn4.ColorBackgroundDown = System.Drawing.Color.Gainsboro
        Me.btn4.ColorBorder = System.Drawing.Color.Silver
        Me.btn4.ColorSelection = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.btn4.Corner = 20
        Me.btn4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn4.Font = New System.Drawing.Font("Consolas", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn4.ForeColor = System.Drawing.Color.DimGray
        Me.btn4.Image = Nothing
        Me.btn4.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn4.ImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn4.Location = New System.Drawing.Point(3, 169)
        Me.btn4.Name = "btn4"
        Me.btn4.Padding = New System.Windows.Forms.Padding(8)
        Me.btn4.Size = New System.Drawing.Size(92, 56)
        Me.btn4.TabIndex = 4
        Me.btn4.Text = "4"
        Me.btn4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn7
        '
        Me.btn7.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn7.BorderWidth = 1
        Me.btn7.ColorBackground = System.Drawing.Color.WhiteSmoke
        Me.btn7.ColorBackgroundDown = System.Drawing.Color.Gainsboro
        Me.btn7.ColorBorder = System.Drawing.Color.Silver
        Me.btn7.ColorSelection = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.btn7.Corner = 20
        Me.btn7.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn7.Font = New System.Drawing.Font("Consolas", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn7.ForeColor = System.Drawing.Color.DimGray
        Me.btn7.Image = Nothing
        Me.btn7.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn7.ImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn7.Location = New System.Drawing.Point(3, 107)
        Me.btn7.Name = "btn7"
        Me.btn7.Padding = New System.Windows.Forms.Padding(8)
        Me.btn7.Size = New System.Drawing.Size(92, 56)
        Me.btn7.TabIndex = 8
        Me.btn7.Text = "7"
        Me.btn7.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn8
        '
        Me.btn8.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn8.BorderWidth = 1
        Me.btn8.ColorBackground = System.Drawing.Color.WhiteSmoke
        Me.btn8.ColorBackgroundDown = System.Drawing.Color.Gainsboro
        Me.btn8.ColorBorder = System.Drawing.Color.Silver
        Me.btn8.ColorSelection = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.btn8.Corner = 20
        Me.btn8.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn8.Font = New System.Drawing.Font("Consolas", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn8.ForeColor = System.Drawing.Color.DimGray
        Me.btn8.Image = Nothing
        Me.btn8.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn8.ImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn8.Location = New System.Drawing.Point(101, 107)
        Me.btn8.Name = "btn8"
        Me.btn8.Padding = New System.Windows.Forms.Padding(8)
        Me.btn8.Size = New System.Drawing.Size(92, 56)
        Me.btn8.TabIndex = 9
        Me.btn8.Text = "8"
        Me.btn8.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btn9
        '
        Me.btn9.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn9.BorderWidth = 1
        Me.btn9.ColorBackground = System.Drawing.Color.WhiteSmoke
        Me.btn9.ColorBackgroundDown = System.Drawing.Color.Gainsboro
        Me.btn9.ColorBorder = System.Drawing.Color.Silver
        Me.btn9.ColorSelection = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(30, Byte), Integer), CType(CType(195, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.btn9.Corner = 20
        Me.btn9.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btn9.Font = New System.Drawing.Font("Consolas", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn9.ForeColor = System.Drawing.Color.DimGray
        Me.btn9.Image = Nothing
        Me.btn9.ImageAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.btn9.ImageLayout = System.Windows.Forms.ImageLayout.None
        Me.btn9.Location = New System.Drawing.Point(199, 107)
        Me.btn9.Name = "btn9"
        Me.btn9.Padding = New System.Windows.Forms.Padding(8)
        Me.btn9.Size = New System.Drawing.Size(92, 56)
        Me.btn9.TabIndex = 10
        Me.btn9.Text = "9"
        Me.btn9.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'UcCalculator
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.TableLayoutPanelOptimized1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MinimumSize = New System.Drawing.Size(320, 300)
        Me.Name = "UcCalculator"
        Me.Padding = New System.Windows.Forms.Padding(3)
        Me.Size = New System.Drawing.Size(355, 424)
        Me.TableLayoutPanelOptimized1.ResumeLayout(False)
        Me.pnlDisplay.ResumeLayout(False)
        Me.PanelOptimized1.ResumeLayout(False)
        CType(Me.lblLedDivision, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblLedMoltiplicator, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblLedDifference, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.lblLedSum, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlDisplay As PanelOptimized
    Friend WithEvents lblDisplay As Label
    Friend WithEvents TableLayoutPanelOptimized1 As TableLayoutPanelOptimized
    Friend WithEvents btnDivision As ButtonCorner
    Friend WithEvents btnDecimalSeparator As ButtonCorner
    Friend WithEvents btn0 As ButtonCorner
    Friend WithEvents btnMoltiplicator As ButtonCorner
    Friend WithEvents btn9 As ButtonCorner
    Friend WithEvents btn8 As ButtonCorner
    Friend WithEvents btn7 As ButtonCorner
    Friend WithEvents btnMinus As ButtonCorner
    Friend WithEvents btn6 As ButtonCorner
    Friend WithEvents btn5 As ButtonCorner
    Friend WithEvents btn4 As ButtonCorner
    Friend WithEvents btnPlus As ButtonCorner
    Friend WithEvents btn3 As ButtonCorner
    Friend WithEvents btn2 As ButtonCorner
    Friend WithEvents btn1 As ButtonCorner
    Friend WithEvents PanelOptimized1 As PanelOptimized
    Friend WithEvents lblErrorLed As Label
    Friend WithEvents lblLedDivision As PictureBoxOptimized
    Friend WithEvents lblLedMoltiplicator As PictureBoxOptimized
    Friend WithEvents lblLedDifference As PictureBoxOptimized
    Friend WithEvents lblLedSum As PictureBoxOptimized
    Friend WithEvents btnResult As ButtonCorner
    Friend WithEvents btnCancel As ButtonCorner
    Friend WithEvents lblHistory As Label
End Class
