<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcAI
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcAI))
        Me.lblAI = New System.Windows.Forms.Label()
        Me.chkFixed = New System.Windows.Forms.CheckBox()
        Me.ddlValue = New System.Windows.Forms.ComboBox()
        Me.imgHelp = New System.Windows.Forms.PictureBox()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.chkSelection = New System.Windows.Forms.CheckBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.imgHelp, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lblAI
        '
        Me.lblAI.BackColor = System.Drawing.Color.Transparent
        Me.lblAI.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblAI.Location = New System.Drawing.Point(28, 0)
        Me.lblAI.Name = "lblAI"
        Me.lblAI.Size = New System.Drawing.Size(372, 36)
        Me.lblAI.TabIndex = 1
        Me.lblAI.Text = "AI"
        Me.lblAI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkFixed
        '
        Me.chkFixed.CheckAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFixed.Dock = System.Windows.Forms.DockStyle.Right
        Me.chkFixed.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkFixed.Location = New System.Drawing.Point(329, 0)
        Me.chkFixed.Name = "chkFixed"
        Me.chkFixed.Padding = New System.Windows.Forms.Padding(0, 0, 4, 0)
        Me.chkFixed.Size = New System.Drawing.Size(71, 36)
        Me.chkFixed.TabIndex = 3
        Me.chkFixed.Tag = "SVG039"
        Me.chkFixed.Text = "Fixed"
        Me.chkFixed.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFixed.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkFixed.UseVisualStyleBackColor = True
        '
        'ddlValue
        '
        Me.ddlValue.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ddlValue.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ddlValue.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ddlValue.FormattingEnabled = True
        Me.ddlValue.Location = New System.Drawing.Point(126, 6)
        Me.ddlValue.Name = "ddlValue"
        Me.ddlValue.Size = New System.Drawing.Size(184, 23)
        Me.ddlValue.TabIndex = 4
        '
        'imgHelp
        '
        Me.imgHelp.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgHelp.Image = CType(resources.GetObject("imgHelp.Image"), System.Drawing.Image)
        Me.imgHelp.Location = New System.Drawing.Point(310, 9)
        Me.imgHelp.Name = "imgHelp"
        Me.imgHelp.Size = New System.Drawing.Size(18, 18)
        Me.imgHelp.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgHelp.TabIndex = 5
        Me.imgHelp.TabStop = False
        '
        'chkSelection
        '
        Me.chkSelection.BackColor = System.Drawing.Color.Transparent
        Me.chkSelection.Dock = System.Windows.Forms.DockStyle.Left
        Me.chkSelection.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkSelection.Location = New System.Drawing.Point(8, 0)
        Me.chkSelection.Name = "chkSelection"
        Me.chkSelection.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.chkSelection.Size = New System.Drawing.Size(20, 36)
        Me.chkSelection.TabIndex = 6
        Me.chkSelection.Tag = ""
        Me.chkSelection.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.chkSelection.UseVisualStyleBackColor = False
        '
        'Label1
        '
        Me.Label1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label1.BackColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(28, 35)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(382, 1)
        Me.Label1.TabIndex = 7
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.DeepSkyBlue
        Me.PictureBox1.Dock = System.Windows.Forms.DockStyle.Left
        Me.PictureBox1.Location = New System.Drawing.Point(0, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(8, 36)
        Me.PictureBox1.TabIndex = 8
        Me.PictureBox1.TabStop = False
        '
        'UcAI
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ddlValue)
        Me.Controls.Add(Me.imgHelp)
        Me.Controls.Add(Me.chkFixed)
        Me.Controls.Add(Me.lblAI)
        Me.Controls.Add(Me.chkSelection)
        Me.Controls.Add(Me.PictureBox1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "UcAI"
        Me.Size = New System.Drawing.Size(400, 36)
        CType(Me.imgHelp, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblAI As System.Windows.Forms.Label
    Friend WithEvents chkFixed As System.Windows.Forms.CheckBox
    Friend WithEvents ddlValue As System.Windows.Forms.ComboBox
    Friend WithEvents imgHelp As System.Windows.Forms.PictureBox
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents chkSelection As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

End Class
