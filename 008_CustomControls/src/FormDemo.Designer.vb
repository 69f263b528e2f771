<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormDemo
    Inherits SelraVio.FormBase

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.chkTouch1 = New System.Windows.Forms.CheckBox()
        Me.AdvancedTextbox1 = New CustomControls.AdvancedTextbox(Me.components)
        Me.AdvancedTextbox2 = New CustomControls.AdvancedTextbox(Me.components)
        Me.chkTouch2 = New System.Windows.Forms.CheckBox()
        Me.chkTouch3 = New System.Windows.Forms.CheckBox()
        Me.AdvancedTextbox3 = New CustomControls.AdvancedTextbox(Me.components)
        Me.CircularProgressbar1 = New CustomControls.CircularProgressbar(Me.components)
        Me.TrackBar1 = New System.Windows.Forms.TrackBar()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.CircularProgressbar2 = New CustomControls.CircularProgressbar(Me.components)
        Me.CircularProgressbar3 = New CustomControls.CircularProgressbar(Me.components)
        Me.CircularProgressbar4 = New CustomControls.CircularProgressbar(Me.components)
        Me.CircularProgressbar5 = New CustomControls.CircularProgressbar(Me.components)
        Me.CircularProgressbar6 = New CustomControls.CircularProgressbar(Me.components)
        Me.CircularProgressbar7 = New CustomControls.CircularProgressbar(Me.components)
        Me.CircularProgressbar8 = New CustomControls.CircularProgressbar(Me.components)
        Me.CircularProgressbar9 = New CustomControls.CircularProgressbar(Me.components)
        Me.CircularProgressbar10 = New CustomControls.CircularProgressbar(Me.components)
        Me.CircularProgressbar11 = New CustomControls.CircularProgressbar(Me.components)
        Me.CircularProgressbar12 = New CustomControls.CircularProgressbar(Me.components)
        Me.CircularProgressbar13 = New CustomControls.CircularProgressbar(Me.components)
        Me.CircularProgressbar14 = New CustomControls.CircularProgressbar(Me.components)
        Me.CircularProgressbar15 = New CustomControls.CircularProgressbar(Me.components)
        Me.CircularProgressbar16 = New CustomControls.CircularProgressbar(Me.components)
        Me.CircularProgressbar17 = New CustomControls.CircularProgressbar(Me.components)
        Me.FlatProgressBar1 = New SelraVio.FlatProgressBar
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'chkTouch1
        '
        Me.chkTouch1.AutoSize = True
        Me.chkTouch1.Location = New System.Drawing.Point(295, 14)
        Me.chkTouch1.Name = "chkTouch1"
        Me.chkTouch1.Size = New System.Drawing.Size(100, 21)
        Me.chkTouch1.TabIndex = 8
        Me.chkTouch1.Text = "Touch Mode"
        Me.chkTouch1.UseVisualStyleBackColor = True
        '
        'AdvancedTextbox1
        '
        Me.AdvancedTextbox1.ConcatNumbers_MODE = False
        Me.AdvancedTextbox1.Decimals = 3
        Me.AdvancedTextbox1.InputType = CustomControls.AdvancedTextbox.eInputType.Text
        Me.AdvancedTextbox1.Location = New System.Drawing.Point(12, 12)
        Me.AdvancedTextbox1.Name = "AdvancedTextbox1"
        Me.AdvancedTextbox1.Size = New System.Drawing.Size(277, 25)
        Me.AdvancedTextbox1.TabIndex = 7
        Me.AdvancedTextbox1.Text = "Hello World"
        Me.AdvancedTextbox1.TouchMode = False
        '
        'AdvancedTextbox2
        '
        Me.AdvancedTextbox2.ConcatNumbers_MODE = False
        Me.AdvancedTextbox2.Decimals = 0
        Me.AdvancedTextbox2.InputType = CustomControls.AdvancedTextbox.eInputType.Number_Integer
        Me.AdvancedTextbox2.Location = New System.Drawing.Point(12, 43)
        Me.AdvancedTextbox2.Name = "AdvancedTextbox2"
        Me.AdvancedTextbox2.Size = New System.Drawing.Size(277, 25)
        Me.AdvancedTextbox2.TabIndex = 9
        Me.AdvancedTextbox2.Text = "123"
        Me.AdvancedTextbox2.TouchMode = False
        '
        'chkTouch2
        '
        Me.chkTouch2.AutoSize = True
        Me.chkTouch2.Location = New System.Drawing.Point(295, 45)
        Me.chkTouch2.Name = "chkTouch2"
        Me.chkTouch2.Size = New System.Drawing.Size(100, 21)
        Me.chkTouch2.TabIndex = 10
        Me.chkTouch2.Text = "Touch Mode"
        Me.chkTouch2.UseVisualStyleBackColor = True
        '
        'chkTouch3
        '
        Me.chkTouch3.AutoSize = True
        Me.chkTouch3.Location = New System.Drawing.Point(295, 76)
        Me.chkTouch3.Name = "chkTouch3"
        Me.chkTouch3.Size = New System.Drawing.Size(100, 21)
        Me.chkTouch3.TabIndex = 12
        Me.chkTouch3.Text = "Touch Mode"
        Me.chkTouch3.UseVisualStyleBackColor = True
        '
        'AdvancedTextbox3
        '
        Me.AdvancedTextbox3.ConcatNumbers_MODE = False
        Me.AdvancedTextbox3.Decimals = 0
        Me.AdvancedTextbox3.InputType = CustomControls.AdvancedTextbox.eInputType.Number_Decimals
        Me.AdvancedTextbox3.Location = New System.Drawing.Point(12, 74)
        Me.AdvancedTextbox3.Name = "AdvancedTextbox3"
        Me.AdvancedTextbox3.Size = New System.Drawing.Size(277, 25)
        Me.AdvancedTextbox3.TabIndex = 11
        Me.AdvancedTextbox3.Text = "1,2"
        Me.AdvancedTextbox3.TouchMode = False
        '
        'CircularProgressbar1
        '
        Me.CircularProgressbar1.BackColor = System.Drawing.Color.Transparent
        Me.CircularProgressbar1.ColorBackground = System.Drawing.Color.Transparent
        Me.CircularProgressbar1.ColorProgress = System.Drawing.Color.DeepSkyBlue
        Me.CircularProgressbar1.ColorProgressBackground = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CircularProgressbar1.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar1.FontSubtitle = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar1.FontToptitle = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar1.ForecolorSubtitle = System.Drawing.Color.Gray
        Me.CircularProgressbar1.ForecolorToptitle = System.Drawing.Color.Orange
        Me.CircularProgressbar1.IndeterminateState = False
        Me.CircularProgressbar1.Location = New System.Drawing.Point(519, 63)
        Me.CircularProgressbar1.Maximum = 100
        Me.CircularProgressbar1.Name = "CircularProgressbar1"
        Me.CircularProgressbar1.Size = New System.Drawing.Size(180, 180)
        Me.CircularProgressbar1.StrokeProgress = 10
        Me.CircularProgressbar1.StrokeProgressBackground = 6
        Me.CircularProgressbar1.TabIndex = 13
        Me.CircularProgressbar1.Text = "000.00%"
        Me.CircularProgressbar1.TextSubtitle = "test"
        Me.CircularProgressbar1.TextToptitle = "DEMO"
        Me.CircularProgressbar1.Value = 51
        '
        'TrackBar1
        '
        Me.TrackBar1.Location = New System.Drawing.Point(512, 12)
        Me.TrackBar1.Maximum = 1000
        Me.TrackBar1.Name = "TrackBar1"
        Me.TrackBar1.Size = New System.Drawing.Size(460, 45)
        Me.TrackBar1.TabIndex = 14
        Me.TrackBar1.TickFrequency = 200
        Me.TrackBar1.Value = 50
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.Location = New System.Drawing.Point(705, 222)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(129, 21)
        Me.CheckBox1.TabIndex = 15
        Me.CheckBox1.Text = "Inderminate State"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'CircularProgressbar2
        '
        Me.CircularProgressbar2.BackColor = System.Drawing.Color.Transparent
        Me.CircularProgressbar2.ColorBackground = System.Drawing.Color.Transparent
        Me.CircularProgressbar2.ColorProgress = System.Drawing.Color.DeepSkyBlue
        Me.CircularProgressbar2.ColorProgressBackground = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CircularProgressbar2.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar2.FontSubtitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar2.FontToptitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar2.ForecolorSubtitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar2.ForecolorToptitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar2.IndeterminateState = True
        Me.CircularProgressbar2.Location = New System.Drawing.Point(12, 122)
        Me.CircularProgressbar2.Maximum = 100
        Me.CircularProgressbar2.Name = "CircularProgressbar2"
        Me.CircularProgressbar2.Size = New System.Drawing.Size(32, 32)
        Me.CircularProgressbar2.StrokeProgress = 3
        Me.CircularProgressbar2.StrokeProgressBackground = 2
        Me.CircularProgressbar2.TabIndex = 16
        Me.CircularProgressbar2.TextSubtitle = ""
        Me.CircularProgressbar2.TextToptitle = ""
        Me.CircularProgressbar2.Value = 50
        '
        'CircularProgressbar3
        '
        Me.CircularProgressbar3.BackColor = System.Drawing.Color.Transparent
        Me.CircularProgressbar3.ColorBackground = System.Drawing.Color.Transparent
        Me.CircularProgressbar3.ColorProgress = System.Drawing.Color.DeepSkyBlue
        Me.CircularProgressbar3.ColorProgressBackground = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CircularProgressbar3.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar3.FontSubtitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar3.FontToptitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar3.ForecolorSubtitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar3.ForecolorToptitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar3.IndeterminateState = True
        Me.CircularProgressbar3.Location = New System.Drawing.Point(12, 160)
        Me.CircularProgressbar3.Maximum = 100
        Me.CircularProgressbar3.Name = "CircularProgressbar3"
        Me.CircularProgressbar3.Size = New System.Drawing.Size(52, 52)
        Me.CircularProgressbar3.StrokeProgress = 3
        Me.CircularProgressbar3.StrokeProgressBackground = 2
        Me.CircularProgressbar3.TabIndex = 17
        Me.CircularProgressbar3.TextSubtitle = ""
        Me.CircularProgressbar3.TextToptitle = ""
        Me.CircularProgressbar3.Value = 50
        '
        'CircularProgressbar4
        '
        Me.CircularProgressbar4.BackColor = System.Drawing.Color.Transparent
        Me.CircularProgressbar4.ColorBackground = System.Drawing.Color.Transparent
        Me.CircularProgressbar4.ColorProgress = System.Drawing.Color.DeepSkyBlue
        Me.CircularProgressbar4.ColorProgressBackground = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CircularProgressbar4.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar4.FontSubtitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar4.FontToptitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar4.ForecolorSubtitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar4.ForecolorToptitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar4.IndeterminateState = True
        Me.CircularProgressbar4.Location = New System.Drawing.Point(12, 218)
        Me.CircularProgressbar4.Maximum = 100
        Me.CircularProgressbar4.Name = "CircularProgressbar4"
        Me.CircularProgressbar4.Size = New System.Drawing.Size(72, 72)
        Me.CircularProgressbar4.StrokeProgress = 3
        Me.CircularProgressbar4.StrokeProgressBackground = 2
        Me.CircularProgressbar4.TabIndex = 18
        Me.CircularProgressbar4.TextSubtitle = ""
        Me.CircularProgressbar4.TextToptitle = ""
        Me.CircularProgressbar4.Value = 50
        '
        'CircularProgressbar5
        '
        Me.CircularProgressbar5.BackColor = System.Drawing.Color.Transparent
        Me.CircularProgressbar5.ColorBackground = System.Drawing.Color.Transparent
        Me.CircularProgressbar5.ColorProgress = System.Drawing.Color.DeepSkyBlue
        Me.CircularProgressbar5.ColorProgressBackground = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CircularProgressbar5.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar5.FontSubtitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar5.FontToptitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar5.ForecolorSubtitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar5.ForecolorToptitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar5.IndeterminateState = True
        Me.CircularProgressbar5.Location = New System.Drawing.Point(12, 296)
        Me.CircularProgressbar5.Maximum = 100
        Me.CircularProgressbar5.Name = "CircularProgressbar5"
        Me.CircularProgressbar5.Size = New System.Drawing.Size(92, 92)
        Me.CircularProgressbar5.StrokeProgress = 3
        Me.CircularProgressbar5.StrokeProgressBackground = 2
        Me.CircularProgressbar5.TabIndex = 19
        Me.CircularProgressbar5.TextSubtitle = ""
        Me.CircularProgressbar5.TextToptitle = ""
        Me.CircularProgressbar5.Value = 50
        '
        'CircularProgressbar6
        '
        Me.CircularProgressbar6.BackColor = System.Drawing.Color.Transparent
        Me.CircularProgressbar6.ColorBackground = System.Drawing.Color.Transparent
        Me.CircularProgressbar6.ColorProgress = System.Drawing.Color.DeepSkyBlue
        Me.CircularProgressbar6.ColorProgressBackground = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CircularProgressbar6.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar6.FontSubtitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar6.FontToptitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar6.ForecolorSubtitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar6.ForecolorToptitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar6.IndeterminateState = True
        Me.CircularProgressbar6.Location = New System.Drawing.Point(110, 296)
        Me.CircularProgressbar6.Maximum = 100
        Me.CircularProgressbar6.Name = "CircularProgressbar6"
        Me.CircularProgressbar6.Size = New System.Drawing.Size(92, 92)
        Me.CircularProgressbar6.StrokeProgress = 3
        Me.CircularProgressbar6.StrokeProgressBackground = 2
        Me.CircularProgressbar6.TabIndex = 20
        Me.CircularProgressbar6.TextSubtitle = ""
        Me.CircularProgressbar6.TextToptitle = ""
        Me.CircularProgressbar6.Value = 50
        '
        'CircularProgressbar7
        '
        Me.CircularProgressbar7.BackColor = System.Drawing.Color.Transparent
        Me.CircularProgressbar7.ColorBackground = System.Drawing.Color.Transparent
        Me.CircularProgressbar7.ColorProgress = System.Drawing.Color.DeepSkyBlue
        Me.CircularProgressbar7.ColorProgressBackground = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CircularProgressbar7.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar7.FontSubtitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar7.FontToptitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar7.ForecolorSubtitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar7.ForecolorToptitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar7.IndeterminateState = True
        Me.CircularProgressbar7.Location = New System.Drawing.Point(110, 218)
        Me.CircularProgressbar7.Maximum = 100
        Me.CircularProgressbar7.Name = "CircularProgressbar7"
        Me.CircularProgressbar7.Size = New System.Drawing.Size(72, 72)
        Me.CircularProgressbar7.StrokeProgress = 3
        Me.CircularProgressbar7.StrokeProgressBackground = 2
        Me.CircularProgressbar7.TabIndex = 23
        Me.CircularProgressbar7.TextSubtitle = ""
        Me.CircularProgressbar7.TextToptitle = ""
        Me.CircularProgressbar7.Value = 50
        '
        'CircularProgressbar8
        '
        Me.CircularProgressbar8.BackColor = System.Drawing.Color.Transparent
        Me.CircularProgressbar8.ColorBackground = System.Drawing.Color.Transparent
        Me.CircularProgressbar8.ColorProgress = System.Drawing.Color.DeepSkyBlue
        Me.CircularProgressbar8.ColorProgressBackground = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CircularProgressbar8.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar8.FontSubtitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar8.FontToptitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar8.ForecolorSubtitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar8.ForecolorToptitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar8.IndeterminateState = True
        Me.CircularProgressbar8.Location = New System.Drawing.Point(110, 160)
        Me.CircularProgressbar8.Maximum = 100
        Me.CircularProgressbar8.Name = "CircularProgressbar8"
        Me.CircularProgressbar8.Size = New System.Drawing.Size(52, 52)
        Me.CircularProgressbar8.StrokeProgress = 3
        Me.CircularProgressbar8.StrokeProgressBackground = 2
        Me.CircularProgressbar8.TabIndex = 22
        Me.CircularProgressbar8.TextSubtitle = ""
        Me.CircularProgressbar8.TextToptitle = ""
        Me.CircularProgressbar8.Value = 50
        '
        'CircularProgressbar9
        '
        Me.CircularProgressbar9.BackColor = System.Drawing.Color.Transparent
        Me.CircularProgressbar9.ColorBackground = System.Drawing.Color.Transparent
        Me.CircularProgressbar9.ColorProgress = System.Drawing.Color.DeepSkyBlue
        Me.CircularProgressbar9.ColorProgressBackground = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CircularProgressbar9.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar9.FontSubtitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar9.FontToptitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar9.ForecolorSubtitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar9.ForecolorToptitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar9.IndeterminateState = True
        Me.CircularProgressbar9.Location = New System.Drawing.Point(110, 122)
        Me.CircularProgressbar9.Maximum = 100
        Me.CircularProgressbar9.Name = "CircularProgressbar9"
        Me.CircularProgressbar9.Size = New System.Drawing.Size(32, 32)
        Me.CircularProgressbar9.StrokeProgress = 3
        Me.CircularProgressbar9.StrokeProgressBackground = 2
        Me.CircularProgressbar9.TabIndex = 21
        Me.CircularProgressbar9.TextSubtitle = ""
        Me.CircularProgressbar9.TextToptitle = ""
        Me.CircularProgressbar9.Value = 50
        '
        'CircularProgressbar10
        '
        Me.CircularProgressbar10.BackColor = System.Drawing.Color.Transparent
        Me.CircularProgressbar10.ColorBackground = System.Drawing.Color.Transparent
        Me.CircularProgressbar10.ColorProgress = System.Drawing.Color.DeepSkyBlue
        Me.CircularProgressbar10.ColorProgressBackground = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CircularProgressbar10.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar10.FontSubtitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar10.FontToptitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar10.ForecolorSubtitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar10.ForecolorToptitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar10.IndeterminateState = True
        Me.CircularProgressbar10.Location = New System.Drawing.Point(306, 218)
        Me.CircularProgressbar10.Maximum = 100
        Me.CircularProgressbar10.Name = "CircularProgressbar10"
        Me.CircularProgressbar10.Size = New System.Drawing.Size(72, 72)
        Me.CircularProgressbar10.StrokeProgress = 3
        Me.CircularProgressbar10.StrokeProgressBackground = 2
        Me.CircularProgressbar10.TabIndex = 31
        Me.CircularProgressbar10.TextSubtitle = ""
        Me.CircularProgressbar10.TextToptitle = ""
        Me.CircularProgressbar10.Value = 50
        '
        'CircularProgressbar11
        '
        Me.CircularProgressbar11.BackColor = System.Drawing.Color.Transparent
        Me.CircularProgressbar11.ColorBackground = System.Drawing.Color.Transparent
        Me.CircularProgressbar11.ColorProgress = System.Drawing.Color.DeepSkyBlue
        Me.CircularProgressbar11.ColorProgressBackground = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CircularProgressbar11.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar11.FontSubtitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar11.FontToptitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar11.ForecolorSubtitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar11.ForecolorToptitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar11.IndeterminateState = True
        Me.CircularProgressbar11.Location = New System.Drawing.Point(306, 160)
        Me.CircularProgressbar11.Maximum = 100
        Me.CircularProgressbar11.Name = "CircularProgressbar11"
        Me.CircularProgressbar11.Size = New System.Drawing.Size(52, 52)
        Me.CircularProgressbar11.StrokeProgress = 3
        Me.CircularProgressbar11.StrokeProgressBackground = 2
        Me.CircularProgressbar11.TabIndex = 30
        Me.CircularProgressbar11.TextSubtitle = ""
        Me.CircularProgressbar11.TextToptitle = ""
        Me.CircularProgressbar11.Value = 50
        '
        'CircularProgressbar12
        '
        Me.CircularProgressbar12.BackColor = System.Drawing.Color.Transparent
        Me.CircularProgressbar12.ColorBackground = System.Drawing.Color.Transparent
        Me.CircularProgressbar12.ColorProgress = System.Drawing.Color.DeepSkyBlue
        Me.CircularProgressbar12.ColorProgressBackground = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CircularProgressbar12.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar12.FontSubtitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar12.FontToptitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar12.ForecolorSubtitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar12.ForecolorToptitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar12.IndeterminateState = True
        Me.CircularProgressbar12.Location = New System.Drawing.Point(306, 122)
        Me.CircularProgressbar12.Maximum = 100
        Me.CircularProgressbar12.Name = "CircularProgressbar12"
        Me.CircularProgressbar12.Size = New System.Drawing.Size(32, 32)
        Me.CircularProgressbar12.StrokeProgress = 3
        Me.CircularProgressbar12.StrokeProgressBackground = 2
        Me.CircularProgressbar12.TabIndex = 29
        Me.CircularProgressbar12.TextSubtitle = ""
        Me.CircularProgressbar12.TextToptitle = ""
        Me.CircularProgressbar12.Value = 50
        '
        'CircularProgressbar13
        '
        Me.CircularProgressbar13.BackColor = System.Drawing.Color.Transparent
        Me.CircularProgressbar13.ColorBackground = System.Drawing.Color.Transparent
        Me.CircularProgressbar13.ColorProgress = System.Drawing.Color.DeepSkyBlue
        Me.CircularProgressbar13.ColorProgressBackground = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CircularProgressbar13.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar13.FontSubtitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar13.FontToptitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar13.ForecolorSubtitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar13.ForecolorToptitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar13.IndeterminateState = True
        Me.CircularProgressbar13.Location = New System.Drawing.Point(306, 296)
        Me.CircularProgressbar13.Maximum = 100
        Me.CircularProgressbar13.Name = "CircularProgressbar13"
        Me.CircularProgressbar13.Size = New System.Drawing.Size(92, 92)
        Me.CircularProgressbar13.StrokeProgress = 3
        Me.CircularProgressbar13.StrokeProgressBackground = 2
        Me.CircularProgressbar13.TabIndex = 28
        Me.CircularProgressbar13.TextSubtitle = ""
        Me.CircularProgressbar13.TextToptitle = ""
        Me.CircularProgressbar13.Value = 50
        '
        'CircularProgressbar14
        '
        Me.CircularProgressbar14.BackColor = System.Drawing.Color.Transparent
        Me.CircularProgressbar14.ColorBackground = System.Drawing.Color.Transparent
        Me.CircularProgressbar14.ColorProgress = System.Drawing.Color.DeepSkyBlue
        Me.CircularProgressbar14.ColorProgressBackground = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CircularProgressbar14.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar14.FontSubtitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar14.FontToptitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar14.ForecolorSubtitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar14.ForecolorToptitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar14.IndeterminateState = True
        Me.CircularProgressbar14.Location = New System.Drawing.Point(208, 296)
        Me.CircularProgressbar14.Maximum = 100
        Me.CircularProgressbar14.Name = "CircularProgressbar14"
        Me.CircularProgressbar14.Size = New System.Drawing.Size(92, 92)
        Me.CircularProgressbar14.StrokeProgress = 3
        Me.CircularProgressbar14.StrokeProgressBackground = 2
        Me.CircularProgressbar14.TabIndex = 27
        Me.CircularProgressbar14.TextSubtitle = ""
        Me.CircularProgressbar14.TextToptitle = ""
        Me.CircularProgressbar14.Value = 50
        '
        'CircularProgressbar15
        '
        Me.CircularProgressbar15.BackColor = System.Drawing.Color.Transparent
        Me.CircularProgressbar15.ColorBackground = System.Drawing.Color.Transparent
        Me.CircularProgressbar15.ColorProgress = System.Drawing.Color.DeepSkyBlue
        Me.CircularProgressbar15.ColorProgressBackground = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CircularProgressbar15.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar15.FontSubtitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar15.FontToptitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar15.ForecolorSubtitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar15.ForecolorToptitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar15.IndeterminateState = True
        Me.CircularProgressbar15.Location = New System.Drawing.Point(208, 218)
        Me.CircularProgressbar15.Maximum = 100
        Me.CircularProgressbar15.Name = "CircularProgressbar15"
        Me.CircularProgressbar15.Size = New System.Drawing.Size(72, 72)
        Me.CircularProgressbar15.StrokeProgress = 3
        Me.CircularProgressbar15.StrokeProgressBackground = 2
        Me.CircularProgressbar15.TabIndex = 26
        Me.CircularProgressbar15.TextSubtitle = ""
        Me.CircularProgressbar15.TextToptitle = ""
        Me.CircularProgressbar15.Value = 50
        '
        'CircularProgressbar16
        '
        Me.CircularProgressbar16.BackColor = System.Drawing.Color.Transparent
        Me.CircularProgressbar16.ColorBackground = System.Drawing.Color.Transparent
        Me.CircularProgressbar16.ColorProgress = System.Drawing.Color.DeepSkyBlue
        Me.CircularProgressbar16.ColorProgressBackground = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CircularProgressbar16.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar16.FontSubtitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar16.FontToptitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar16.ForecolorSubtitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar16.ForecolorToptitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar16.IndeterminateState = True
        Me.CircularProgressbar16.Location = New System.Drawing.Point(208, 160)
        Me.CircularProgressbar16.Maximum = 100
        Me.CircularProgressbar16.Name = "CircularProgressbar16"
        Me.CircularProgressbar16.Size = New System.Drawing.Size(52, 52)
        Me.CircularProgressbar16.StrokeProgress = 3
        Me.CircularProgressbar16.StrokeProgressBackground = 2
        Me.CircularProgressbar16.TabIndex = 25
        Me.CircularProgressbar16.TextSubtitle = ""
        Me.CircularProgressbar16.TextToptitle = ""
        Me.CircularProgressbar16.Value = 50
        '
        'CircularProgressbar17
        '
        Me.CircularProgressbar17.BackColor = System.Drawing.Color.Transparent
        Me.CircularProgressbar17.ColorBackground = System.Drawing.Color.Transparent
        Me.CircularProgressbar17.ColorProgress = System.Drawing.Color.DeepSkyBlue
        Me.CircularProgressbar17.ColorProgressBackground = System.Drawing.Color.FromArgb(CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.CircularProgressbar17.Font = New System.Drawing.Font("Segoe UI", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar17.FontSubtitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar17.FontToptitle = New System.Drawing.Font("Microsoft Sans Serif", 15.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.CircularProgressbar17.ForecolorSubtitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar17.ForecolorToptitle = System.Drawing.SystemColors.ControlText
        Me.CircularProgressbar17.IndeterminateState = True
        Me.CircularProgressbar17.Location = New System.Drawing.Point(208, 122)
        Me.CircularProgressbar17.Maximum = 100
        Me.CircularProgressbar17.Name = "CircularProgressbar17"
        Me.CircularProgressbar17.Size = New System.Drawing.Size(32, 32)
        Me.CircularProgressbar17.StrokeProgress = 3
        Me.CircularProgressbar17.StrokeProgressBackground = 2
        Me.CircularProgressbar17.TabIndex = 24
        Me.CircularProgressbar17.TextSubtitle = ""
        Me.CircularProgressbar17.TextToptitle = ""
        Me.CircularProgressbar17.Value = 50
        '
        'FlatProgressBar1
        '
        Me.FlatProgressBar1.BorderColor = System.Drawing.Color.Black
        Me.FlatProgressBar1.BorderWidth = 1
        Me.FlatProgressBar1.ColorProgress = System.Drawing.Color.DeepSkyBlue
        Me.FlatProgressBar1.DecimalValueNumber = 0
        Me.FlatProgressBar1.IndeterminateState = False
        Me.FlatProgressBar1.Location = New System.Drawing.Point(705, 63)
        Me.FlatProgressBar1.MaximumValue = CType(100, Long)
        Me.FlatProgressBar1.MinimumValue = 0
        Me.FlatProgressBar1.Name = "FlatProgressBar1"
        Me.FlatProgressBar1.ShowValue = False
        Me.FlatProgressBar1.Size = New System.Drawing.Size(267, 23)
        Me.FlatProgressBar1.Style = SelraVio.FlatProgressBar.eStyle.Xbox
        Me.FlatProgressBar1.StyleAlign = SelraVio.FlatProgressBar.eStyleAlign.Horizontal
        Me.FlatProgressBar1.TabIndex = 32
        Me.FlatProgressBar1.Text = "FlatProgressBar1"
        Me.FlatProgressBar1.TextAlign = SelraVio.FlatProgressBar.eTextAlign.Center
        Me.FlatProgressBar1.Value = New Decimal(New Integer() {50, 0, 0, 0})
        '
        'FormDemo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 17.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer), CType(CType(40, Byte), Integer))
        Me.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch
        Me.ClientSize = New System.Drawing.Size(984, 402)
        Me.Controls.Add(Me.FlatProgressBar1)
        Me.Controls.Add(Me.CircularProgressbar10)
        Me.Controls.Add(Me.CircularProgressbar11)
        Me.Controls.Add(Me.CircularProgressbar12)
        Me.Controls.Add(Me.CircularProgressbar13)
        Me.Controls.Add(Me.CircularProgressbar14)
        Me.Controls.Add(Me.CircularProgressbar15)
        Me.Controls.Add(Me.CircularProgressbar16)
        Me.Controls.Add(Me.CircularProgressbar17)
        Me.Controls.Add(Me.CircularProgressbar7)
        Me.Controls.Add(Me.CircularProgressbar8)
        Me.Controls.Add(Me.CircularProgressbar9)
        Me.Controls.Add(Me.CircularProgressbar6)
        Me.Controls.Add(Me.CircularProgressbar5)
        Me.Controls.Add(Me.CircularProgressbar4)
        Me.Controls.Add(Me.CircularProgressbar3)
        Me.Controls.Add(Me.CircularProgressbar2)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.TrackBar1)
        Me.Controls.Add(Me.CircularProgressbar1)
        Me.Controls.Add(Me.chkTouch3)
        Me.Controls.Add(Me.AdvancedTextbox3)
        Me.Controls.Add(Me.chkTouch2)
        Me.Controls.Add(Me.AdvancedTextbox2)
        Me.Controls.Add(Me.chkTouch1)
        Me.Controls.Add(Me.AdvancedTextbox1)
        Me.ForeColor = System.Drawing.Color.White
        Me.Name = "FormDemo"
        Me.Text = "FormDemo"
        CType(Me.TrackBar1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents chkTouch1 As System.Windows.Forms.CheckBox
    Friend WithEvents AdvancedTextbox1 As CustomControls.AdvancedTextbox
    Friend WithEvents AdvancedTextbox2 As CustomControls.AdvancedTextbox
    Friend WithEvents chkTouch2 As System.Windows.Forms.CheckBox
    Friend WithEvents chkTouch3 As System.Windows.Forms.CheckBox
    Friend WithEvents AdvancedTextbox3 As CustomControls.AdvancedTextbox
    Friend WithEvents CircularProgressbar1 As CustomControls.CircularProgressbar
    Friend WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents CircularProgressbar2 As CustomControls.CircularProgressbar
    Friend WithEvents CircularProgressbar3 As CustomControls.CircularProgressbar
    Friend WithEvents CircularProgressbar4 As CustomControls.CircularProgressbar
    Friend WithEvents CircularProgressbar5 As CustomControls.CircularProgressbar
    Friend WithEvents CircularProgressbar6 As CustomControls.CircularProgressbar
    Friend WithEvents CircularProgressbar7 As CustomControls.CircularProgressbar
    Friend WithEvents CircularProgressbar8 As CustomControls.CircularProgressbar
    Friend WithEvents CircularProgressbar9 As CustomControls.CircularProgressbar
    Friend WithEvents CircularProgressbar10 As CustomControls.CircularProgressbar
    Friend WithEvents CircularProgressbar11 As CustomControls.CircularProgressbar
    Friend WithEvents CircularProgressbar12 As CustomControls.CircularProgressbar
    Friend WithEvents CircularProgressbar13 As CustomControls.CircularProgressbar
    Friend WithEvents CircularProgressbar14 As CustomControls.CircularProgressbar
    Friend WithEvents CircularProgressbar15 As CustomControls.CircularProgressbar
    Friend WithEvents CircularProgressbar16 As CustomControls.CircularProgressbar
    Friend WithEvents CircularProgressbar17 As CustomControls.CircularProgressbar
    Friend WithEvents FlatProgressBar1 As SelraVio.FlatProgressBar
End Class
