<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormTimePicker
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.btnok = New System.Windows.Forms.Button
        Me.btnCanc = New System.Windows.Forms.Button
        Me.valMin = New SelraVio.SYNumberPicker
        Me.valOra = New SelraVio.SYNumberPicker
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 100.0!)
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Location = New System.Drawing.Point(473, 172)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(102, 153)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = ":"
        '
        'btnok
        '
        Me.btnok.BackColor = System.Drawing.Color.DarkGreen
        Me.btnok.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnok.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnok.ForeColor = System.Drawing.Color.White
        Me.btnok.Location = New System.Drawing.Point(256, 489)
        Me.btnok.Name = "btnok"
        Me.btnok.Size = New System.Drawing.Size(232, 99)
        Me.btnok.TabIndex = 3
        Me.btnok.Text = "CONFERMA"
        Me.btnok.UseVisualStyleBackColor = False
        '
        'btnCanc
        '
        Me.btnCanc.BackColor = System.Drawing.Color.Red
        Me.btnCanc.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnCanc.Font = New System.Drawing.Font("Microsoft Sans Serif", 24.0!)
        Me.btnCanc.ForeColor = System.Drawing.Color.White
        Me.btnCanc.Location = New System.Drawing.Point(543, 489)
        Me.btnCanc.Name = "btnCanc"
        Me.btnCanc.Size = New System.Drawing.Size(232, 99)
        Me.btnCanc.TabIndex = 4
        Me.btnCanc.Text = "ANNULLA"
        Me.btnCanc.UseVisualStyleBackColor = False
        '
        'valMin
        '
        Me.valMin.ArcPixels = 40
        Me.valMin.BackColor = System.Drawing.Color.LightSteelBlue
        Me.valMin.BackColorFrom = System.Drawing.Color.White
        Me.valMin.BackColorTo = System.Drawing.Color.LightSteelBlue
        Me.valMin.BorderColor = System.Drawing.Color.DimGray
        Me.valMin.BorderWidth = 4
        Me.valMin.ForeColor_Buttons = System.Drawing.Color.DimGray
        Me.valMin.ForeColor_Value = System.Drawing.Color.Black
        Me.valMin.InternalBorderWidth = 7
        Me.valMin.Location = New System.Drawing.Point(543, 133)
        Me.valMin.Maximum = 59
        Me.valMin.Minimum = 0
        Me.valMin.Name = "valMin"
        Me.valMin.PadChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.valMin.PadChars = 2
        Me.valMin.PadDirection = SelraVio.SYNumberPicker.ePadding.Left
        Me.valMin.Size = New System.Drawing.Size(326, 247)
        Me.valMin.TabIndex = 1
        Me.valMin.Text = "SyNumberPicker2"
        Me.valMin.Value = 0
        '
        'valOra
        '
        Me.valOra.ArcPixels = 40
        Me.valOra.BackColor = System.Drawing.Color.LightSteelBlue
        Me.valOra.BackColorFrom = System.Drawing.Color.White
        Me.valOra.BackColorTo = System.Drawing.Color.LightSteelBlue
        Me.valOra.BorderColor = System.Drawing.Color.DimGray
        Me.valOra.BorderWidth = 4
        Me.valOra.ForeColor_Buttons = System.Drawing.Color.DimGray
        Me.valOra.ForeColor_Value = System.Drawing.Color.Black
        Me.valOra.InternalBorderWidth = 7
        Me.valOra.Location = New System.Drawing.Point(162, 133)
        Me.valOra.Maximum = 23
        Me.valOra.Minimum = 0
        Me.valOra.Name = "valOra"
        Me.valOra.PadChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.valOra.PadChars = 2
        Me.valOra.PadDirection = SelraVio.SYNumberPicker.ePadding.Left
        Me.valOra.Size = New System.Drawing.Size(326, 247)
        Me.valOra.TabIndex = 0
        Me.valOra.Text = "SyNumberPicker1"
        Me.valOra.Value = 12
        '
        'FormTimePicker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1024, 630)
        Me.Controls.Add(Me.btnCanc)
        Me.Controls.Add(Me.btnok)
        Me.Controls.Add(Me.valMin)
        Me.Controls.Add(Me.valOra)
        Me.Controls.Add(Me.Label1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(329, 219)
        Me.Name = "FormTimePicker"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Form1"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents valOra As SelraVio.SYNumberPicker
    Friend WithEvents valMin As SelraVio.SYNumberPicker
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnok As System.Windows.Forms.Button
    Friend WithEvents btnCanc As System.Windows.Forms.Button
End Class
