<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogMacroEditor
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogMacroEditor))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ddlFont = New System.Windows.Forms.ComboBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.imgPreview = New System.Windows.Forms.PictureBox()
        Me.imgTextAlignLeft = New System.Windows.Forms.PictureBox()
        Me.imgTextAlignCenter = New System.Windows.Forms.PictureBox()
        Me.imgTextAlignRight = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.ddlFontGroups = New System.Windows.Forms.ComboBox()
        CType(Me.imgPreview, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.ddlFont.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ddlFont.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlFont.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlFont.FormattingEnabled = True
        Me.ddlFont.Location = New System.Drawing.Point(114, 13)
        Me.ddlFont.Name = "ddlFont"
        Me.ddlFont.Size = New System.Drawing.Size(458, 25)
        Me.ddlFont.TabIndex = 1
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(470, 504)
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
        Me.btnCancel.Font = New System.Drawing.Font("Segoe UI", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(362, 504)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(102, 45)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Tag = "SVG023"
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'imgPreview
        '
        Me.imgPreview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgPreview.BackColor = System.Drawing.Color.White
        Me.imgPreview.Location = New System.Drawing.Point(13, 92)
        Me.imgPreview.Name = "imgPreview"
        Me.imgPreview.Size = New System.Drawing.Size(559, 398)
        Me.imgPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgPreview.TabIndex = 15
        Me.imgPreview.TabStop = False
        '
        'imgTextAlignLeft
        '
        Me.imgTextAlignLeft.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgTextAlignLeft.BackColor = System.Drawing.Color.White
        Me.imgTextAlignLeft.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgTextAlignLeft.Image = CType(resources.GetObject("imgTextAlignLeft.Image"), System.Drawing.Image)
        Me.imgTextAlignLeft.Location = New System.Drawing.Point(498, 52)
        Me.imgTextAlignLeft.Name = "imgTextAlignLeft"
        Me.imgTextAlignLeft.Size = New System.Drawing.Size(25, 25)
        Me.imgTextAlignLeft.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgTextAlignLeft.TabIndex = 2
        Me.imgTextAlignLeft.TabStop = False
        '
        'imgTextAlignCenter
        '
        Me.imgTextAlignCenter.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgTextAlignCenter.BackColor = System.Drawing.Color.White
        Me.imgTextAlignCenter.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgTextAlignCenter.Image = CType(resources.GetObject("imgTextAlignCenter.Image"), System.Drawing.Image)
        Me.imgTextAlignCenter.Location = New System.Drawing.Point(522, 52)
        Me.imgTextAlignCenter.Margin = New System.Windows.Forms.Padding(0)
        Me.imgTextAlignCenter.Name = "imgTextAlignCenter"
        Me.imgTextAlignCenter.Size = New System.Drawing.Size(25, 25)
        Me.imgTextAlignCenter.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgTextAlignCenter.TabIndex = 1
        Me.imgTextAlignCenter.TabStop = False
        '
        'imgTextAlignRight
        '
        Me.imgTextAlignRight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgTextAlignRight.BackColor = System.Drawing.Color.White
        Me.imgTextAlignRight.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgTextAlignRight.Image = CType(resources.GetObject("imgTextAlignRight.Image"), System.Drawing.Image)
        Me.imgTextAlignRight.Location = New System.Drawing.Point(546, 52)
        Me.imgTextAlignRight.Name = "imgTextAlignRight"
        Me.imgTextAlignRight.Size = New System.Drawing.Size(25, 25)
        Me.imgTextAlignRight.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgTextAlignRight.TabIndex = 0
        Me.imgTextAlignRight.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(12, 55)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 17)
        Me.Label2.TabIndex = 22
        Me.Label2.Tag = "SVG043"
        Me.Label2.Text = "Text Align"
        '
        'ddlFontGroups
        '
        Me.ddlFontGroups.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ddlFontGroups.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ddlFontGroups.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ddlFontGroups.FormattingEnabled = True
        Me.ddlFontGroups.Location = New System.Drawing.Point(114, 13)
        Me.ddlFontGroups.Name = "ddlFontGroups"
        Me.ddlFontGroups.Size = New System.Drawing.Size(378, 25)
        Me.ddlFontGroups.TabIndex = 23
        '
        'DialogMacroEditor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(584, 561)
        Me.Controls.Add(Me.ddlFontGroups)
        Me.Controls.Add(Me.imgTextAlignLeft)
        Me.Controls.Add(Me.imgTextAlignCenter)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.imgTextAlignRight)
        Me.Controls.Add(Me.imgPreview)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.ddlFont)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DialogMacroEditor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "SVG028"
        Me.Text = "Macro Editor"
        CType(Me.imgPreview, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTextAlignLeft, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTextAlignCenter, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgTextAlignRight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ddlFont As System.Windows.Forms.ComboBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents imgPreview As System.Windows.Forms.PictureBox
    Friend WithEvents imgTextAlignLeft As System.Windows.Forms.PictureBox
    Friend WithEvents imgTextAlignCenter As System.Windows.Forms.PictureBox
    Friend WithEvents imgTextAlignRight As System.Windows.Forms.PictureBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents ddlFontGroups As System.Windows.Forms.ComboBox
End Class
