<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormFolderDialog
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
        Me.components = New System.ComponentModel.Container()
        Dim TreeNode1 As System.Windows.Forms.TreeNode = New System.Windows.Forms.TreeNode("Nodo0")
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormFolderDialog))
        Me.lblTitolo = New System.Windows.Forms.Label()
        Me.trwFolders = New System.Windows.Forms.TreeView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.pnlNewFolder = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.btnCloseNewFolder = New SelraVio.SYButton()
        Me.btnNewFolderOk = New SelraVio.SYButton()
        Me.txtNewFolderName = New SelraVio.SYTextBox()
        Me.btnNewFolder = New SelraVio.SYButton()
        Me.btnCancel = New SelraVio.SYButton()
        Me.btnOk = New SelraVio.SYButton()
        Me.btnClose = New SelraVio.SYButton()
        Me.pnlNewFolder.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblTitolo
        '
        Me.lblTitolo.BackColor = System.Drawing.Color.Gainsboro
        Me.lblTitolo.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTitolo.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTitolo.Location = New System.Drawing.Point(0, 0)
        Me.lblTitolo.Name = "lblTitolo"
        Me.lblTitolo.Padding = New System.Windows.Forms.Padding(2)
        Me.lblTitolo.Size = New System.Drawing.Size(800, 48)
        Me.lblTitolo.TabIndex = 2
        Me.lblTitolo.Tag = "STD005"
        Me.lblTitolo.Text = "Seleziona la cartella"
        Me.lblTitolo.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'trwFolders
        '
        Me.trwFolders.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.trwFolders.ImageIndex = 0
        Me.trwFolders.ImageList = Me.ImageList1
        Me.trwFolders.ItemHeight = 40
        Me.trwFolders.Location = New System.Drawing.Point(13, 62)
        Me.trwFolders.Name = "trwFolders"
        TreeNode1.Name = "Nodo0"
        TreeNode1.Text = "Nodo0"
        Me.trwFolders.Nodes.AddRange(New System.Windows.Forms.TreeNode() {TreeNode1})
        Me.trwFolders.SelectedImageIndex = 0
        Me.trwFolders.Size = New System.Drawing.Size(775, 465)
        Me.trwFolders.TabIndex = 4
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "folder.png")
        Me.ImageList1.Images.SetKeyName(1, "usb.png")
        Me.ImageList1.Images.SetKeyName(2, "global_network.png")
        Me.ImageList1.Images.SetKeyName(3, "database_1.png")
        '
        'pnlNewFolder
        '
        Me.pnlNewFolder.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlNewFolder.Controls.Add(Me.btnCloseNewFolder)
        Me.pnlNewFolder.Controls.Add(Me.btnNewFolderOk)
        Me.pnlNewFolder.Controls.Add(Me.txtNewFolderName)
        Me.pnlNewFolder.Controls.Add(Me.Label1)
        Me.pnlNewFolder.Location = New System.Drawing.Point(211, 233)
        Me.pnlNewFolder.Name = "pnlNewFolder"
        Me.pnlNewFolder.Size = New System.Drawing.Size(395, 177)
        Me.pnlNewFolder.TabIndex = 23
        Me.pnlNewFolder.Visible = False
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.Gainsboro
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(393, 48)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Nome Nuova Cartella"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnCloseNewFolder
        '
        Me.btnCloseNewFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCloseNewFolder.BackColor = System.Drawing.Color.Gainsboro
        Me.btnCloseNewFolder.ButtonBorderColor = System.Drawing.Color.Black
        Me.btnCloseNewFolder.ButtonBorderWidth = 1
        Me.btnCloseNewFolder.ButtonColor = System.Drawing.Color.Red
        Me.btnCloseNewFolder.ButtonColorGradient = System.Drawing.Color.Firebrick
        Me.btnCloseNewFolder.ButtonRoundSize = 12
        Me.btnCloseNewFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCloseNewFolder.ForeColor = System.Drawing.Color.White
        Me.btnCloseNewFolder.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnCloseNewFolder.Image = CType(resources.GetObject("btnCloseNewFolder.Image"), System.Drawing.Image)
        Me.btnCloseNewFolder.ImagePosition = SelraVio.SYButton.eImagePosition.BeforeText
        Me.btnCloseNewFolder.isGradient = True
        Me.btnCloseNewFolder.isRoundButton = True
        Me.btnCloseNewFolder.Location = New System.Drawing.Point(348, 3)
        Me.btnCloseNewFolder.Name = "btnCloseNewFolder"
        Me.btnCloseNewFolder.Size = New System.Drawing.Size(42, 42)
        Me.btnCloseNewFolder.TabIndex = 22
        Me.btnCloseNewFolder.TextAlign = SelraVio.SYButton.eTextAlign.Center
        '
        'btnNewFolderOk
        '
        Me.btnNewFolderOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNewFolderOk.BackColor = System.Drawing.Color.Transparent
        Me.btnNewFolderOk.ButtonBorderColor = System.Drawing.Color.Gray
        Me.btnNewFolderOk.ButtonBorderWidth = 1
        Me.btnNewFolderOk.ButtonColor = System.Drawing.Color.WhiteSmoke
        Me.btnNewFolderOk.ButtonColorGradient = System.Drawing.Color.Gainsboro
        Me.btnNewFolderOk.ButtonRoundSize = 10
        Me.btnNewFolderOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewFolderOk.ForeColor = System.Drawing.Color.Black
        Me.btnNewFolderOk.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnNewFolderOk.Image = CType(resources.GetObject("btnNewFolderOk.Image"), System.Drawing.Image)
        Me.btnNewFolderOk.ImagePosition = SelraVio.SYButton.eImagePosition.BeforeText
        Me.btnNewFolderOk.isGradient = True
        Me.btnNewFolderOk.isRoundButton = True
        Me.btnNewFolderOk.Location = New System.Drawing.Point(245, 118)
        Me.btnNewFolderOk.Name = "btnNewFolderOk"
        Me.btnNewFolderOk.Size = New System.Drawing.Size(141, 50)
        Me.btnNewFolderOk.TabIndex = 21
        Me.btnNewFolderOk.Tag = "STD002"
        Me.btnNewFolderOk.Text = "OK"
        Me.btnNewFolderOk.TextAlign = SelraVio.SYButton.eTextAlign.Center
        '
        'txtNewFolderName
        '
        Me.txtNewFolderName.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtNewFolderName.BackColor = System.Drawing.SystemColors.Window
        Me.txtNewFolderName.ContentType = SelraVio.SYTextBox.enContentType.Text
        Me.txtNewFolderName.EnableFocusBackColor = True
        Me.txtNewFolderName.ErrorColor = System.Drawing.Color.Salmon
        Me.txtNewFolderName.FocusBackColor = System.Drawing.Color.Yellow
        Me.txtNewFolderName.Location = New System.Drawing.Point(21, 67)
        Me.txtNewFolderName.Name = "txtNewFolderName"
        Me.txtNewFolderName.Size = New System.Drawing.Size(357, 33)
        Me.txtNewFolderName.TabIndex = 1
        '
        'btnNewFolder
        '
        Me.btnNewFolder.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.btnNewFolder.BackColor = System.Drawing.Color.Transparent
        Me.btnNewFolder.ButtonBorderColor = System.Drawing.Color.Gray
        Me.btnNewFolder.ButtonBorderWidth = 1
        Me.btnNewFolder.ButtonColor = System.Drawing.Color.WhiteSmoke
        Me.btnNewFolder.ButtonColorGradient = System.Drawing.Color.Gainsboro
        Me.btnNewFolder.ButtonRoundSize = 10
        Me.btnNewFolder.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNewFolder.ForeColor = System.Drawing.Color.Black
        Me.btnNewFolder.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnNewFolder.Image = Nothing
        Me.btnNewFolder.ImagePosition = SelraVio.SYButton.eImagePosition.BeforeText
        Me.btnNewFolder.isGradient = True
        Me.btnNewFolder.isRoundButton = True
        Me.btnNewFolder.Location = New System.Drawing.Point(13, 537)
        Me.btnNewFolder.Name = "btnNewFolder"
        Me.btnNewFolder.Size = New System.Drawing.Size(172, 55)
        Me.btnNewFolder.TabIndex = 22
        Me.btnNewFolder.Tag = "STD006"
        Me.btnNewFolder.Text = "Nuova Cartella"
        Me.btnNewFolder.TextAlign = SelraVio.SYButton.eTextAlign.Center
        Me.btnNewFolder.Visible = False
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.Color.Transparent
        Me.btnCancel.ButtonBorderColor = System.Drawing.Color.Gray
        Me.btnCancel.ButtonBorderWidth = 1
        Me.btnCancel.ButtonColor = System.Drawing.Color.WhiteSmoke
        Me.btnCancel.ButtonColorGradient = System.Drawing.Color.Gainsboro
        Me.btnCancel.ButtonRoundSize = 10
        Me.btnCancel.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.ForeColor = System.Drawing.Color.Black
        Me.btnCancel.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnCancel.Image = CType(resources.GetObject("btnCancel.Image"), System.Drawing.Image)
        Me.btnCancel.ImagePosition = SelraVio.SYButton.eImagePosition.BeforeText
        Me.btnCancel.isGradient = True
        Me.btnCancel.isRoundButton = True
        Me.btnCancel.Location = New System.Drawing.Point(434, 537)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(172, 55)
        Me.btnCancel.TabIndex = 21
        Me.btnCancel.Tag = "STD003"
        Me.btnCancel.Text = "Annulla"
        Me.btnCancel.TextAlign = SelraVio.SYButton.eTextAlign.Center
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.Color.Transparent
        Me.btnOk.ButtonBorderColor = System.Drawing.Color.Gray
        Me.btnOk.ButtonBorderWidth = 1
        Me.btnOk.ButtonColor = System.Drawing.Color.WhiteSmoke
        Me.btnOk.ButtonColorGradient = System.Drawing.Color.Gainsboro
        Me.btnOk.ButtonRoundSize = 10
        Me.btnOk.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOk.ForeColor = System.Drawing.Color.Black
        Me.btnOk.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnOk.Image = CType(resources.GetObject("btnOk.Image"), System.Drawing.Image)
        Me.btnOk.ImagePosition = SelraVio.SYButton.eImagePosition.BeforeText
        Me.btnOk.isGradient = True
        Me.btnOk.isRoundButton = True
        Me.btnOk.Location = New System.Drawing.Point(616, 537)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(172, 55)
        Me.btnOk.TabIndex = 20
        Me.btnOk.Tag = "STD002"
        Me.btnOk.Text = "OK"
        Me.btnOk.TextAlign = SelraVio.SYButton.eTextAlign.Center
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Gainsboro
        Me.btnClose.ButtonBorderColor = System.Drawing.Color.Black
        Me.btnClose.ButtonBorderWidth = 1
        Me.btnClose.ButtonColor = System.Drawing.Color.Red
        Me.btnClose.ButtonColorGradient = System.Drawing.Color.Firebrick
        Me.btnClose.ButtonRoundSize = 12
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImagePosition = SelraVio.SYButton.eImagePosition.BeforeText
        Me.btnClose.isGradient = True
        Me.btnClose.isRoundButton = True
        Me.btnClose.Location = New System.Drawing.Point(756, 3)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(42, 42)
        Me.btnClose.TabIndex = 3
        Me.btnClose.TextAlign = SelraVio.SYButton.eTextAlign.Center
        '
        'FormFolderDialog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(11.0!, 25.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 600)
        Me.Controls.Add(Me.pnlNewFolder)
        Me.Controls.Add(Me.btnNewFolder)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.trwFolders)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.lblTitolo)
        Me.Font = New System.Drawing.Font("Segoe UI", 14.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(5, 6, 5, 6)
        Me.Name = "FormFolderDialog"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "FormFolderDialog"
        Me.pnlNewFolder.ResumeLayout(False)
        Me.pnlNewFolder.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnClose As SelraVio.SYButton
    Friend WithEvents lblTitolo As System.Windows.Forms.Label
    Friend WithEvents trwFolders As System.Windows.Forms.TreeView
    Friend WithEvents btnOk As SelraVio.SYButton
    Friend WithEvents btnCancel As SelraVio.SYButton
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents btnNewFolder As SelraVio.SYButton
    Friend WithEvents pnlNewFolder As System.Windows.Forms.Panel
    Friend WithEvents txtNewFolderName As SelraVio.SYTextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnNewFolderOk As SelraVio.SYButton
    Friend WithEvents btnCloseNewFolder As SelraVio.SYButton
End Class
