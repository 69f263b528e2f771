<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcLabelPreview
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

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form.
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.WindowsPreview = New System.Windows.Forms.PictureBox()
        Me.TextPreview = New System.Windows.Forms.Label()
        Me.SerialPreview = New PrinterInterface.ULabelPreview()
        Me.Panel1.SuspendLayout()
        CType(Me.WindowsPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.AutoScroll = True
        Me.Panel1.BackgroundImage = My.Resources.Resources.background_editor
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Panel1.Controls.Add(Me.SerialPreview)
        Me.Panel1.Controls.Add(Me.WindowsPreview)
        Me.Panel1.Controls.Add(Me.TextPreview)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(598, 578)
        Me.Panel1.TabIndex = 3
        '
        'WindowsPreview
        '
        Me.WindowsPreview.BackColor = System.Drawing.Color.White
        Me.WindowsPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.WindowsPreview.Location = New System.Drawing.Point(3, 3)
        Me.WindowsPreview.Name = "WindowsPreview"
        Me.WindowsPreview.Size = New System.Drawing.Size(321, 279)
        Me.WindowsPreview.TabIndex = 1
        Me.WindowsPreview.TabStop = False
        '
        'TextPreview
        '
        Me.TextPreview.BackColor = System.Drawing.Color.White
        Me.TextPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TextPreview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TextPreview.Font = New System.Drawing.Font("Courier New", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TextPreview.Location = New System.Drawing.Point(0, 0)
        Me.TextPreview.Name = "TextPreview"
        Me.TextPreview.Size = New System.Drawing.Size(594, 574)
        Me.TextPreview.TabIndex = 0
        '
        'SerialPreview
        '
        Me.SerialPreview.BackColor = System.Drawing.Color.White
        Me.SerialPreview.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SerialPreview.LabelHeight = 0
        Me.SerialPreview.LabelWidth = 0
        Me.SerialPreview.Location = New System.Drawing.Point(3, 3)
        Me.SerialPreview.Name = "SerialPreview"
        Me.SerialPreview.Scala = New Decimal(New Integer() {9, 0, 0, 65536})
        Me.SerialPreview.SelectedElement = Nothing
        Me.SerialPreview.Size = New System.Drawing.Size(148, 148)
        Me.SerialPreview.TabIndex = 2
        '
        'UcLabelPreview
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.Controls.Add(Me.Panel1)
        Me.Name = "UcLabelPreview"
        Me.Size = New System.Drawing.Size(598, 578)
        Me.Panel1.ResumeLayout(False)
        CType(Me.WindowsPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents Panel1 As System.Windows.Forms.Panel
    Private WithEvents TextPreview As System.Windows.Forms.Label
    Private WithEvents WindowsPreview As System.Windows.Forms.PictureBox
    Private WithEvents SerialPreview As PrinterInterface.ULabelPreview
End Class
