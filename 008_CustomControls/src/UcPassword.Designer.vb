<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class UcPassword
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(UcPassword))
        Me.txtPassword = New System.Windows.Forms.TextBox()
        Me.imgShow = New System.Windows.Forms.PictureBox()
        CType(Me.imgShow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'txtPassword
        '
        Me.txtPassword.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtPassword.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtPassword.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassword.Location = New System.Drawing.Point(2, 2)
        Me.txtPassword.Name = "txtPassword"
        Me.txtPassword.Size = New System.Drawing.Size(275, 15)
        Me.txtPassword.TabIndex = 0
        Me.txtPassword.Text = "PASSWORD"
        '
        'imgShow
        '
        Me.imgShow.Dock = System.Windows.Forms.DockStyle.Right
        Me.imgShow.Image = CType(resources.GetObject("imgShow.Image"), System.Drawing.Image)
        Me.imgShow.Location = New System.Drawing.Point(277, 2)
        Me.imgShow.Name = "imgShow"
        Me.imgShow.Size = New System.Drawing.Size(28, 22)
        Me.imgShow.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgShow.TabIndex = 1
        Me.imgShow.TabStop = False
        '
        'UcPassword
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.BackColor = System.Drawing.Color.White
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.txtPassword)
        Me.Controls.Add(Me.imgShow)
        Me.DoubleBuffered = True
        Me.Name = "UcPassword"
        Me.Padding = New System.Windows.Forms.Padding(2)
        Me.Size = New System.Drawing.Size(307, 26)
        CType(Me.imgShow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents imgShow As System.Windows.Forms.PictureBox

End Class
