<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ULine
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.NumUpDownX1 = New SelraVio.SYNumericUpDown()
        Me.NumUpDownY1 = New SelraVio.SYNumericUpDown()
        Me.NumUpDownX2 = New SelraVio.SYNumericUpDown()
        Me.NumUpDownY2 = New SelraVio.SYNumericUpDown()
        Me.btnColorLine = New System.Windows.Forms.Button()
        CType(Me.NumUpDownX1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUpDownY1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUpDownX2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUpDownY2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(6, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 15)
        Me.Label1.TabIndex = 0
        Me.Label1.Tag = "PRI108"
        Me.Label1.Text = "Color"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(4, 211)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(65, 15)
        Me.Label2.TabIndex = 1
        Me.Label2.Tag = "PRI113"
        Me.Label2.Text = "EndPoint"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(6, 110)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(74, 15)
        Me.Label3.TabIndex = 2
        Me.Label3.Tag = "PRI107"
        Me.Label3.Text = "Start Point"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(29, 148)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Tag = ""
        Me.Label4.Text = "X1"
        '
        'Label
        '
        Me.Label.AutoSize = True
        Me.Label.Location = New System.Drawing.Point(25, 249)
        Me.Label.Name = "Label"
        Me.Label.Size = New System.Drawing.Size(20, 13)
        Me.Label.TabIndex = 4
        Me.Label.Tag = ""
        Me.Label.Text = "X2"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(25, 290)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(20, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Tag = ""
        Me.Label6.Text = "Y2"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(29, 189)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(20, 13)
        Me.Label7.TabIndex = 6
        Me.Label7.Tag = ""
        Me.Label7.Text = "Y1"
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(29, 53)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(31, 13)
        Me.Label8.TabIndex = 7
        Me.Label8.Tag = "PRI108"
        Me.Label8.Text = "Color"
        '
        'NumUpDownX1
        '
        Me.NumUpDownX1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumUpDownX1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumUpDownX1.Location = New System.Drawing.Point(118, 134)
        Me.NumUpDownX1.Maximum = New Decimal(New Integer() {50000000, 0, 0, 0})
        Me.NumUpDownX1.Name = "NumUpDownX1"
        Me.NumUpDownX1.Size = New System.Drawing.Size(93, 35)
        Me.NumUpDownX1.TabIndex = 8
        '
        'NumUpDownY1
        '
        Me.NumUpDownY1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumUpDownY1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumUpDownY1.Location = New System.Drawing.Point(118, 175)
        Me.NumUpDownY1.Maximum = New Decimal(New Integer() {50000000, 0, 0, 0})
        Me.NumUpDownY1.Name = "NumUpDownY1"
        Me.NumUpDownY1.Size = New System.Drawing.Size(93, 35)
        Me.NumUpDownY1.TabIndex = 9
        '
        'NumUpDownX2
        '
        Me.NumUpDownX2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumUpDownX2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumUpDownX2.Location = New System.Drawing.Point(118, 235)
        Me.NumUpDownX2.Maximum = New Decimal(New Integer() {50000000, 0, 0, 0})
        Me.NumUpDownX2.Name = "NumUpDownX2"
        Me.NumUpDownX2.Size = New System.Drawing.Size(93, 35)
        Me.NumUpDownX2.TabIndex = 10
        '
        'NumUpDownY2
        '
        Me.NumUpDownY2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.NumUpDownY2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.NumUpDownY2.Location = New System.Drawing.Point(118, 276)
        Me.NumUpDownY2.Maximum = New Decimal(New Integer() {50000000, 0, 0, 0})
        Me.NumUpDownY2.Name = "NumUpDownY2"
        Me.NumUpDownY2.Size = New System.Drawing.Size(93, 35)
        Me.NumUpDownY2.TabIndex = 11
        '
        'btnColorLine
        '
        Me.btnColorLine.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnColorLine.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnColorLine.Location = New System.Drawing.Point(136, 39)
        Me.btnColorLine.Name = "btnColorLine"
        Me.btnColorLine.Size = New System.Drawing.Size(77, 40)
        Me.btnColorLine.TabIndex = 12
        Me.btnColorLine.UseVisualStyleBackColor = True
        '
        'ULine
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.btnColorLine)
        Me.Controls.Add(Me.NumUpDownY2)
        Me.Controls.Add(Me.NumUpDownX2)
        Me.Controls.Add(Me.NumUpDownY1)
        Me.Controls.Add(Me.NumUpDownX1)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ULine"
        Me.Size = New System.Drawing.Size(230, 350)
        CType(Me.NumUpDownX1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUpDownY1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUpDownX2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUpDownY2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents NumUpDownX1 As SelraVio.SYNumericUpDown
    Friend WithEvents NumUpDownY1 As SelraVio.SYNumericUpDown
    Friend WithEvents NumUpDownX2 As SelraVio.SYNumericUpDown
    Friend WithEvents NumUpDownY2 As SelraVio.SYNumericUpDown
    Friend WithEvents btnColorLine As System.Windows.Forms.Button
End Class
