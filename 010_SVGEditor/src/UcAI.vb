' A WinForms user control that edits one AI object: it shows its code, a fixed-value checkbox, a
' value picked from a macro list or typed freely, and a help tooltip. The constructor fills the
' macro list before CodeAI is assigned, and the setter depends on that list to map the stored
' value to an entry. Edits to the value or to the fixed flag are written back into the shared
' _codeAI and announced through ExampleChanged. Because the setter assigns the checkbox and combo
' box, the change handlers can also run during assignment.
Imports Macros
Imports Macros.MacroManager.eSortMode
Imports SVGEditor.Personalization

Public Class UcAI

    Private ReadOnly ITEM_BACKGROUND_SELECTED As Color = Color.Gold
    Private ReadOnly ITEM_BACKGROUND As Color = Color.White
    Private _codeAI As New AI


    Public Property CodeAI() As AI
        Get
            Return _codeAI
        End Get
        Set(ByVal value As AI)

            _codeAI = value

            lblAI.Text = _codeAI.Code
            chkFixed.Checked = _codeAI.FixedValue

            ' A stored value that matches a macro name or description selects that entry; any
            ' other value is shown as typed text.
            Dim macroIndex As Integer = getMacroIndex(_codeAI.Value)

            If macroIndex >= 0 Then
                ddlValue.SelectedIndex = macroIndex
            Else
                ddlValue.Text = _codeAI.Value
            End If

            'Help
            Dim info As AI.Info = _codeAI.getInfo
            Dim help As String = info.Digits
            ToolTip1.SetToolTip(imgHelp, help)
            ' The help icon is shown only when the info has digit text to display.
            imgHelp.Visible = (info.Digits.Length > 0)

        End Set
    End Property

    ''' <summary>
    ''' This reflects the row-selection checkbox, not the fixed-value flag.
    ''' </summary>
    Public ReadOnly Property Checked As Boolean
        Get
            Return chkSelection.Checked
        End Get
    End Property

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If Not DesignMode Then

            DictionaryLanguage.TranslateAll(Me)
            ' Called directly so the picture box gets its unselected colour before the user ever
            ' toggles the checkbox.
            chkSelection_CheckedChanged(Me, Nothing)

            LoadMacrosAI()
        End If
    End Sub

#Region "Macros"
    Private Sub LoadMacrosAI()
        ddlValue.Items.Clear()
        Dim listMacros As New List(Of Macro)
        For Each macro As Macro In MacrosAI
            ' The match is case-insensitive, so "Barcode1" and "myBARCODE" are both left out.
            If Not macro.Name.ToUpper.Contains("BARCODE") Then
                'Exclude all barcode macros
                listMacros.Add(macro.Clone)
            End If
        Next
        MacroManager.SortMacros(listMacros, eByDescription)
        ' Items are Macro objects, so the list shows each one's Description.
        ddlValue.DisplayMember = "Description"
        For Each macro As Macro In listMacros
            ddlValue.Items.Add(macro)
        Next


    End Sub
    ''' <param name="text">Either the name or the description</param>
    Private Function getMacroIndex(text As String) As Integer
        ' Both sides are trimmed and lower-cased, so " Foo " matches a macro named "foo"; the
        ' first match wins and -1 means none.
        text = text.Trim.ToLower


        For i As Integer = 0 To ddlValue.Items.Count - 1
            Dim macro As Macro = ddlValue.Items(i)
            If macro.Name.ToLower.Trim = text OrElse macro.Description.ToLower.Trim = text Then
                Return i
            End If
        Next

        Return -1
    End Function

#End Region


    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()

        DoubleBuffered = True
        SetStyle(ControlStyles.SupportsTransparentBackColor _
           Or ControlStyles.AllPaintingInWmPaint _
           Or ControlStyles.ResizeRedraw _
           Or ControlStyles.OptimizedDoubleBuffer, True)
        UpdateStyles()
    End Sub
    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            ' The composited style is added only on OS version 6.1 or later; older systems keep
            ' the base parameters unchanged.
            If Environment.OSVersion.Version >= New Version(6, 1) Then
                ' Turn on WS_EX_COMPOSITED
                Dim parameters As CreateParams = MyBase.CreateParams
                parameters.ExStyle = parameters.ExStyle Or &H2000000
                Return parameters
            Else
                Return MyBase.CreateParams
            End If
        End Get
    End Property

    Public Event Add(ByVal sender As UcAI)
    Public Event Remove(ByVal sender As UcAI)
    Public Event ExampleChanged(ByVal sender As UcAI, ByVal ai As AI)

    Private Sub txtValue_TextChanged(sender As Object, e As EventArgs) Handles ddlValue.TextChanged
        Dim index As Integer = getMacroIndex(ddlValue.Text)

        If index >= 0 Then
            ' The macro Name is stored rather than the displayed Description, and getMacroIndex
            ' still finds it when CodeAI is set again.
            _codeAI.Value = CType(ddlValue.Items(index), Macro).Name
        Else
            _codeAI.Value = ddlValue.Text
        End If

        RaiseEvent ExampleChanged(Me, _codeAI)
    End Sub


    Private Sub chkFixed_CheckedChanged(sender As Object, e As EventArgs) Handles chkFixed.CheckedChanged

        _codeAI.FixedValue = chkFixed.Checked
        ' The blue text marks a fixed value at a glance.
        If chkFixed.Checked Then chkFixed.ForeColor = Color.RoyalBlue Else chkFixed.ForeColor = Color.Black


        RaiseEvent ExampleChanged(Me, _codeAI)
    End Sub

    Private Sub chkSelection_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSelection.CheckedChanged
        If chkSelection.Checked Then PictureBox1.BackColor = ITEM_BACKGROUND_SELECTED Else PictureBox1.BackColor = ITEM_BACKGROUND
    End Sub

End Class
