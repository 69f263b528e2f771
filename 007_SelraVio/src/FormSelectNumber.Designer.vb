<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormSelectNumber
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
        Me.components = New System.ComponentModel.Container
        Me.pnlContainer = New SelraVio.PanelOptimized(Me.components)
        Me.btnCancel = New SelraVio.SYButton
        Me.btnOK = New SelraVio.SYButton
        Me.valOra = New SelraVio.SYNumberPicker
        Me.pnlContainer.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlContainer
        '
        Me.pnlContainer.BackColor = System.Drawing.Color.Transparent
        Me.pnlContainer.Controls.Add(Me.btnCancel)
        Me.pnlContainer.Controls.Add(Me.btnOK)
        Me.pnlContainer.Controls.Add(Me.valOra)
        Me.pnlContainer.Location = New System.Drawing.Point(241, 101)
        Me.pnlContainer.Name = "pnlContainer"
        Me.pnlContainer.Size = New System.Drawing.Size(545, 428)
        Me.pnlContainer.TabIndex = 5
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.ButtonBorderColor = System.Drawing.Color.Red
        Me.btnCancel.ButtonBorderWidth = 2
        Me.btnCancel.ButtonColor = System.Drawing.Color.Red
        Me.btnCancel.ButtonColorGradient = System.Drawing.Color.DarkRed
        Me.btnCancel.ButtonRoundSize = 18
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.White
        Me.btnCancel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnCancel.Image = Nothing
        Me.btnCancel.ImagePosition = SelraVio.SYButton.eImagePosition.BeforeText
        Me.btnCancel.isGradient = True
        Me.btnCancel.isRoundButton = True
        Me.btnCancel.Location = New System.Drawing.Point(10, 318)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(232, 100)
        Me.btnCancel.TabIndex = 6
        Me.btnCancel.Text = "ANNULLA"
        Me.btnCancel.TextAlign = SelraVio.SYButton.eTextAlign.Center
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.ButtonBorderColor = System.Drawing.Color.LimeGreen
        Me.btnOK.ButtonBorderWidth = 2
        Me.btnOK.ButtonColor = System.Drawing.Color.LimeGreen
        Me.btnOK.ButtonColorGradient = System.Drawing.Color.DarkGreen
        Me.btnOK.ButtonRoundSize = 18
        Me.btnOK.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.ForeColor = System.Drawing.Color.White
        Me.btnOK.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnOK.Image = Nothing
        Me.btnOK.ImagePosition = SelraVio.SYButton.eImagePosition.BeforeText
        Me.btnOK.isGradient = True
        Me.btnOK.isRoundButton = True
        Me.btnOK.Location = New System.Drawing.Point(303, 318)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(232, 100)
        Me.btnOK.TabIndex = 5
        Me.btnOK.Text = "CONFERMA"
        Me.btnOK.TextAlign = SelraVio.SYButton.eTextAlign.Center
        '
        'valOra
        '
        Me.valOra.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.valOra.ArcPixels = 40
        Me.valOra.BackColor = System.Drawing.Color.LightSteelBlue
        Me.valOra.BackColorFrom = System.Drawing.Color.White
        Me.valOra.BackColorTo = System.Drawing.Color.LightSteelBlue
        Me.valOra.BorderColor = System.Drawing.Color.DimGray
        Me.valOra.BorderWidth = 4
        Me.valOra.ForeColor_Buttons = System.Drawing.Color.DimGray
        Me.valOra.ForeColor_Value = System.Drawing.Color.Black
        Me.valOra.InternalBorderWidth = 7
        Me.valOra.Location = New System.Drawing.Point(49, 15)
        Me.valOra.Maximum = 999
        Me.valOra.Minimum = 0
        Me.valOra.Name = "valOra"
        Me.valOra.PadChar = Global.Microsoft.VisualBasic.ChrW(48)
        Me.valOra.PadChars = 0
        Me.valOra.PadDirection = SelraVio.SYNumberPicker.ePadding.Left
        Me.valOra.Size = New System.Drawing.Size(451, 247)
        Me.valOra.TabIndex = 0
        Me.valOra.Text = "SyNumberPicker1"
        Me.valOra.Value = 0
        '
        'FormSelectNumber
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(1024, 630)
        Me.Controls.Add(Me.pnlContainer)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.KeyPreview = True
        Me.MinimumSize = New System.Drawing.Size(329, 219)
        Me.Name = "FormSelectNumber"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "Form1"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlContainer.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents valOra As SelraVio.SYNumberPicker
    Friend WithEvents pnlContainer As SelraVio.PanelOptimized
    Friend WithEvents btnOK As SelraVio.SYButton
    Friend WithEvents btnCancel As SelraVio.SYButton
End Class
