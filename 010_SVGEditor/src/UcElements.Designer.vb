<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcElements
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcElements))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.imgUp = New System.Windows.Forms.PictureBox()
        Me.imgDown = New System.Windows.Forms.PictureBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MoveUpToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MoveDownToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.lblCounter = New System.Windows.Forms.Label()
        Me.flpElements = New SVGEditor.FlowLayoutPanelOptimized(Me.components)
        CType(Me.imgUp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgDown, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(216, 34)
        Me.Label1.TabIndex = 2
        Me.Label1.Tag = "SVG020"
        Me.Label1.Text = "Elements"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'imgUp
        '
        Me.imgUp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgUp.BackColor = System.Drawing.Color.Transparent
        Me.imgUp.Image = CType(resources.GetObject("imgUp.Image"), System.Drawing.Image)
        Me.imgUp.Location = New System.Drawing.Point(151, 3)
        Me.imgUp.Name = "imgUp"
        Me.imgUp.Size = New System.Drawing.Size(28, 28)
        Me.imgUp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgUp.TabIndex = 3
        Me.imgUp.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgUp, "Move Up")
        '
        'imgDown
        '
        Me.imgDown.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgDown.BackColor = System.Drawing.Color.Transparent
        Me.imgDown.Image = CType(resources.GetObject("imgDown.Image"), System.Drawing.Image)
        Me.imgDown.Location = New System.Drawing.Point(185, 3)
        Me.imgDown.Name = "imgDown"
        Me.imgDown.Size = New System.Drawing.Size(28, 28)
        Me.imgDown.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgDown.TabIndex = 4
        Me.imgDown.TabStop = False
        Me.ToolTip1.SetToolTip(Me.imgDown, "Move Down")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MoveUpToolStripMenuItem, Me.MoveDownToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(139, 48)
        '
        'MoveUpToolStripMenuItem
        '
        Me.MoveUpToolStripMenuItem.Name = "MoveUpToolStripMenuItem"
        Me.MoveUpToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.MoveUpToolStripMenuItem.Text = "Move Up"
        '
        'MoveDownToolStripMenuItem
        '
        Me.MoveDownToolStripMenuItem.Name = "MoveDownToolStripMenuItem"
        Me.MoveDownToolStripMenuItem.Size = New System.Drawing.Size(138, 22)
        Me.MoveDownToolStripMenuItem.Text = "Move Down"
        '
        'lblCounter
        '
        Me.lblCounter.BackColor = System.Drawing.Color.Transparent
        Me.lblCounter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.lblCounter.Font = New System.Drawing.Font("Segoe UI", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCounter.ForeColor = System.Drawing.Color.FromArgb(CType(CType(150, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblCounter.Location = New System.Drawing.Point(0, 313)
        Me.lblCounter.Name = "lblCounter"
        Me.lblCounter.Padding = New System.Windows.Forms.Padding(0, 0, 1, 0)
        Me.lblCounter.Size = New System.Drawing.Size(216, 14)
        Me.lblCounter.TabIndex = 5
        Me.lblCounter.Text = "0"
        Me.lblCounter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'flpElements
        '
        Me.flpElements.AllowDrop = True
        Me.flpElements.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flpElements.AutoScroll = True
        Me.flpElements.BackColor = System.Drawing.Color.White
        Me.flpElements.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.flpElements.ContextMenuStrip = Me.ContextMenuStrip1
        Me.flpElements.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpElements.Location = New System.Drawing.Point(3, 34)
        Me.flpElements.Margin = New System.Windows.Forms.Padding(0)
        Me.flpElements.Name = "flpElements"
        Me.flpElements.Padding = New System.Windows.Forms.Padding(2)
        Me.flpElements.Size = New System.Drawing.Size(210, 278)
        Me.flpElements.TabIndex = 1
        Me.flpElements.WrapContents = False
        '
        'UcElements
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.imgDown)
        Me.Controls.Add(Me.imgUp)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.flpElements)
        Me.Controls.Add(Me.lblCounter)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Name = "UcElements"
        Me.Size = New System.Drawing.Size(216, 327)
        CType(Me.imgUp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgDown, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents flpElements As SVGEditor.FlowLayoutPanelOptimized
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents imgUp As System.Windows.Forms.PictureBox
    Friend WithEvents imgDown As System.Windows.Forms.PictureBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MoveUpToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MoveDownToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents lblCounter As System.Windows.Forms.Label

End Class
