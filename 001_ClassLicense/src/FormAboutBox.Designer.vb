<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial NotInheritable Class FormAboutBox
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
    'Non modificarla nella finestra dell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelProductName = New System.Windows.Forms.Label()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnInfoLic = New System.Windows.Forms.Button()
        Me.btnRevoca = New System.Windows.Forms.Button()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'LabelProductName
        '
        Me.LabelProductName.BackColor = System.Drawing.Color.Lavender
        Me.LabelProductName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.LabelProductName.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LabelProductName.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(48, Byte), Integer), CType(CType(96, Byte), Integer))
        Me.LabelProductName.Location = New System.Drawing.Point(258, 111)
        Me.LabelProductName.Name = "LabelProductName"
        Me.LabelProductName.Padding = New System.Windows.Forms.Padding(0, 0, 5, 0)
        Me.LabelProductName.Size = New System.Drawing.Size(159, 46)
        Me.LabelProductName.TabIndex = 1
        Me.LabelProductName.Text = "Product"
        Me.LabelProductName.TextAlign = System.Drawing.ContentAlignment.BottomRight
        '
        'PictureBox1
        '
        Me.PictureBox1.BackColor = System.Drawing.Color.Transparent
        Me.PictureBox1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.PictureBox1.Image = My.Resources.Resources.About
        Me.PictureBox1.Location = New System.Drawing.Point(1, 1)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(423, 161)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 4
        Me.PictureBox1.TabStop = False
        '
        'btnInfoLic
        '
        Me.btnInfoLic.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnInfoLic.Location = New System.Drawing.Point(12, 128)
        Me.btnInfoLic.Name = "btnInfoLic"
        Me.btnInfoLic.Size = New System.Drawing.Size(110, 23)
        Me.btnInfoLic.TabIndex = 5
        Me.btnInfoLic.Text = "License Info"
        Me.btnInfoLic.UseVisualStyleBackColor = True
        '
        'btnRevoca
        '
        Me.btnRevoca.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRevoca.Location = New System.Drawing.Point(128, 128)
        Me.btnRevoca.Name = "btnRevoca"
        Me.btnRevoca.Size = New System.Drawing.Size(110, 23)
        Me.btnRevoca.TabIndex = 6
        Me.btnRevoca.Text = "Revoke License"
        Me.btnRevoca.UseVisualStyleBackColor = True
        Me.btnRevoca.Visible = False
        '
        'FormAboutBox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(425, 163)
        Me.Controls.Add(Me.btnRevoca)
        Me.Controls.Add(Me.btnInfoLic)
        Me.Controls.Add(Me.LabelProductName)
        Me.Controls.Add(Me.PictureBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormAboutBox"
        Me.Padding = New System.Windows.Forms.Padding(9)
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FormAboutBox"
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LabelProductName As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnInfoLic As System.Windows.Forms.Button
    Friend WithEvents btnRevoca As System.Windows.Forms.Button
End Class
