<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogImage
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogImage))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ddlMacro = New System.Windows.Forms.ComboBox()
        Me.rdbMacro = New System.Windows.Forms.RadioButton()
        Me.rdbFile = New System.Windows.Forms.RadioButton()
        Me.imgFilePreview = New System.Windows.Forms.PictureBox()
        Me.btnFileChooser = New System.Windows.Forms.Button()
        Me.lblFilePath = New System.Windows.Forms.Label()
        CType(Me.imgFilePreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(400, 448)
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
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(292, 448)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(102, 45)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Tag = "SVG023"
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'ddlMacro
        '
        Me.ddlMacro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ddlMacro.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlMacro.Enabled = False
        Me.ddlMacro.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlMacro.FormattingEnabled = True
        Me.ddlMacro.Location = New System.Drawing.Point(247, 306)
        Me.ddlMacro.Name = "ddlMacro"
        Me.ddlMacro.Size = New System.Drawing.Size(255, 24)
        Me.ddlMacro.TabIndex = 25
        '
        'rdbMacro
        '
        Me.rdbMacro.AutoSize = True
        Me.rdbMacro.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.rdbMacro.Location = New System.Drawing.Point(12, 306)
        Me.rdbMacro.Name = "rdbMacro"
        Me.rdbMacro.Size = New System.Drawing.Size(64, 21)
        Me.rdbMacro.TabIndex = 26
        Me.rdbMacro.Text = "Macro"
        Me.rdbMacro.UseVisualStyleBackColor = True
        '
        'rdbFile
        '
        Me.rdbFile.AutoSize = True
        Me.rdbFile.Checked = True
        Me.rdbFile.Font = New System.Drawing.Font("Segoe UI", 9.75!)
        Me.rdbFile.Location = New System.Drawing.Point(12, 12)
        Me.rdbFile.Name = "rdbFile"
        Me.rdbFile.Size = New System.Drawing.Size(45, 21)
        Me.rdbFile.TabIndex = 27
        Me.rdbFile.TabStop = True
        Me.rdbFile.Text = "File"
        Me.rdbFile.UseVisualStyleBackColor = True
        '
        'imgFilePreview
        '
        Me.imgFilePreview.BackgroundImage = My.Resources.Resources.empty_transparent
        Me.imgFilePreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgFilePreview.Location = New System.Drawing.Point(32, 39)
        Me.imgFilePreview.Name = "imgFilePreview"
        Me.imgFilePreview.Size = New System.Drawing.Size(438, 188)
        Me.imgFilePreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgFilePreview.TabIndex = 28
        Me.imgFilePreview.TabStop = False
        '
        'btnFileChooser
        '
        Me.btnFileChooser.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnFileChooser.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFileChooser.Image = CType(resources.GetObject("btnFileChooser.Image"), System.Drawing.Image)
        Me.btnFileChooser.Location = New System.Drawing.Point(470, 38)
        Me.btnFileChooser.Name = "btnFileChooser"
        Me.btnFileChooser.Size = New System.Drawing.Size(32, 32)
        Me.btnFileChooser.TabIndex = 29
        Me.btnFileChooser.Tag = ""
        Me.btnFileChooser.UseVisualStyleBackColor = True
        '
        'lblFilePath
        '
        Me.lblFilePath.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblFilePath.BackColor = System.Drawing.Color.Transparent
        Me.lblFilePath.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFilePath.ForeColor = System.Drawing.Color.Gray
        Me.lblFilePath.Location = New System.Drawing.Point(32, 228)
        Me.lblFilePath.Name = "lblFilePath"
        Me.lblFilePath.Size = New System.Drawing.Size(438, 44)
        Me.lblFilePath.TabIndex = 30
        Me.lblFilePath.Text = "Filepath"
        '
        'DialogImage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(514, 505)
        Me.Controls.Add(Me.lblFilePath)
        Me.Controls.Add(Me.btnFileChooser)
        Me.Controls.Add(Me.imgFilePreview)
        Me.Controls.Add(Me.rdbFile)
        Me.Controls.Add(Me.rdbMacro)
        Me.Controls.Add(Me.ddlMacro)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogImage"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        CType(Me.imgFilePreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents ddlMacro As System.Windows.Forms.ComboBox
    Friend WithEvents rdbMacro As System.Windows.Forms.RadioButton
    Friend WithEvents rdbFile As System.Windows.Forms.RadioButton
    Friend WithEvents imgFilePreview As System.Windows.Forms.PictureBox
    Friend WithEvents btnFileChooser As System.Windows.Forms.Button
    Friend WithEvents lblFilePath As System.Windows.Forms.Label
End Class
