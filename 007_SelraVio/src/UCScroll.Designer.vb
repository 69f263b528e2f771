<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UCScroll
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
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

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.pnlCont = New System.Windows.Forms.Panel()
        Me.lst = New System.Windows.Forms.ListBox()
        Me.pnlbtn = New System.Windows.Forms.TableLayoutPanel()
        Me.btnUp = New System.Windows.Forms.Button()
        Me.btnDown = New System.Windows.Forms.Button()
        Me.pnlCont.SuspendLayout()
        Me.pnlbtn.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlCont
        '
        Me.pnlCont.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.pnlCont.BackColor = System.Drawing.Color.Transparent
        Me.pnlCont.Controls.Add(Me.lst)
        Me.pnlCont.Location = New System.Drawing.Point(0, 0)
        Me.pnlCont.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlCont.Name = "pnlCont"
        Me.pnlCont.Size = New System.Drawing.Size(260, 359)
        Me.pnlCont.TabIndex = 1
        '
        'lst
        '
        Me.lst.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lst.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.lst.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawVariable
        Me.lst.Font = New System.Drawing.Font("Calibri", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lst.FormattingEnabled = True
        Me.lst.IntegralHeight = False
        Me.lst.Location = New System.Drawing.Point(3, 16)
        Me.lst.Name = "lst"
        Me.lst.Size = New System.Drawing.Size(283, 340)
        Me.lst.TabIndex = 2
        Me.lst.UseTabStops = False
        '
        'pnlbtn
        '
        Me.pnlbtn.ColumnCount = 1
        Me.pnlbtn.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlbtn.Controls.Add(Me.btnUp, 0, 0)
        Me.pnlbtn.Controls.Add(Me.btnDown, 0, 1)
        Me.pnlbtn.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlbtn.Location = New System.Drawing.Point(260, 0)
        Me.pnlbtn.Name = "pnlbtn"
        Me.pnlbtn.RowCount = 2
        Me.pnlbtn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlbtn.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.pnlbtn.Size = New System.Drawing.Size(65, 359)
        Me.pnlbtn.TabIndex = 3
        '
        'btnUp
        '
        Me.btnUp.BackgroundImage = My.Resources.Resources.arrow
        Me.btnUp.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnUp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnUp.Location = New System.Drawing.Point(0, 0)
        Me.btnUp.Margin = New System.Windows.Forms.Padding(0)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(65, 179)
        Me.btnUp.TabIndex = 0
        Me.btnUp.UseVisualStyleBackColor = True
        '
        'btnDown
        '
        Me.btnDown.BackgroundImage = My.Resources.Resources.arrow_down
        Me.btnDown.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Center
        Me.btnDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnDown.Location = New System.Drawing.Point(0, 179)
        Me.btnDown.Margin = New System.Windows.Forms.Padding(0)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(65, 180)
        Me.btnDown.TabIndex = 1
        Me.btnDown.UseVisualStyleBackColor = True
        '
        'UScroll
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnlbtn)
        Me.Controls.Add(Me.pnlCont)
        Me.Name = "UScroll"
        Me.Size = New System.Drawing.Size(325, 359)
        Me.pnlCont.ResumeLayout(False)
        Me.pnlbtn.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlCont As System.Windows.Forms.Panel
    Friend WithEvents lst As System.Windows.Forms.ListBox
    Friend WithEvents pnlbtn As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button

End Class
