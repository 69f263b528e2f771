<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UQrCode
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
        Me.txtQrCode = New SelraVio.SYTextBox()
        Me.chkArtistico = New SelraVio.SYCheckBox()
        Me.NumUpDownX = New SelraVio.SYNumericUpDown()
        Me.NumUpDownY = New SelraVio.SYNumericUpDown()
        Me.NumUpDownSize = New SelraVio.SYNumericUpDown()
        Me.imgPreview = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.QrCodeControl1 = New Gma.QrCodeNet.Encoding.Windows.Render.QrCodeControl()
        CType(Me.NumUpDownX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUpDownY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUpDownSize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.imgPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtQrCode
        '
        Me.txtQrCode.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtQrCode.ContentType = SelraVio.SYTextBox.enContentType.Testo
        Me.txtQrCode.EnableFocusBackColor = True
        Me.txtQrCode.ErrorColor = System.Drawing.Color.Salmon
        Me.txtQrCode.FocusBackColor = System.Drawing.Color.Yellow
        Me.txtQrCode.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQrCode.Location = New System.Drawing.Point(3, 3)
        Me.txtQrCode.Name = "txtQrCode"
        Me.txtQrCode.Size = New System.Drawing.Size(224, 35)
        Me.txtQrCode.TabIndex = 1
        '
        'chkArtistico
        '
        Me.chkArtistico.Location = New System.Drawing.Point(99, 113)
        Me.chkArtistico.Name = "chkArtistico"
        Me.chkArtistico.Size = New System.Drawing.Size(63, 16)
        Me.chkArtistico.TabIndex = 2
        Me.chkArtistico.Text = "Artistico"
        Me.chkArtistico.UseVisualStyleBackColor = True
        Me.chkArtistico.Visible = False
        '
        'NumUpDownX
        '
        Me.NumUpDownX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumUpDownX.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumUpDownX.Location = New System.Drawing.Point(126, 175)
        Me.NumUpDownX.Maximum = New Decimal(New Integer() {50000, 0, 0, 0})
        Me.NumUpDownX.Name = "NumUpDownX"
        Me.NumUpDownX.Size = New System.Drawing.Size(101, 35)
        Me.NumUpDownX.TabIndex = 4
        '
        'NumUpDownY
        '
        Me.NumUpDownY.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumUpDownY.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumUpDownY.Location = New System.Drawing.Point(126, 216)
        Me.NumUpDownY.Maximum = New Decimal(New Integer() {50000, 0, 0, 0})
        Me.NumUpDownY.Name = "NumUpDownY"
        Me.NumUpDownY.Size = New System.Drawing.Size(101, 35)
        Me.NumUpDownY.TabIndex = 5
        '
        'NumUpDownSize
        '
        Me.NumUpDownSize.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumUpDownSize.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumUpDownSize.Location = New System.Drawing.Point(126, 267)
        Me.NumUpDownSize.Maximum = New Decimal(New Integer() {50000, 0, 0, 0})
        Me.NumUpDownSize.Minimum = New Decimal(New Integer() {50000, 0, 0, -2147483648})
        Me.NumUpDownSize.Name = "NumUpDownSize"
        Me.NumUpDownSize.Size = New System.Drawing.Size(101, 35)
        Me.NumUpDownSize.TabIndex = 6
        '
        'imgPreview
        '
        Me.imgPreview.Location = New System.Drawing.Point(6, 48)
        Me.imgPreview.Name = "imgPreview"
        Me.imgPreview.Size = New System.Drawing.Size(82, 82)
        Me.imgPreview.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.imgPreview.TabIndex = 8
        Me.imgPreview.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(13, 279)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 15)
        Me.Label6.TabIndex = 21
        Me.Label6.Tag = "PRI106"
        Me.Label6.Text = "Size"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(13, 157)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 15)
        Me.Label5.TabIndex = 19
        Me.Label5.Tag = "PRI107"
        Me.Label5.Text = "Start Point"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(34, 230)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(14, 13)
        Me.Label4.TabIndex = 17
        Me.Label4.Tag = ""
        Me.Label4.Text = "Y"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(34, 189)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 13)
        Me.Label3.TabIndex = 15
        Me.Label3.Tag = ""
        Me.Label3.Text = "X"
        '
        'QrCodeControl1
        '
        Me.QrCodeControl1.AutoSize = True
        Me.QrCodeControl1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.QrCodeControl1.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.QrCodeControl1.Location = New System.Drawing.Point(106, 70)
        Me.QrCodeControl1.Name = "QrCodeControl1"
        Me.QrCodeControl1.Size = New System.Drawing.Size(232, 232)
        Me.QrCodeControl1.TabIndex = 0
        Me.QrCodeControl1.Text = "QrCodeControl1"
        Me.QrCodeControl1.Visible = False
        '
        'UQrCode
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.imgPreview)
        Me.Controls.Add(Me.NumUpDownSize)
        Me.Controls.Add(Me.NumUpDownY)
        Me.Controls.Add(Me.NumUpDownX)
        Me.Controls.Add(Me.chkArtistico)
        Me.Controls.Add(Me.txtQrCode)
        Me.Controls.Add(Me.QrCodeControl1)
        Me.Name = "UQrCode"
        Me.Size = New System.Drawing.Size(230, 350)
        CType(Me.NumUpDownX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUpDownY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUpDownSize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.imgPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents QrCodeControl1 As Gma.QrCodeNet.Encoding.Windows.Render.QrCodeControl
    Friend WithEvents txtQrCode As SelraVio.SYTextBox
    Friend WithEvents NumUpDownX As SelraVio.SYNumericUpDown
    Friend WithEvents NumUpDownY As SelraVio.SYNumericUpDown
    Friend WithEvents NumUpDownSize As SelraVio.SYNumericUpDown
    Friend WithEvents imgPreview As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkArtistico As SelraVio.SYCheckBox

End Class
