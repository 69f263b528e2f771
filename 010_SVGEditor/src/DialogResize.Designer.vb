<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogResize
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogResize))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudHeight = New System.Windows.Forms.NumericUpDown()
        Me.nudWidth = New System.Windows.Forms.NumericUpDown()
        Me.chkRatio = New System.Windows.Forms.CheckBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblHeight_mm = New System.Windows.Forms.Label()
        Me.lblWidth_mm = New System.Windows.Forms.Label()
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(130, 276)
        Me.btnOK.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(102, 45)
        Me.btnOK.TabIndex = 2
        Me.btnOK.Tag = "SVG022"
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(13, 276)
        Me.btnCancel.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(102, 45)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Tag = "SVG023"
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(31, 17)
        Me.Label2.TabIndex = 14
        Me.Label2.Tag = "SVG024"
        Me.Label2.Text = "Size"
        '
        'nudHeight
        '
        Me.nudHeight.Location = New System.Drawing.Point(141, 80)
        Me.nudHeight.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudHeight.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudHeight.Name = "nudHeight"
        Me.nudHeight.Size = New System.Drawing.Size(70, 25)
        Me.nudHeight.TabIndex = 16
        Me.nudHeight.Value = New Decimal(New Integer() {400, 0, 0, 0})
        '
        'nudWidth
        '
        Me.nudWidth.Location = New System.Drawing.Point(33, 170)
        Me.nudWidth.Maximum = New Decimal(New Integer() {9999, 0, 0, 0})
        Me.nudWidth.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nudWidth.Name = "nudWidth"
        Me.nudWidth.Size = New System.Drawing.Size(70, 25)
        Me.nudWidth.TabIndex = 17
        Me.nudWidth.Value = New Decimal(New Integer() {400, 0, 0, 0})
        '
        'chkRatio
        '
        Me.chkRatio.AutoSize = True
        Me.chkRatio.Checked = True
        Me.chkRatio.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRatio.Location = New System.Drawing.Point(12, 232)
        Me.chkRatio.Name = "chkRatio"
        Me.chkRatio.Size = New System.Drawing.Size(134, 21)
        Me.chkRatio.TabIndex = 21
        Me.chkRatio.Tag = "SVG025"
        Me.chkRatio.Text = "Keep Aspect Ratio"
        Me.chkRatio.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(12, 29)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(156, 141)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 22
        Me.PictureBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(213, 82)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(30, 17)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "mm"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(105, 172)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(30, 17)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "mm"
        '
        'lblHeight_mm
        '
        Me.lblHeight_mm.Font = New System.Drawing.Font("Segoe UI", 8.5!)
        Me.lblHeight_mm.ForeColor = System.Drawing.Color.Gray
        Me.lblHeight_mm.Location = New System.Drawing.Point(141, 108)
        Me.lblHeight_mm.Name = "lblHeight_mm"
        Me.lblHeight_mm.Size = New System.Drawing.Size(70, 17)
        Me.lblHeight_mm.TabIndex = 25
        Me.lblHeight_mm.Text = "(0 px)"
        Me.lblHeight_mm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblWidth_mm
        '
        Me.lblWidth_mm.Font = New System.Drawing.Font("Segoe UI", 8.5!)
        Me.lblWidth_mm.ForeColor = System.Drawing.Color.Gray
        Me.lblWidth_mm.Location = New System.Drawing.Point(33, 198)
        Me.lblWidth_mm.Name = "lblWidth_mm"
        Me.lblWidth_mm.Size = New System.Drawing.Size(70, 17)
        Me.lblWidth_mm.TabIndex = 26
        Me.lblWidth_mm.Text = "(0 px)"
        Me.lblWidth_mm.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'DialogResize
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(244, 334)
        Me.Controls.Add(Me.lblWidth_mm)
        Me.Controls.Add(Me.lblHeight_mm)
        Me.Controls.Add(Me.nudWidth)
        Me.Controls.Add(Me.nudHeight)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.chkRatio)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Label3)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogResize"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "SVG012"
        Me.Text = "Resize"
        CType(Me.nudHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudHeight As System.Windows.Forms.NumericUpDown
    Friend WithEvents nudWidth As System.Windows.Forms.NumericUpDown
    Friend WithEvents chkRatio As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblHeight_mm As System.Windows.Forms.Label
    Friend WithEvents lblWidth_mm As System.Windows.Forms.Label
End Class
