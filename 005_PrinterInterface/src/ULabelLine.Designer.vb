Imports SelraVio
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ULabelLine
    Inherits System.Windows.Forms.UserControl

    'UserControl esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    'NOTA: la procedura che segue è richiesta da Progettazione Windows Form
    'Può essere modificata in Progettazione Windows Form.  
    'Non modificarla nell'editor del codice.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ULabelLine))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nudX = New SYNumericUpDown()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nudY = New SYNumericUpDown()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.nudWidth = New SYNumericUpDown()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.nudTickness = New SYNumericUpDown()
        Me.lblName = New UCGradientLabel()
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nudTickness, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(79, 64)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(36, 29)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "X:"
        '
        'nudX
        '
        Me.nudX.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudX.Location = New System.Drawing.Point(151, 61)
        Me.nudX.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.nudX.Name = "nudX"
        Me.nudX.Size = New System.Drawing.Size(130, 35)
        Me.nudX.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(79, 138)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 29)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Y:"
        '
        'nudY
        '
        Me.nudY.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudY.Location = New System.Drawing.Point(151, 136)
        Me.nudY.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.nudY.Name = "nudY"
        Me.nudY.Size = New System.Drawing.Size(130, 35)
        Me.nudY.TabIndex = 1
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(15, 204)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(129, 29)
        Me.Label3.TabIndex = 0
        Me.Label3.Tag = "PRI042"
        Me.Label3.Text = "Larghezza:"
        '
        'nudWidth
        '
        Me.nudWidth.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudWidth.Location = New System.Drawing.Point(151, 202)
        Me.nudWidth.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.nudWidth.Name = "nudWidth"
        Me.nudWidth.Size = New System.Drawing.Size(130, 35)
        Me.nudWidth.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(22, 274)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(123, 29)
        Me.Label4.TabIndex = 0
        Me.Label4.Tag = "PRI046"
        Me.Label4.Text = "Spessore:"
        '
        'nudTickness
        '
        Me.nudTickness.Font = New System.Drawing.Font("Microsoft Sans Serif", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.nudTickness.Location = New System.Drawing.Point(151, 272)
        Me.nudTickness.Maximum = New Decimal(New Integer() {5000, 0, 0, 0})
        Me.nudTickness.Name = "nudTickness"
        Me.nudTickness.Size = New System.Drawing.Size(130, 35)
        Me.nudTickness.TabIndex = 1
        '
        'lblName
        '
        Me.lblName.BackgroundImage = CType(resources.GetObject("lblName.BackgroundImage"), System.Drawing.Image)
        Me.lblName.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.lblName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblName.Caption = "Label1"
        Me.lblName.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblName.Font = New System.Drawing.Font("Microsoft Sans Serif", 15.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(0, 0)
        Me.lblName.Margin = New System.Windows.Forms.Padding(6, 6, 6, 6)
        Me.lblName.Name = "lblName"
        Me.lblName.Padding = New System.Windows.Forms.Padding(20, 0, 0, 0)
        Me.lblName.Size = New System.Drawing.Size(300, 37)
        Me.lblName.TabIndex = 31
        Me.lblName.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ULabelLine
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.lblName)
        Me.Controls.Add(Me.nudTickness)
        Me.Controls.Add(Me.nudY)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.nudWidth)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.nudX)
        Me.Controls.Add(Me.Label1)
        Me.Name = "ULabelLine"
        Me.Size = New System.Drawing.Size(300, 338)
        CType(Me.nudX, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudY, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudWidth, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nudTickness, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents nudX As SYNumericUpDown
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents nudY As SYNumericUpDown
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents nudWidth As SYNumericUpDown
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents nudTickness As SYNumericUpDown
    Friend WithEvents lblName As UCGradientLabel
End Class
