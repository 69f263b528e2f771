<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcRicerca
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
    'Non modificarla mediante l'editor del codice
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.PnlKeyword = New System.Windows.Forms.TableLayoutPanel
        Me.UcGradientLabel1 = New SelraVio.UCGradientLabel
        Me.txtKeyword = New SelraVio.SYTextBox
        Me.pnlGenerale = New System.Windows.Forms.TableLayoutPanel
        Me.pnlField = New System.Windows.Forms.TableLayoutPanel
        Me.UcGradientLabel2 = New SelraVio.UCGradientLabel
        Me.CmbField = New SelraVio.SYComboBox
        Me.pnlFilter = New System.Windows.Forms.TableLayoutPanel
        Me.UcGradientLabel3 = New SelraVio.UCGradientLabel
        Me.CmbFilter = New SelraVio.SYComboBox
        Me.PnlKeyword.SuspendLayout()
        Me.pnlGenerale.SuspendLayout()
        Me.pnlField.SuspendLayout()
        Me.pnlFilter.SuspendLayout()
        Me.SuspendLayout()
        '
        'PnlKeyword
        '
        Me.PnlKeyword.ColumnCount = 1
        Me.PnlKeyword.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PnlKeyword.Controls.Add(Me.UcGradientLabel1, 0, 0)
        Me.PnlKeyword.Controls.Add(Me.txtKeyword, 0, 1)
        Me.PnlKeyword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PnlKeyword.Location = New System.Drawing.Point(3, 3)
        Me.PnlKeyword.Name = "PnlKeyword"
        Me.PnlKeyword.RowCount = 2
        Me.PnlKeyword.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PnlKeyword.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.PnlKeyword.Size = New System.Drawing.Size(179, 76)
        Me.PnlKeyword.TabIndex = 12
        '
        'UcGradientLabel1
        '
        Me.UcGradientLabel1.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.UcGradientLabel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UcGradientLabel1.BorderWidth = 1
        Me.UcGradientLabel1.Caption = "Keyword"
        Me.UcGradientLabel1.ColorFrom = System.Drawing.Color.FromArgb(CType(CType(3, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.UcGradientLabel1.ColorTo = System.Drawing.Color.FromArgb(CType(CType(8, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.UcGradientLabel1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcGradientLabel1.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcGradientLabel1.Location = New System.Drawing.Point(3, 0)
        Me.UcGradientLabel1.Name = "UcGradientLabel1"
        Me.UcGradientLabel1.Padding = New System.Windows.Forms.Padding(14, 0, 0, 0)
        Me.UcGradientLabel1.Size = New System.Drawing.Size(173, 38)
        Me.UcGradientLabel1.TabIndex = 2
        Me.UcGradientLabel1.Text = "Keyword"
        Me.UcGradientLabel1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UcGradientLabel1.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtKeyword
        '
        Me.txtKeyword.BackColor = System.Drawing.SystemColors.Window
        Me.txtKeyword.ContentType = SelraVio.SYTextBox.enContentType.Text
        Me.txtKeyword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtKeyword.EnableFocusBackColor = True
        Me.txtKeyword.ErrorColor = System.Drawing.Color.Salmon
        Me.txtKeyword.FocusBackColor = System.Drawing.Color.Yellow
        Me.txtKeyword.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtKeyword.Location = New System.Drawing.Point(3, 41)
        Me.txtKeyword.Name = "txtKeyword"
        Me.txtKeyword.Size = New System.Drawing.Size(173, 22)
        Me.txtKeyword.TabIndex = 3
        '
        'pnlGenerale
        '
        Me.pnlGenerale.ColumnCount = 3
        Me.pnlGenerale.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlGenerale.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.pnlGenerale.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.pnlGenerale.Controls.Add(Me.PnlKeyword, 0, 0)
        Me.pnlGenerale.Controls.Add(Me.pnlField, 1, 0)
        Me.pnlGenerale.Controls.Add(Me.pnlFilter, 2, 0)
        Me.pnlGenerale.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlGenerale.Location = New System.Drawing.Point(0, 0)
        Me.pnlGenerale.Name = "pnlGenerale"
        Me.pnlGenerale.RowCount = 1
        Me.pnlGenerale.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlGenerale.Size = New System.Drawing.Size(371, 82)
        Me.pnlGenerale.TabIndex = 13
        '
        'pnlField
        '
        Me.pnlField.ColumnCount = 1
        Me.pnlField.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlField.Controls.Add(Me.UcGradientLabel2, 0, 0)
        Me.pnlField.Controls.Add(Me.CmbField, 0, 1)
        Me.pnlField.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlField.Location = New System.Drawing.Point(188, 3)
        Me.pnlField.Name = "pnlField"
        Me.pnlField.RowCount = 2
        Me.pnlField.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlField.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlField.Size = New System.Drawing.Size(86, 76)
        Me.pnlField.TabIndex = 13
        '
        'UcGradientLabel2
        '
        Me.UcGradientLabel2.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.UcGradientLabel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UcGradientLabel2.BorderWidth = 1
        Me.UcGradientLabel2.Caption = "Field"
        Me.UcGradientLabel2.ColorFrom = System.Drawing.Color.FromArgb(CType(CType(3, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.UcGradientLabel2.ColorTo = System.Drawing.Color.FromArgb(CType(CType(8, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.UcGradientLabel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcGradientLabel2.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcGradientLabel2.Location = New System.Drawing.Point(3, 0)
        Me.UcGradientLabel2.Name = "UcGradientLabel2"
        Me.UcGradientLabel2.Padding = New System.Windows.Forms.Padding(14, 0, 0, 0)
        Me.UcGradientLabel2.Size = New System.Drawing.Size(80, 38)
        Me.UcGradientLabel2.TabIndex = 3
        Me.UcGradientLabel2.Text = "Field"
        Me.UcGradientLabel2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UcGradientLabel2.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmbField
        '
        Me.CmbField.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.None
        Me.CmbField.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.None
        Me.CmbField.AutoUpdateSearch = False
        Me.CmbField.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmbField.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbField.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbField.ForeColor = System.Drawing.Color.Black
        Me.CmbField.IsCaseSensitive = Nothing
        Me.CmbField.Location = New System.Drawing.Point(3, 41)
        Me.CmbField.Name = "CmbField"
        Me.CmbField.SelectedIndex = -1
        Me.CmbField.SelectedItem = Nothing
        Me.CmbField.SelectedText = ""
        Me.CmbField.Size = New System.Drawing.Size(80, 32)
        Me.CmbField.TabIndex = 0
        '
        'pnlFilter
        '
        Me.pnlFilter.ColumnCount = 1
        Me.pnlFilter.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.pnlFilter.Controls.Add(Me.UcGradientLabel3, 0, 0)
        Me.pnlFilter.Controls.Add(Me.CmbFilter, 0, 1)
        Me.pnlFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlFilter.Location = New System.Drawing.Point(280, 3)
        Me.pnlFilter.Name = "pnlFilter"
        Me.pnlFilter.RowCount = 2
        Me.pnlFilter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlFilter.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlFilter.Size = New System.Drawing.Size(88, 76)
        Me.pnlFilter.TabIndex = 14
        '
        'UcGradientLabel3
        '
        Me.UcGradientLabel3.BorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.UcGradientLabel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.UcGradientLabel3.BorderWidth = 1
        Me.UcGradientLabel3.Caption = "Filter"
        Me.UcGradientLabel3.ColorFrom = System.Drawing.Color.FromArgb(CType(CType(3, Byte), Integer), CType(CType(127, Byte), Integer), CType(CType(175, Byte), Integer))
        Me.UcGradientLabel3.ColorTo = System.Drawing.Color.FromArgb(CType(CType(8, Byte), Integer), CType(CType(77, Byte), Integer), CType(CType(129, Byte), Integer))
        Me.UcGradientLabel3.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UcGradientLabel3.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcGradientLabel3.Location = New System.Drawing.Point(3, 0)
        Me.UcGradientLabel3.Name = "UcGradientLabel3"
        Me.UcGradientLabel3.Padding = New System.Windows.Forms.Padding(14, 0, 0, 0)
        Me.UcGradientLabel3.Size = New System.Drawing.Size(82, 38)
        Me.UcGradientLabel3.TabIndex = 4
        Me.UcGradientLabel3.Text = "Filter"
        Me.UcGradientLabel3.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.UcGradientLabel3.TextAlignment = System.Drawing.ContentAlignment.MiddleLeft
        '
        'CmbFilter
        '
        Me.CmbFilter.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.None
        Me.CmbFilter.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.None
        Me.CmbFilter.AutoUpdateSearch = False
        Me.CmbFilter.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CmbFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CmbFilter.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CmbFilter.ForeColor = System.Drawing.Color.Black
        Me.CmbFilter.IsCaseSensitive = Nothing
        Me.CmbFilter.Location = New System.Drawing.Point(3, 41)
        Me.CmbFilter.Name = "CmbFilter"
        Me.CmbFilter.SelectedIndex = -1
        Me.CmbFilter.SelectedItem = Nothing
        Me.CmbFilter.SelectedText = ""
        Me.CmbFilter.Size = New System.Drawing.Size(82, 32)
        Me.CmbFilter.TabIndex = 0
        '
        'UcRicerca
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(8.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlGenerale)
        Me.Font = New System.Drawing.Font("Verdana", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Name = "UcRicerca"
        Me.Size = New System.Drawing.Size(371, 82)
        Me.PnlKeyword.ResumeLayout(False)
        Me.PnlKeyword.PerformLayout()
        Me.pnlGenerale.ResumeLayout(False)
        Me.pnlField.ResumeLayout(False)
        Me.pnlFilter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents CmbField As SelraVio.SYComboBox
    Friend WithEvents CmbFilter As SelraVio.SYComboBox
    Friend WithEvents UcGradientLabel1 As SelraVio.UCGradientLabel
    Friend WithEvents UcGradientLabel2 As SelraVio.UCGradientLabel
    Friend WithEvents UcGradientLabel3 As SelraVio.UCGradientLabel
    Friend WithEvents PnlKeyword As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlGenerale As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlField As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlFilter As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents txtKeyword As SelraVio.SYTextBox

End Class
