<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TTextboxIP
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
    'Non modificarla mediante l'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.txt4 = New CustomControls.AdvancedTextbox(Me.components)
        Me.txt3 = New CustomControls.AdvancedTextbox(Me.components)
        Me.txt2 = New CustomControls.AdvancedTextbox(Me.components)
        Me.txt1 = New CustomControls.AdvancedTextbox(Me.components)
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label1.Location = New System.Drawing.Point(28, 2)
        Me.Label1.Margin = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(10, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "."
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label2.Location = New System.Drawing.Point(62, 2)
        Me.Label2.Margin = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(10, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "."
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Label4.Location = New System.Drawing.Point(96, 2)
        Me.Label4.Margin = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(10, 20)
        Me.Label4.TabIndex = 5
        Me.Label4.Text = "."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'txt4
        '
        Me.txt4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt4.ConcatNumbers_MODE = False
        Me.txt4.Decimals = 0
        Me.txt4.Dock = System.Windows.Forms.DockStyle.Left
        Me.txt4.InputType = CustomControls.AdvancedTextbox.eInputType.Number_Integer
        Me.txt4.Location = New System.Drawing.Point(106, 2)
        Me.txt4.Margin = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.txt4.MaxLength = 3
        Me.txt4.Name = "txt4"
        Me.txt4.Size = New System.Drawing.Size(24, 18)
        Me.txt4.TabIndex = 6
        Me.txt4.Text = "255"
        Me.txt4.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txt4.TouchMode = False
        '
        'txt3
        '
        Me.txt3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt3.ConcatNumbers_MODE = False
        Me.txt3.Decimals = 0
        Me.txt3.Dock = System.Windows.Forms.DockStyle.Left
        Me.txt3.InputType = CustomControls.AdvancedTextbox.eInputType.Number_Integer
        Me.txt3.Location = New System.Drawing.Point(72, 2)
        Me.txt3.Margin = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.txt3.MaxLength = 3
        Me.txt3.Name = "txt3"
        Me.txt3.Size = New System.Drawing.Size(24, 18)
        Me.txt3.TabIndex = 4
        Me.txt3.Text = "255"
        Me.txt3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txt3.TouchMode = False
        '
        'txt2
        '
        Me.txt2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt2.ConcatNumbers_MODE = False
        Me.txt2.Decimals = 0
        Me.txt2.Dock = System.Windows.Forms.DockStyle.Left
        Me.txt2.InputType = CustomControls.AdvancedTextbox.eInputType.Number_Integer
        Me.txt2.Location = New System.Drawing.Point(38, 2)
        Me.txt2.Margin = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.txt2.MaxLength = 3
        Me.txt2.Name = "txt2"
        Me.txt2.Size = New System.Drawing.Size(24, 18)
        Me.txt2.TabIndex = 2
        Me.txt2.Text = "255"
        Me.txt2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txt2.TouchMode = False
        '
        'txt1
        '
        Me.txt1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txt1.ConcatNumbers_MODE = False
        Me.txt1.Decimals = 0
        Me.txt1.Dock = System.Windows.Forms.DockStyle.Left
        Me.txt1.InputType = CustomControls.AdvancedTextbox.eInputType.Number_Integer
        Me.txt1.Location = New System.Drawing.Point(4, 2)
        Me.txt1.Margin = New System.Windows.Forms.Padding(10, 0, 0, 0)
        Me.txt1.MaxLength = 3
        Me.txt1.Name = "txt1"
        Me.txt1.Size = New System.Drawing.Size(24, 18)
        Me.txt1.TabIndex = 0
        Me.txt1.Text = "255"
        Me.txt1.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.txt1.TouchMode = False
        '
        'TTextboxIP
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.Controls.Add(Me.txt4)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.txt3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.txt2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txt1)
        Me.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "TTextboxIP"
        Me.Padding = New System.Windows.Forms.Padding(4, 2, 4, 2)
        Me.Size = New System.Drawing.Size(138, 24)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txt1 As AdvancedTextbox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txt2 As AdvancedTextbox
    Friend WithEvents txt4 As AdvancedTextbox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txt3 As AdvancedTextbox

End Class
