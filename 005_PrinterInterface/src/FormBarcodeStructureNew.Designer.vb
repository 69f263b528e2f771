<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormBarcodeStructureNew
    Inherits System.Windows.Forms.Form

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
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
        Me.cmdSalva = New System.Windows.Forms.Button()
        Me.cmdAnnulla = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cmdAddAI = New System.Windows.Forms.Button()
        Me.lblBarcodePreview = New System.Windows.Forms.Label()
        Me.flpAIList = New SelraVio.SYFlowLayoutPanel()
        Me.flpAIList.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdSalva
        '
        Me.cmdSalva.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdSalva.Location = New System.Drawing.Point(789, 576)
        Me.cmdSalva.Name = "cmdSalva"
        Me.cmdSalva.Size = New System.Drawing.Size(98, 40)
        Me.cmdSalva.TabIndex = 10
        Me.cmdSalva.Tag = "PRI020"
        Me.cmdSalva.Text = "Salva"
        Me.cmdSalva.UseVisualStyleBackColor = True
        '
        'cmdAnnulla
        '
        Me.cmdAnnulla.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.cmdAnnulla.Location = New System.Drawing.Point(893, 576)
        Me.cmdAnnulla.Name = "cmdAnnulla"
        Me.cmdAnnulla.Size = New System.Drawing.Size(100, 40)
        Me.cmdAnnulla.TabIndex = 9
        Me.cmdAnnulla.Tag = "PRI021"
        Me.cmdAnnulla.Text = "Annulla"
        Me.cmdAnnulla.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(0, 0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(20, 13)
        Me.Label4.TabIndex = 14
        Me.Label4.Tag = "PRI066"
        Me.Label4.Text = "AI:"
        '
        'cmdAddAI
        '
        Me.cmdAddAI.AllowDrop = True
        Me.cmdAddAI.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Zoom
        Me.cmdAddAI.Font = New System.Drawing.Font("Microsoft Sans Serif", 30.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdAddAI.Image = My.Resources.Resources.add12
        Me.cmdAddAI.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cmdAddAI.Location = New System.Drawing.Point(0, 0)
        Me.cmdAddAI.Margin = New System.Windows.Forms.Padding(0)
        Me.cmdAddAI.Name = "cmdAddAI"
        Me.cmdAddAI.Size = New System.Drawing.Size(970, 90)
        Me.cmdAddAI.TabIndex = 0
        Me.cmdAddAI.Tag = ""
        Me.cmdAddAI.Text = "Add AI"
        Me.cmdAddAI.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdAddAI.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.cmdAddAI.UseVisualStyleBackColor = True
        '
        'lblBarcodePreview
        '
        Me.lblBarcodePreview.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblBarcodePreview.Location = New System.Drawing.Point(0, 497)
        Me.lblBarcodePreview.Name = "lblBarcodePreview"
        Me.lblBarcodePreview.Size = New System.Drawing.Size(993, 76)
        Me.lblBarcodePreview.TabIndex = 16
        Me.lblBarcodePreview.Text = "Preview"
        '
        'flpAIList
        '
        Me.flpAIList.AllowDrop = True
        Me.flpAIList.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flpAIList.AutoScroll = True
        Me.flpAIList.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.flpAIList.Controls.Add(Me.cmdAddAI)
        Me.flpAIList.Location = New System.Drawing.Point(3, 16)
        Me.flpAIList.Name = "flpAIList"
        Me.flpAIList.Size = New System.Drawing.Size(990, 472)
        Me.flpAIList.TabIndex = 17
        '
        'FormBarcodeStructureNew
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(993, 618)
        Me.Controls.Add(Me.flpAIList)
        Me.Controls.Add(Me.lblBarcodePreview)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.cmdSalva)
        Me.Controls.Add(Me.cmdAnnulla)
        Me.Name = "FormBarcodeStructureNew"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "FormBarcodeStructureNew"
        Me.flpAIList.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents cmdSalva As System.Windows.Forms.Button
    Friend WithEvents cmdAnnulla As System.Windows.Forms.Button
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmdAddAI As System.Windows.Forms.Button
    Friend WithEvents lblBarcodePreview As Global.System.Windows.Forms.Label
    Friend WithEvents flpAIList As Global.SelraVio.SYFlowLayoutPanel
End Class
