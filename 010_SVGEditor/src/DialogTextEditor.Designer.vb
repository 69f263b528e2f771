<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogTextEditor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogTextEditor))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ddlFont = New System.Windows.Forms.ComboBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtText = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.nudStroke = New System.Windows.Forms.NumericUpDown()
        Me.nudSize = New System.Windows.Forms.NumericUpDown()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.imgStrokeColor = New System.Windows.Forms.PictureBox()
        Me.imgColor = New System.Windows.Forms.PictureBox()
        Me.imgPreview = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.imgBackground = New System.Windows.Forms.PictureBox()
        Me.imgTextAlignLeft = New System.Windows.Forms.PictureBox()
        Me.imgTextAlignCenter = New System.Windows.Forms.PictureBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.imgTextAlignRight = New System.Windows.Forms.PictureBox()
        CType(Me.nudStroke, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgStrokeColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgColor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgBackground, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgTextAlignLeft, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgTextAlignCenter, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgTextAlignRight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(33, 17)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "SVG029"
        Me.Label1.Text = "Font"
        '
        'ddlFont
        '
        Me.ddlFont.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ddlFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlFont.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlFont.FormattingEnabled = True
        Me.ddlFont.Location = New System.Drawing.Point(128, 13)
        Me.ddlFont.Name = "ddlFont"
        Me.ddlFont.Size = New System.Drawing.Size(376, 25)
        Me.ddlFont.TabIndex = 1
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(402, 673)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(102, 45)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Tag = "SVG022"
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 59)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 17)
        Me.Label2.TabIndex = 4
        Me.Label2.Tag = "SVG032"
        Me.Label2.Text = "Text"
        '
        'txtText
        '
        Me.txtText.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtText.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtText.Location = New System.Drawing.Point(128, 56)
        Me.txtText.Multiline = True
        Me.txtText.Name = "txtText"
        Me.txtText.Size = New System.Drawing.Size(376, 144)
        Me.txtText.TabIndex = 5
        Me.txtText.Text = "Example"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(12, 353)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(40, 17)
        Me.Label3.TabIndex = 6
        Me.Label3.Tag = "SVG034"
        Me.Label3.Text = "Color"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(12, 391)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(45, 17)
        Me.Label4.TabIndex = 7
        Me.Label4.Tag = "SVG035"
        Me.Label4.Text = "Stroke"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(228, 391)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(42, 17)
        Me.Label5.TabIndex = 8
        Me.Label5.Tag = "SVG036"
        Me.Label5.Text = "Width"
        '
        'nudStroke
        '
        Me.nudStroke.DecimalPlaces = 1
        Me.nudStroke.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudStroke.Increment = New Decimal(New Integer() {5, 0, 0, 65536})
        Me.nudStroke.Location = New System.Drawing.Point(294, 389)
        Me.nudStroke.Maximum = New Decimal(New Integer() {20, 0, 0, 0})
        Me.nudStroke.Name = "nudStroke"
        Me.nudStroke.Size = New System.Drawing.Size(120, 25)
        Me.nudStroke.TabIndex = 9
        '
        'nudSize
        '
        Me.nudSize.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudSize.Location = New System.Drawing.Point(128, 264)
        Me.nudSize.Maximum = New Decimal(New Integer() {256, 0, 0, 0})
        Me.nudSize.Minimum = New Decimal(New Integer() {6, 0, 0, 0})
        Me.nudSize.Name = "nudSize"
        Me.nudSize.Size = New System.Drawing.Size(120, 25)
        Me.nudSize.TabIndex = 11
        Me.nudSize.Value = New Decimal(New Integer() {16, 0, 0, 0})
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(12, 266)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(31, 17)
        Me.Label6.TabIndex = 10
        Me.Label6.Tag = "SVG024"
        Me.Label6.Text = "Size"
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(294, 673)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(102, 45)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Tag = "SVG023"
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'imgStrokeColor
        '
        Me.imgStrokeColor.BackColor = System.Drawing.Color.DimGray
        Me.imgStrokeColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgStrokeColor.Location = New System.Drawing.Point(128, 387)
        Me.imgStrokeColor.Name = "imgStrokeColor"
        Me.imgStrokeColor.Size = New System.Drawing.Size(22, 22)
        Me.imgStrokeColor.TabIndex = 13
        Me.imgStrokeColor.TabStop = False
        '
        'imgColor
        '
        Me.imgColor.BackColor = System.Drawing.Color.DimGray
        Me.imgColor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgColor.Location = New System.Drawing.Point(128, 348)
        Me.imgColor.Name = "imgColor"
        Me.imgColor.Size = New System.Drawing.Size(22, 22)
        Me.imgColor.TabIndex = 14
        Me.imgColor.TabStop = False
        '
        'imgPreview
        '
        Me.imgPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgPreview.BackColor = System.Drawing.Color.White
        Me.imgPreview.Location = New System.Drawing.Point(13, 432)
        Me.imgPreview.Name = "imgPreview"
        Me.imgPreview.Size = New System.Drawing.Size(491, 225)
        Me.imgPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgPreview.TabIndex = 15
        Me.imgPreview.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(12, 314)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(77, 17)
        Me.Label7.TabIndex = 16
        Me.Label7.Tag = "SVG033"
        Me.Label7.Text = "Background"
        '
        'imgBackground
        '
        Me.imgBackground.BackColor = System.Drawing.Color.DimGray
        Me.imgBackground.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgBackground.Location = New System.Drawing.Point(128, 309)
        Me.imgBackground.Name = "imgBackground"
        Me.imgBackground.Size = New System.Drawing.Size(22, 22)
        Me.imgBackground.TabIndex = 17
        Me.imgBackground.TabStop = False
        '
        'imgTextAlignLeft
        '
        Me.imgTextAlignLeft.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgTextAlignLeft.BackColor = System.Drawing.Color.White
        Me.imgTextAlignLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgTextAlignLeft.Image = CType(resources.GetObject("imgTextAlignLeft.Image"), System.Drawing.Image)
        Me.imgTextAlignLeft.Location = New System.Drawing.Point(128, 222)
        Me.imgTextAlignLeft.Name = "imgTextAlignLeft"
        Me.imgTextAlignLeft.Size = New System.Drawing.Size(25, 25)
        Me.imgTextAlignLeft.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgTextAlignLeft.TabIndex = 25
        Me.imgTextAlignLeft.TabStop = False
        '
        'imgTextAlignCenter
        '
        Me.imgTextAlignCenter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgTextAlignCenter.BackColor = System.Drawing.Color.White
        Me.imgTextAlignCenter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgTextAlignCenter.Image = CType(resources.GetObject("imgTextAlignCenter.Image"), System.Drawing.Image)
        Me.imgTextAlignCenter.Location = New System.Drawing.Point(152, 222)
        Me.imgTextAlignCenter.Margin = New System.Windows.Forms.Padding(0)
        Me.imgTextAlignCenter.Name = "imgTextAlignCenter"
        Me.imgTextAlignCenter.Size = New System.Drawing.Size(25, 25)
        Me.imgTextAlignCenter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgTextAlignCenter.TabIndex = 24
        Me.imgTextAlignCenter.TabStop = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(12, 224)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 17)
        Me.Label8.TabIndex = 26
        Me.Label8.Tag = "SVG043"
        Me.Label8.Text = "Text Align"
        '
        'imgTextAlignRight
        '
        Me.imgTextAlignRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgTextAlignRight.BackColor = System.Drawing.Color.White
        Me.imgTextAlignRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgTextAlignRight.Image = CType(resources.GetObject("imgTextAlignRight.Image"), System.Drawing.Image)
        Me.imgTextAlignRight.Location = New System.Drawing.Point(176, 222)
        Me.imgTextAlignRight.Name = "imgTextAlignRight"
        Me.imgTextAlignRight.Size = New System.Drawing.Size(25, 25)
        Me.imgTextAlignRight.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgTextAlignRight.TabIndex = 23
        Me.imgTextAlignRight.TabStop = False
        '
        'DialogTextEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(516, 730)
        Me.Controls.Add(Me.imgTextAlignLeft)
        Me.Controls.Add(Me.imgTextAlignCenter)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.imgTextAlignRight)
        Me.Controls.Add(Me.imgBackground)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.imgPreview)
        Me.Controls.Add(Me.imgColor)
        Me.Controls.Add(Me.imgStrokeColor)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.nudSize)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.nudStroke)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.txtText)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.ddlFont)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogTextEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "SVG031"
        Me.Text = "Text Editor"
        CType(Me.nudStroke, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgStrokeColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgColor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgBackground, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTextAlignLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTextAlignCenter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTextAlignRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ddlFont As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtText As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents nudStroke As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents imgStrokeColor As System.Windows.Forms.PictureBox
    Friend WithEvents imgColor As System.Windows.Forms.PictureBox
    Friend WithEvents imgPreview As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents imgBackground As System.Windows.Forms.PictureBox
    Friend WithEvents imgTextAlignLeft As System.Windows.Forms.PictureBox
    Friend WithEvents imgTextAlignCenter As System.Windows.Forms.PictureBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents imgTextAlignRight As System.Windows.Forms.PictureBox
End Class
