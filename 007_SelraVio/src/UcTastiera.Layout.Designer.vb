Partial Class UcTastiera
    Inherits System.Windows.Forms.UserControl

    'The keyboard's layout: two panels that share the control's area (z-order shows one),
    'the letters, digits and operators in pnlKeyboard, the symbols in pnlKeyboardSpecial.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TButtonPress = New System.Windows.Forms.Timer(Me.components)
        Me.pnlKeyboard = NewPanel("pnlKeyboard")
        Me.pnlKeyboardSpecial = NewPanel("pnlKeyboardSpecial")
        Me.SyButton1 = NewKey("SyButton1", "Q")
        Me.SyButton2 = NewKey("SyButton2", "W")
        Me.SyButton3 = NewKey("SyButton3", "E")
        Me.SyButton4 = NewKey("SyButton4", "R")
        Me.SyButton5 = NewKey("SyButton5", "T")
        Me.SyButton6 = NewKey("SyButton6", "Y")
        Me.SyButton7 = NewKey("SyButton7", "U")
        Me.SyButton8 = NewKey("SyButton8", "I")
        Me.SyButton9 = NewKey("SyButton9", "O")
        Me.SyButton11 = NewKey("SyButton11", "P")
        Me.SyButton16 = NewKey("SyButton16", "A")
        Me.SyButton17 = NewKey("SyButton17", "S")
        Me.SyButton18 = NewKey("SyButton18", "D")
        Me.SyButton19 = NewKey("SyButton19", "F")
        Me.SyButton20 = NewKey("SyButton20", "G")
        Me.SyButton21 = NewKey("SyButton21", "H")
        Me.SyButton22 = NewKey("SyButton22", "J")
        Me.SyButton23 = NewKey("SyButton23", "K")
        Me.SyButton24 = NewKey("SyButton24", "L")
        Me.SyButton26 = NewKey("SyButton26", "Z")
        Me.SyButton27 = NewKey("SyButton27", "X")
        Me.SyButton28 = NewKey("SyButton28", "C")
        Me.SyButton29 = NewKey("SyButton29", "V")
        Me.SyButton30 = NewKey("SyButton30", "B")
        Me.SyButton31 = NewKey("SyButton31", "N")
        Me.SyButton32 = NewKey("SyButton32", "M")
        Me.btnNum0 = NewKey("btnNum0", "0")
        Me.btnNum1 = NewKey("btnNum1", "1")
        Me.btnNum2 = NewKey("btnNum2", "2")
        Me.btnNum3 = NewKey("btnNum3", "3")
        Me.btnNum4 = NewKey("btnNum4", "4")
        Me.btnNum5 = NewKey("btnNum5", "5")
        Me.btnNum6 = NewKey("btnNum6", "6")
        Me.btnNum7 = NewKey("btnNum7", "7")
        Me.btnNum8 = NewKey("btnNum8", "8")
        Me.btnNum9 = NewKey("btnNum9", "9")
        Me.btnPunto = NewKey("btnPunto", ".")
        Me.btnVirgola = NewKey("btnVirgola", ",")
        Me.btnMeno = NewKey("btnMeno", "-")
        Me.btnPiu = NewKey("btnPiu", "+")
        Me.btnPer = NewKey("btnPer", "*")
        Me.btnDiviso = NewKey("btnDiviso", "/")
        Me.btnEqual = NewKey("btnEqual", "=")
        Me.btnDelete1 = NewKey("btnDelete1", "Canc")
        Me.btnEnter1 = NewKey("btnEnter1", "Invio")
        Me.btnSpace1 = NewKey("btnSpace1", "Spazio")
        Me.cmdChange1 = NewKey("cmdChange1", "&?!")
        Me.cmdMaiusc = NewKey("cmdMaiusc", "Maiusc")
        Me.SyButton34 = NewKey("SyButton34", "!")
        Me.SyButton36 = NewKey("SyButton36", """")
        Me.SyButton37 = NewKey("SyButton37", "#")
        Me.SyButton38 = NewKey("SyButton38", "$")
        Me.SyButton39 = NewKey("SyButton39", "%")
        Me.SyButton40 = NewKey("SyButton40", "&")
        Me.SyButton41 = NewKey("SyButton41", "'")
        Me.SyButton42 = NewKey("SyButton42", "(")
        Me.SyButton43 = NewKey("SyButton43", ")")
        Me.SyButton45 = NewKey("SyButton45", "?")
        Me.SyButton46 = NewKey("SyButton46", "@")
        Me.SyButton47 = NewKey("SyButton47", "[")
        Me.SyButton48 = NewKey("SyButton48", "]")
        Me.SyButton49 = NewKey("SyButton49", "{")
        Me.SyButton50 = NewKey("SyButton50", "}")
        Me.SyButton51 = NewKey("SyButton51", "<")
        Me.SyButton52 = NewKey("SyButton52", ">")
        Me.SyButton53 = NewKey("SyButton53", "_")
        Me.SyButton54 = NewKey("SyButton54", "\")
        Me.SyButton55 = NewKey("SyButton55", "|")
        Me.SyButton56 = NewKey("SyButton56", "~")
        Me.SyButton57 = NewKey("SyButton57", "^")
        Me.SyButton58 = NewKey("SyButton58", "`")
        Me.SyButton59 = NewKey("SyButton59", ";")
        Me.SyButton60 = NewKey("SyButton60", ":")
        Me.SyButton61 = NewKey("SyButton61", "°")
        Me.SyButton62 = NewKey("SyButton62", "§")
        Me.SyButton63 = NewKey("SyButton63", "£")
        Me.SyButton64 = NewKey("SyButton64", "€")
        Me.SyButton65 = NewKey("SyButton65", "à")
        Me.SyButton67 = NewKey("SyButton67", "è")
        Me.SyButton68 = NewKey("SyButton68", "é")
        Me.SyButton69 = NewKey("SyButton69", "ì")
        Me.SyButton70 = NewKey("SyButton70", "ò")
        Me.SyButton71 = NewKey("SyButton71", "ù")
        Me.SyButton72 = NewKey("SyButton72", "ç")
        Me.SyButton73 = NewKey("SyButton73", "¿")
        Me.SyButton74 = NewKey("SyButton74", "¡")
        Me.SyButton75 = NewKey("SyButton75", "«")
        Me.SyButton76 = NewKey("SyButton76", "»")
        Me.SyButton77 = NewKey("SyButton77", "±")
        Me.SyButton78 = NewKey("SyButton78", "µ")
        Me.SyButton79 = NewKey("SyButton79", "²")
        Me.SyButton80 = NewKey("SyButton80", "³")
        Me.SyButton81 = NewKey("SyButton81", "¦")
        Me.btnDelete2 = NewKey("btnDelete2", "Canc")
        Me.btnEnter2 = NewKey("btnEnter2", "Invio")
        Me.btnSpace2 = NewKey("btnSpace2", "Spazio")
        Me.cmdChange2 = NewKey("cmdChange2", "ABC")
        Me.pnlKeyboard.SuspendLayout()
        Me.pnlKeyboardSpecial.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlKeyboard
        '
        AddRow(Me.pnlKeyboard, 0, Me.btnNum1, Me.btnNum2, Me.btnNum3, Me.btnNum4, Me.btnNum5, Me.btnNum6, Me.btnNum7, Me.btnNum8, Me.btnNum9, Me.btnNum0, Me.btnDelete1)
        AddRow(Me.pnlKeyboard, 1, Me.SyButton1, Me.SyButton2, Me.SyButton3, Me.SyButton4, Me.SyButton5, Me.SyButton6, Me.SyButton7, Me.SyButton8, Me.SyButton9, Me.SyButton11, Me.btnMeno, Me.btnPer)
        AddRow(Me.pnlKeyboard, 2, Me.SyButton16, Me.SyButton17, Me.SyButton18, Me.SyButton19, Me.SyButton20, Me.SyButton21, Me.SyButton22, Me.SyButton23, Me.SyButton24, Me.btnPiu, Me.btnDiviso, Me.btnEqual)
        AddRow(Me.pnlKeyboard, 3, Me.cmdMaiusc, Me.SyButton26, Me.SyButton27, Me.SyButton28, Me.SyButton29, Me.SyButton30, Me.SyButton31, Me.SyButton32, Me.btnVirgola, Me.btnPunto, Me.btnEnter1)
        AddRow(Me.pnlKeyboard, 4, Me.cmdChange1, Me.btnSpace1)
        '
        'pnlKeyboardSpecial
        '
        AddRow(Me.pnlKeyboardSpecial, 0, Me.SyButton34, Me.SyButton36, Me.SyButton37, Me.SyButton38, Me.SyButton39, Me.SyButton40, Me.SyButton41, Me.SyButton42, Me.SyButton43, Me.SyButton45, Me.btnDelete2)
        AddRow(Me.pnlKeyboardSpecial, 1, Me.SyButton46, Me.SyButton47, Me.SyButton48, Me.SyButton49, Me.SyButton50, Me.SyButton51, Me.SyButton52, Me.SyButton53, Me.SyButton54, Me.SyButton55, Me.SyButton56, Me.SyButton57)
        AddRow(Me.pnlKeyboardSpecial, 2, Me.SyButton58, Me.SyButton59, Me.SyButton60, Me.SyButton61, Me.SyButton62, Me.SyButton63, Me.SyButton64, Me.SyButton65, Me.SyButton67, Me.SyButton68, Me.SyButton69, Me.SyButton70)
        AddRow(Me.pnlKeyboardSpecial, 3, Me.SyButton71, Me.SyButton72, Me.SyButton73, Me.SyButton74, Me.SyButton75, Me.SyButton76, Me.SyButton77, Me.SyButton78, Me.SyButton79, Me.SyButton80, Me.SyButton81, Me.btnEnter2)
        AddRow(Me.pnlKeyboardSpecial, 4, Me.cmdChange2, Me.btnSpace2)
        '
        'TButtonPress
        '
        Me.TButtonPress.Interval = 200
        '
        'UcTastiera
        '
        Me.Controls.Add(Me.pnlKeyboardSpecial)
        Me.Controls.Add(Me.pnlKeyboard)
        Me.Name = "UcTastiera"
        Me.Size = New System.Drawing.Size(1024, 263)
        Me.pnlKeyboard.ResumeLayout(False)
        Me.pnlKeyboardSpecial.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Private Shared Function NewPanel(name As String) As System.Windows.Forms.TableLayoutPanel
        Dim pnl As New System.Windows.Forms.TableLayoutPanel()
        pnl.Name = name
        pnl.Dock = System.Windows.Forms.DockStyle.Fill
        pnl.Margin = New System.Windows.Forms.Padding(0)
        pnl.ColumnCount = 12
        pnl.RowCount = 5
        For i As Integer = 1 To pnl.ColumnCount
            pnl.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 100.0! / pnl.ColumnCount))
        Next
        For i As Integer = 1 To pnl.RowCount
            pnl.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0! / pnl.RowCount))
        Next
        Return pnl
    End Function

    Private Shared Function NewKey(name As String, text As String) As SelraVio.SYButton
        Dim btn As New SelraVio.SYButton()
        btn.Name = name
        btn.Text = text
        btn.TextAlign = SelraVio.SYButton.eTextAlign.Center
        btn.Dock = System.Windows.Forms.DockStyle.Fill
        btn.Margin = New System.Windows.Forms.Padding(0)
        btn.ButtonColor = System.Drawing.Color.Azure
        btn.ButtonColorGradient = System.Drawing.Color.LightSkyBlue
        Return btn
    End Function

    ''' <summary> Puts the keys side by side in the row; the last key takes the columns left over. </summary>
    Private Shared Sub AddRow(pnl As System.Windows.Forms.TableLayoutPanel, row As Integer, ParamArray keys As SelraVio.SYButton())
        For i As Integer = 0 To keys.Length - 1
            pnl.Controls.Add(keys(i), i, row)
        Next
        pnl.SetColumnSpan(keys(keys.Length - 1), pnl.ColumnCount - keys.Length + 1)
    End Sub

End Class
