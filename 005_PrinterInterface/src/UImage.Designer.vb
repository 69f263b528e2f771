<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UImage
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
        Me.NumUpDownHeight = New SelraVio.SYNumericUpDown()
        Me.NumUpDownWidth = New SelraVio.SYNumericUpDown()
        Me.NumUpDownX = New SelraVio.SYNumericUpDown()
        Me.NumUpDownY = New SelraVio.SYNumericUpDown()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.BtnImage = New System.Windows.Forms.Button()
        Me.txtMacro = New SelraVio.SYTextBox()
        Me.pbxAnteprima = New System.Windows.Forms.PictureBox()
        Me.Label15 = New System.Windows.Forms.Label()
        CType(Me.NumUpDownHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUpDownWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUpDownX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUpDownY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pbxAnteprima, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'NumUpDownHeight
        '
        Me.NumUpDownHeight.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumUpDownHeight.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumUpDownHeight.Location = New System.Drawing.Point(118, 152)
        Me.NumUpDownHeight.Maximum = New Decimal(New Integer() {50000, 0, 0, 0})
        Me.NumUpDownHeight.Name = "NumUpDownHeight"
        Me.NumUpDownHeight.Size = New System.Drawing.Size(106, 35)
        Me.NumUpDownHeight.TabIndex = 0
        '
        'NumUpDownWidth
        '
        Me.NumUpDownWidth.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumUpDownWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumUpDownWidth.Location = New System.Drawing.Point(118, 193)
        Me.NumUpDownWidth.Maximum = New Decimal(New Integer() {50000, 0, 0, 0})
        Me.NumUpDownWidth.Name = "NumUpDownWidth"
        Me.NumUpDownWidth.Size = New System.Drawing.Size(106, 35)
        Me.NumUpDownWidth.TabIndex = 1
        '
        'NumUpDownX
        '
        Me.NumUpDownX.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumUpDownX.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumUpDownX.Location = New System.Drawing.Point(118, 248)
        Me.NumUpDownX.Maximum = New Decimal(New Integer() {5000000, 0, 0, 0})
        Me.NumUpDownX.Name = "NumUpDownX"
        Me.NumUpDownX.Size = New System.Drawing.Size(106, 35)
        Me.NumUpDownX.TabIndex = 2
        '
        'NumUpDownY
        '
        Me.NumUpDownY.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumUpDownY.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumUpDownY.Location = New System.Drawing.Point(118, 289)
        Me.NumUpDownY.Maximum = New Decimal(New Integer() {50000, 0, 0, 0})
        Me.NumUpDownY.Name = "NumUpDownY"
        Me.NumUpDownY.Size = New System.Drawing.Size(106, 35)
        Me.NumUpDownY.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(15, 166)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 4
        Me.Label1.Tag = "PRI034"
        Me.Label1.Text = "Height"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(15, 207)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 13)
        Me.Label2.TabIndex = 5
        Me.Label2.Tag = "PRI042"
        Me.Label2.Text = "Width"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(15, 262)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(14, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Tag = ""
        Me.Label3.Text = "X"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(15, 303)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(14, 13)
        Me.Label4.TabIndex = 7
        Me.Label4.Tag = ""
        Me.Label4.Text = "Y"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(3, 229)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(74, 15)
        Me.Label5.TabIndex = 8
        Me.Label5.Tag = "PRI107"
        Me.Label5.Text = "Start Point"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(3, 126)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(35, 15)
        Me.Label6.TabIndex = 9
        Me.Label6.Tag = "PRI106"
        Me.Label6.Text = "Size"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(3, 41)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(47, 15)
        Me.Label7.TabIndex = 10
        Me.Label7.Tag = "PRI102"
        Me.Label7.Text = "Image"
        '
        'BtnImage
        '
        Me.BtnImage.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.BtnImage.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnImage.Location = New System.Drawing.Point(145, 66)
        Me.BtnImage.Name = "BtnImage"
        Me.BtnImage.Size = New System.Drawing.Size(53, 34)
        Me.BtnImage.TabIndex = 12
        Me.BtnImage.Tag = "PRI044"
        Me.BtnImage.Text = "..."
        Me.BtnImage.UseVisualStyleBackColor = True
        '
        'txtMacro
        '
        Me.txtMacro.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtMacro.ContentType = SelraVio.SYTextBox.enContentType.ElementName
        Me.txtMacro.EnableFocusBackColor = True
        Me.txtMacro.ErrorColor = System.Drawing.Color.Salmon
        Me.txtMacro.FocusBackColor = System.Drawing.Color.Yellow
        Me.txtMacro.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMacro.Location = New System.Drawing.Point(3, 3)
        Me.txtMacro.Name = "txtMacro"
        Me.txtMacro.Size = New System.Drawing.Size(221, 35)
        Me.txtMacro.TabIndex = 15
        '
        'pbxAnteprima
        '
        Me.pbxAnteprima.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pbxAnteprima.Location = New System.Drawing.Point(56, 53)
        Me.pbxAnteprima.Name = "pbxAnteprima"
        Me.pbxAnteprima.Size = New System.Drawing.Size(60, 61)
        Me.pbxAnteprima.SizeMode = System.Windows.Forms.PictureBoxSizeMode.Zoom
        Me.pbxAnteprima.TabIndex = 16
        Me.pbxAnteprima.TabStop = False
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label15.Location = New System.Drawing.Point(3, 231)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(74, 15)
        Me.Label15.TabIndex = 8
        Me.Label15.Tag = "PRI107"
        Me.Label15.Text = "Start Point"
        '
        'UImage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pbxAnteprima)
        Me.Controls.Add(Me.txtMacro)
        Me.Controls.Add(Me.BtnImage)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label15)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.NumUpDownY)
        Me.Controls.Add(Me.NumUpDownX)
        Me.Controls.Add(Me.NumUpDownWidth)
        Me.Controls.Add(Me.NumUpDownHeight)
        Me.Name = "UImage"
        Me.Size = New System.Drawing.Size(230, 350)
        CType(Me.NumUpDownHeight, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUpDownWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUpDownX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUpDownY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pbxAnteprima, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents NumUpDownHeight As SelraVio.SYNumericUpDown
    Friend WithEvents NumUpDownWidth As SelraVio.SYNumericUpDown
    Friend WithEvents NumUpDownX As SelraVio.SYNumericUpDown
    Friend WithEvents NumUpDownY As SelraVio.SYNumericUpDown
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents BtnImage As System.Windows.Forms.Button
    Friend WithEvents txtMacro As SelraVio.SYTextBox
    Friend WithEvents pbxAnteprima As System.Windows.Forms.PictureBox
    Friend WithEvents Label15 As System.Windows.Forms.Label

End Class
