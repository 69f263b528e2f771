<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SYUCTastieraMultilinea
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
        Me.pnlLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.txt_Box = New System.Windows.Forms.TextBox()
        Me.UcTastiera1 = New SelraVio.UcTastiera()
        Me.pnlLayout.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlLayout
        '
        Me.pnlLayout.ColumnCount = 1
        Me.pnlLayout.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlLayout.Controls.Add(Me.txt_Box, 0, 0)
        Me.pnlLayout.Controls.Add(Me.UcTastiera1, 0, 1)
        Me.pnlLayout.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLayout.Location = New System.Drawing.Point(0, 0)
        Me.pnlLayout.Name = "pnlLayout"
        Me.pnlLayout.RowCount = 2
        Me.pnlLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlLayout.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Absolute, 263.0!))
        Me.pnlLayout.Size = New System.Drawing.Size(1024, 768)
        Me.pnlLayout.TabIndex = 0
        '
        'txt_Box
        '
        Me.txt_Box.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt_Box.Font = New System.Drawing.Font("Courier New", 30.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txt_Box.Location = New System.Drawing.Point(3, 3)
        Me.txt_Box.Multiline = True
        Me.txt_Box.Name = "txt_Box"
        Me.txt_Box.Size = New System.Drawing.Size(1018, 499)
        Me.txt_Box.TabIndex = 0
        '
        'UcTastiera1
        '
        Me.UcTastiera1.BackColor = System.Drawing.Color.Transparent
        Me.UcTastiera1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcTastiera1.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcTastiera1.Keyboard_InnerMargin = 0
        Me.UcTastiera1.Keyboard_IsRoundButton = False
        Me.UcTastiera1.Keyboard_Maiusc = False
        Me.UcTastiera1.Keyboard_SpeedPressSeconds = New Decimal(New Integer() {2, 0, 0, 65536})
        Me.UcTastiera1.Keyboard_Type = SelraVio.UcTastiera.eKeyboardType.AlphaNumericFull
        Me.UcTastiera1.Location = New System.Drawing.Point(0, 505)
        Me.UcTastiera1.Margin = New System.Windows.Forms.Padding(0)
        Me.UcTastiera1.Name = "UcTastiera1"
        Me.UcTastiera1.Size = New System.Drawing.Size(1024, 263)
        Me.UcTastiera1.TabIndex = 1
        '
        'SYUCTastieraMultilinea
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlLayout)
        Me.Name = "SYUCTastieraMultilinea"
        Me.Size = New System.Drawing.Size(1024, 768)
        Me.pnlLayout.ResumeLayout(False)
        Me.pnlLayout.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlLayout As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txt_Box As System.Windows.Forms.TextBox
    Friend WithEvents UcTastiera1 As SelraVio.UcTastiera

End Class
