<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcShapes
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
        Me.components = New System.ComponentModel.Container()
        Me.flpShapes = New SVGEditor.FlowLayoutPanelOptimized(Me.components)
        Me.SuspendLayout()
        '
        'flpShapes
        '
        Me.flpShapes.AutoScroll = True
        Me.flpShapes.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpShapes.Location = New System.Drawing.Point(0, 0)
        Me.flpShapes.Name = "flpShapes"
        Me.flpShapes.Size = New System.Drawing.Size(300, 287)
        Me.flpShapes.TabIndex = 0
        '
        'UcShapes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.flpShapes)
        Me.Name = "UcShapes"
        Me.Size = New System.Drawing.Size(300, 287)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents flpShapes As SVGEditor.FlowLayoutPanelOptimized

End Class
