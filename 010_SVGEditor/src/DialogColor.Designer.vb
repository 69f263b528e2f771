<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DialogColor
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DialogColor))
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.imgColors = New System.Windows.Forms.PictureBox()
        Me.txtColorHTML = New System.Windows.Forms.TextBox()
        Me.imgColorPreview = New System.Windows.Forms.PictureBox()
        CType(Me.imgColors, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgColorPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(370, 458)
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
        Me.btnCancel.Location = New System.Drawing.Point(262, 458)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(102, 45)
        Me.btnCancel.TabIndex = 12
        Me.btnCancel.Tag = "SVG023"
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'imgColors
        '
        Me.imgColors.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgColors.Image = CType(resources.GetObject("imgColors.Image"), System.Drawing.Image)
        Me.imgColors.Location = New System.Drawing.Point(12, 12)
        Me.imgColors.Name = "imgColors"
        Me.imgColors.Size = New System.Drawing.Size(460, 387)
        Me.imgColors.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.imgColors.TabIndex = 13
        Me.imgColors.TabStop = False
        '
        'txtColorHTML
        '
        Me.txtColorHTML.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtColorHTML.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtColorHTML.Location = New System.Drawing.Point(12, 411)
        Me.txtColorHTML.MaxLength = 7
        Me.txtColorHTML.Name = "txtColorHTML"
        Me.txtColorHTML.Size = New System.Drawing.Size(422, 26)
        Me.txtColorHTML.TabIndex = 15
        Me.txtColorHTML.Text = "#FFFFFF"
        Me.txtColorHTML.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'imgColorPreview
        '
        Me.imgColorPreview.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.imgColorPreview.BackColor = System.Drawing.Color.Black
        Me.imgColorPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgColorPreview.Location = New System.Drawing.Point(440, 409)
        Me.imgColorPreview.Name = "imgColorPreview"
        Me.imgColorPreview.Size = New System.Drawing.Size(32, 32)
        Me.imgColorPreview.TabIndex = 14
        Me.imgColorPreview.TabStop = False
        '
        'DialogColor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(484, 515)
        Me.Controls.Add(Me.txtColorHTML)
        Me.Controls.Add(Me.imgColorPreview)
        Me.Controls.Add(Me.imgColors)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "DialogColor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Tag = "SVG013"
        Me.Text = "Colors"
        CType(Me.imgColors, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgColorPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents imgColors As System.Windows.Forms.PictureBox
    Friend WithEvents txtColorHTML As System.Windows.Forms.TextBox
    Friend WithEvents imgColorPreview As System.Windows.Forms.PictureBox
End Class
