<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormComboBoxTouch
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormComboBoxTouch))
        Me.imgSearch = New System.Windows.Forms.PictureBox()
        Me.txtSearch = New System.Windows.Forms.TextBox()
        Me.flpItems = New System.Windows.Forms.FlowLayoutPanel()
        Me.Scroll = New System.Windows.Forms.SplitContainer()
        Me.btnUp = New SelraVio.SYButton()
        Me.btnDown = New SelraVio.SYButton()
        Me.TScroll = New System.Windows.Forms.Timer(Me.components)
        Me.TLoading = New System.Windows.Forms.Timer(Me.components)
        Me.imgLoading = New System.Windows.Forms.PictureBox()
        Me.btnSearch = New SelraVio.SYButton()
        Me.btnClose = New SelraVio.SYButton()
        Me.UcTastiera1 = New SelraVio.UcTastiera()
        CType(Me.imgSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Scroll.Panel1.SuspendLayout()
        Me.Scroll.Panel2.SuspendLayout()
        Me.Scroll.SuspendLayout()
        CType(Me.imgLoading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'imgSearch
        '
        Me.imgSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.imgSearch.BackColor = System.Drawing.Color.Black
        Me.imgSearch.Location = New System.Drawing.Point(0, 0)
        Me.imgSearch.Name = "imgSearch"
        Me.imgSearch.Size = New System.Drawing.Size(1024, 80)
        Me.imgSearch.TabIndex = 1
        Me.imgSearch.TabStop = False
        '
        'txtSearch
        '
        Me.txtSearch.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtSearch.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtSearch.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSearch.Location = New System.Drawing.Point(187, 18)
        Me.txtSearch.Name = "txtSearch"
        Me.txtSearch.Size = New System.Drawing.Size(700, 43)
        Me.txtSearch.TabIndex = 2
        '
        'flpItems
        '
        Me.flpItems.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.flpItems.AutoScroll = True
        Me.flpItems.BackColor = System.Drawing.Color.WhiteSmoke
        Me.flpItems.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.flpItems.FlowDirection = System.Windows.Forms.FlowDirection.TopDown
        Me.flpItems.Font = New System.Drawing.Font("Segoe UI", 21.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.flpItems.Location = New System.Drawing.Point(187, 89)
        Me.flpItems.Margin = New System.Windows.Forms.Padding(1)
        Me.flpItems.Name = "flpItems"
        Me.flpItems.Size = New System.Drawing.Size(700, 413)
        Me.flpItems.TabIndex = 5
        Me.flpItems.WrapContents = False
        '
        'Scroll
        '
        Me.Scroll.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Scroll.BackColor = System.Drawing.Color.Gainsboro
        Me.Scroll.IsSplitterFixed = True
        Me.Scroll.Location = New System.Drawing.Point(829, 91)
        Me.Scroll.Name = "Scroll"
        Me.Scroll.Orientation = System.Windows.Forms.Orientation.Horizontal
        '
        'Scroll.Panel1
        '
        Me.Scroll.Panel1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Scroll.Panel1.Controls.Add(Me.btnUp)
        '
        'Scroll.Panel2
        '
        Me.Scroll.Panel2.BackColor = System.Drawing.Color.WhiteSmoke
        Me.Scroll.Panel2.Controls.Add(Me.btnDown)
        Me.Scroll.Size = New System.Drawing.Size(57, 411)
        Me.Scroll.SplitterDistance = 198
        Me.Scroll.SplitterWidth = 1
        Me.Scroll.TabIndex = 16
        '
        'btnUp
        '
        Me.btnUp.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnUp.ButtonBorderColor = System.Drawing.Color.Gray
        Me.btnUp.ButtonBorderWidth = 1
        Me.btnUp.ButtonColor = System.Drawing.Color.Gainsboro
        Me.btnUp.ButtonColorGradient = System.Drawing.Color.WhiteSmoke
        Me.btnUp.ButtonRoundSize = 12
        Me.btnUp.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnUp.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnUp.Image = CType(resources.GetObject("btnUp.Image"), System.Drawing.Image)
        Me.btnUp.ImagePosition = SelraVio.SYButton.eImagePosition.BeforeText
        Me.btnUp.isGradient = True
        Me.btnUp.isRoundButton = True
        Me.btnUp.Location = New System.Drawing.Point(0, 0)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(57, 198)
        Me.btnUp.TabIndex = 8
        Me.btnUp.TextAlign = SelraVio.SYButton.eTextAlign.Center
        '
        'btnDown
        '
        Me.btnDown.BackColor = System.Drawing.Color.WhiteSmoke
        Me.btnDown.ButtonBorderColor = System.Drawing.Color.Gray
        Me.btnDown.ButtonBorderWidth = 1
        Me.btnDown.ButtonColor = System.Drawing.Color.WhiteSmoke
        Me.btnDown.ButtonColorGradient = System.Drawing.Color.Gainsboro
        Me.btnDown.ButtonRoundSize = 12
        Me.btnDown.Dock = System.Windows.Forms.DockStyle.Fill
        Me.btnDown.Font = New System.Drawing.Font("Segoe UI", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDown.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnDown.Image = CType(resources.GetObject("btnDown.Image"), System.Drawing.Image)
        Me.btnDown.ImagePosition = SelraVio.SYButton.eImagePosition.BeforeText
        Me.btnDown.isGradient = True
        Me.btnDown.isRoundButton = True
        Me.btnDown.Location = New System.Drawing.Point(0, 0)
        Me.btnDown.Name = "btnDown"
        Me.btnDown.Size = New System.Drawing.Size(57, 212)
        Me.btnDown.TabIndex = 9
        Me.btnDown.TextAlign = SelraVio.SYButton.eTextAlign.Center
        '
        'TScroll
        '
        Me.TScroll.Enabled = True
        Me.TScroll.Interval = 40
        '
        'TLoading
        '
        Me.TLoading.Enabled = True
        '
        'imgLoading
        '
        Me.imgLoading.BackColor = System.Drawing.Color.Black
        Me.imgLoading.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.imgLoading.Image = CType(resources.GetObject("imgLoading.Image"), System.Drawing.Image)
        Me.imgLoading.Location = New System.Drawing.Point(12, 244)
        Me.imgLoading.Name = "imgLoading"
        Me.imgLoading.Size = New System.Drawing.Size(160, 160)
        Me.imgLoading.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.imgLoading.TabIndex = 17
        Me.imgLoading.TabStop = False
        Me.imgLoading.Visible = False
        '
        'btnSearch
        '
        Me.btnSearch.BackColor = System.Drawing.Color.Black
        Me.btnSearch.ButtonBorderColor = System.Drawing.Color.Black
        Me.btnSearch.ButtonBorderWidth = 1
        Me.btnSearch.ButtonColor = System.Drawing.Color.Lime
        Me.btnSearch.ButtonColorGradient = System.Drawing.Color.LimeGreen
        Me.btnSearch.ButtonRoundSize = 12
        Me.btnSearch.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSearch.ForeColor = System.Drawing.Color.White
        Me.btnSearch.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnSearch.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.btnSearch.ImagePosition = SelraVio.SYButton.eImagePosition.BeforeText
        Me.btnSearch.isGradient = True
        Me.btnSearch.isRoundButton = True
        Me.btnSearch.Location = New System.Drawing.Point(21, 7)
        Me.btnSearch.Name = "btnSearch"
        Me.btnSearch.Size = New System.Drawing.Size(139, 60)
        Me.btnSearch.TabIndex = 18
        Me.btnSearch.TextAlign = SelraVio.SYButton.eTextAlign.Center
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackColor = System.Drawing.Color.Black
        Me.btnClose.ButtonBorderColor = System.Drawing.Color.Black
        Me.btnClose.ButtonBorderWidth = 1
        Me.btnClose.ButtonColor = System.Drawing.Color.Red
        Me.btnClose.ButtonColorGradient = System.Drawing.Color.Firebrick
        Me.btnClose.ButtonRoundSize = 12
        Me.btnClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 36.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.ForeColor = System.Drawing.Color.White
        Me.btnClose.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Vertical
        Me.btnClose.Image = CType(resources.GetObject("btnClose.Image"), System.Drawing.Image)
        Me.btnClose.ImagePosition = SelraVio.SYButton.eImagePosition.BeforeText
        Me.btnClose.isGradient = True
        Me.btnClose.isRoundButton = True
        Me.btnClose.Location = New System.Drawing.Point(957, 7)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(60, 60)
        Me.btnClose.TabIndex = 4
        Me.btnClose.TextAlign = SelraVio.SYButton.eTextAlign.Center
        '
        'UcTastiera1
        '
        Me.UcTastiera1.BackColor = System.Drawing.Color.Black
        Me.UcTastiera1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UcTastiera1.Font = New System.Drawing.Font("Segoe UI", 18.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.UcTastiera1.Keyboard_SpeedPressSeconds = New Decimal(New Integer() {2, 0, 0, 65536})
        Me.UcTastiera1.Keyboard_Type = SelraVio.UcTastiera.eKeyboardType.AlphaNumericFull
        Me.UcTastiera1.Location = New System.Drawing.Point(0, 510)
        Me.UcTastiera1.Keyboard_Maiusc = True
        Me.UcTastiera1.Margin = New System.Windows.Forms.Padding(7)
        Me.UcTastiera1.Name = "UcTastiera1"
        Me.UcTastiera1.Size = New System.Drawing.Size(1024, 266)
        Me.UcTastiera1.TabIndex = 0
        '
        'FormComboBoxTouch
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1024, 776)
        Me.Controls.Add(Me.btnSearch)
        Me.Controls.Add(Me.imgLoading)
        Me.Controls.Add(Me.Scroll)
        Me.Controls.Add(Me.txtSearch)
        Me.Controls.Add(Me.flpItems)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.imgSearch)
        Me.Controls.Add(Me.UcTastiera1)
        Me.DoubleBuffered = True
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "FormComboBoxTouch"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ComboBox"
        Me.TopMost = True
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.imgSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Scroll.Panel1.ResumeLayout(False)
        Me.Scroll.Panel2.ResumeLayout(False)
        Me.Scroll.ResumeLayout(False)
        CType(Me.imgLoading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents UcTastiera1 As UcTastiera
    Friend WithEvents imgSearch As PictureBox
    Friend WithEvents txtSearch As TextBox
    Friend WithEvents btnClose As SYButton
    Friend WithEvents flpItems As FlowLayoutPanel
    Friend WithEvents btnUp As SYButton
    Friend WithEvents Scroll As SplitContainer
    Friend WithEvents btnDown As SYButton
    Friend WithEvents TScroll As Timer
    Friend WithEvents TLoading As Timer
    Friend WithEvents imgLoading As PictureBox
    Friend WithEvents btnSearch As SYButton
End Class
