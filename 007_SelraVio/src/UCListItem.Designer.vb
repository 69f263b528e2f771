<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCListItem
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
        Me.txtQta = New SelraVio.SYTextBox()
        Me.chkitem = New SelraVio.SYCheckBox()
        Me.SuspendLayout()
        '
        'txtQta
        '
        Me.txtQta.BackColor = System.Drawing.SystemColors.Window
        Me.txtQta.ContentType = SelraVio.SYTextBox.enContentType.IntegerNumbers
        Me.txtQta.Enabled = False
        Me.txtQta.EnableFocusBackColor = True
        Me.txtQta.ErrorColor = System.Drawing.Color.Salmon
        Me.txtQta.FocusBackColor = System.Drawing.Color.Yellow
        Me.txtQta.Font = New System.Drawing.Font("Microsoft Sans Serif", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQta.Location = New System.Drawing.Point(540, 9)
        Me.txtQta.Margin = New System.Windows.Forms.Padding(6)
        Me.txtQta.Name = "txtQta"
        Me.txtQta.Size = New System.Drawing.Size(39, 38)
        Me.txtQta.TabIndex = 1
        Me.txtQta.Text = "1"
        Me.txtQta.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'chkitem
        '
        Me.chkitem.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkitem.Location = New System.Drawing.Point(6, 6)
        Me.chkitem.Margin = New System.Windows.Forms.Padding(6)
        Me.chkitem.Name = "chkitem"
        Me.chkitem.Padding = New System.Windows.Forms.Padding(0)
        Me.chkitem.Size = New System.Drawing.Size(532, 43)
        Me.chkitem.TabIndex = 0
        Me.chkitem.UseVisualStyleBackColor = True
        '
        'UCListItem
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 24.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.txtQta)
        Me.Controls.Add(Me.chkitem)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(3, 3, 3, 1)
        Me.Name = "UCListItem"
        Me.Size = New System.Drawing.Size(584, 55)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkitem As SYCheckBox
    Friend WithEvents txtQta As SYTextBox

End Class
