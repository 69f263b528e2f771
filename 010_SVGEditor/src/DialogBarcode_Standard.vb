' Edits a private copy of a barcode text element through a dialog. Each constructor fills the
' encoding and macro lists, copies position, size, value, encoding and macro into _barcode, and
' then clears _loading so the event handlers start writing control changes back into that copy. OK
' first checks that the current text can be encoded with BarcodeLib. Cancel discards the copy, so
' callers read SelectedBarcode after the dialog closes and get Nothing on cancel.
Imports BarcodeLib

Public Class DialogBarcode_Standard

#Region "Friend Property"

    ''' <summary>
    ''' Stays True while the lists are being filled, so handlers raised by that setup return early
    ''' and leave _barcode untouched.
    ''' </summary>
    Private _loading As Boolean = True

    Private _barcode As New TextElement("")

    Public ReadOnly Property SelectedBarcode As TextElement
        Get
            Return _barcode
        End Get
    End Property

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Builds a new element from the rectangle, default value and encoding. _loading is cleared
    ''' before ddlEncodings.Text is set, so the resulting selection change runs the handler, which
    ''' writes the same encoding back.
    ''' </summary>
    Sub New(ByVal Rectangle As Rectangle, ByVal DefaultValue As String, ByVal Encode As Common.eBarcodeType)
        ' Add any initialization after the InitializeComponent() call.
        InitializeComponent()
        RefreshLanguage()
        LoadEncodes()
        LoadMacros()
        ' Necessary to avoid external changing values
        _barcode = New TextElement("")
        _barcode.X = Rectangle.X
        _barcode.Y = Rectangle.Y
        _barcode.Width = Rectangle.Width
        _barcode.Height = Rectangle.Height
        _barcode.Value = DefaultValue
        _barcode.Barcode = Encode
        _loading = False
        ddlEncodings.Text = _barcode.Barcode.ToString()
    End Sub

    ''' <summary>
    ''' Copies every field, including the ID, so the caller's element is not changed until it reads
    ''' SelectedBarcode.
    ''' </summary>
    Sub New(ByVal element As TextElement)
        ' Add any initialization after the InitializeComponent() call.
        InitializeComponent()
        RefreshLanguage()
        LoadEncodes()
        LoadMacros()
        ' Necessary to avoid external changing values
        _barcode = New TextElement(element.ID)
        _barcode.X = element.X
        _barcode.Y = element.Y
        _barcode.Width = element.Width
        _barcode.Height = element.Height
        _barcode.Value = element.Value
        _barcode.Barcode = element.Barcode
        _barcode.Macro = element.Macro
        _loading = False
        ddlEncodings.Text = _barcode.Barcode.ToString()
        ' Macro names are matched trimmed and upper-cased, so " barcodeA" and "BARCODEA" are
        ' treated as the same name.
        Dim macname As String = _barcode.Macro.ToUpper.Trim()
        If macname.Length > 0 Then
            ' Because _loading is already False, checking the box runs chkMacro_CheckedChanged.
            ' Selecting the matching row then runs ddlMacro_SelectedIndexChanged, so txtValue, and
            ' through it Value, end up holding the macro's default value.
            chkMacro.Checked = True
            Dim i As Integer = 0
            ' Stops at the first matching row. If no row matches, the selection stays at index 0,
            ' which LoadMacros set.
            Do While i <= ddlMacro.Items.Count - 1
                If CType(ddlMacro.Items(i), DataRowView)("Name").ToString().ToUpper.Trim() = macname Then
                    ddlMacro.SelectedIndex = i
                    Exit Do
                End If
                i += 1
            Loop
        Else
            ' Without a macro, the stored value is shown. The TextChanged that follows writes the
            ' same text back into Value.
            chkMacro.Checked = False
            ' No Macro
            txtValue.Text = _barcode.Value
        End If
    End Sub

#End Region

#Region "Private Method"

    Private Sub RefreshLanguage()
        DictionaryLanguage.TranslateAll(Me)
    End Sub

    ''' <summary>
    ''' The order of these items matters: ddlEncodings_SelectedIndexChanged maps index 0 to CODE39
    ''' and index 1 to EAN13.
    ''' </summary>
    Private Sub LoadEncodes()
        ddlEncodings.Items.Clear()
        ddlEncodings.Items.Add(Common.eBarcodeType.CODE39.ToString())
        ddlEncodings.Items.Add(Common.eBarcodeType.EAN13.ToString())
    End Sub

    ''' <summary>
    ''' Lists macros whose name contains "BARCODE" in any case, or every macro when
    ''' AllMacrosAreBarcodes is set. Each item is a DataRowView: "Code" is the selected value and
    ''' "Name" is what the constructor compares against.
    ''' </summary>
    Private Sub LoadMacros()
        ddlMacro.Items.Clear()
        ' Init datasource
        Dim dt As New DataTable
        dt.Columns.Add("Code")
        dt.Columns.Add("Description")
        dt.Columns.Add("Name")
        For Each macro As Macros.Macro In Macros.MacroManager.Macros
            If macro.Name.ToUpper().Contains("BARCODE") Or Personalization.AllMacrosAreBarcodes Then
                Dim row As DataRow = dt.NewRow()
                row("Description") = DictionaryLanguage.MultiLanguage(macro.Tag, macro.Description)
                row("Code") = macro.Code
                row("Name") = macro.Name
                dt.Rows.Add(row)
            End If
        Next
        ' Load DataSource
        ddlMacro.ValueMember = "Code"
        ddlMacro.DisplayMember = "Description"
        ddlMacro.DataSource = dt
        If ddlMacro.Items.Count > 0 Then
            ddlMacro.SelectedIndex = 0
        End If
    End Sub

#End Region

#Region "Event"

    Private Sub ddlEncodings_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlEncodings.SelectedIndexChanged
        If _loading Then Exit Sub
        If ddlEncodings.SelectedIndex < 0 Then
            Exit Sub
        End If
        Select Case ddlEncodings.SelectedIndex
            Case 0
                _barcode.Barcode = Common.eBarcodeType.CODE39
            Case 1
                _barcode.Barcode = Common.eBarcodeType.EAN13
        End Select
    End Sub

    Private Sub chkMacro_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMacro.CheckedChanged
        If _loading Then Exit Sub
        txtValue.Enabled = Not chkMacro.Checked
        ddlMacro.Enabled = chkMacro.Checked
        If chkMacro.Checked Then
            ' Macro: we apply default value
            Dim macro As Macros.Macro = Macros.MacroManager.SearchMacroCode(CStr(ddlMacro.SelectedValue))
            If macro IsNot Nothing Then
                _barcode.Macro = macro.Name
                txtValue.Text = macro.DefaultValue
            Else
                _barcode.Macro = String.Empty
                ' Bad Code
            End If
        Else
            _barcode.Macro = String.Empty
        End If
    End Sub

    Private Sub ddlMacro_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ddlMacro.SelectedIndexChanged
        If _loading Then Exit Sub
        If ddlMacro.SelectedIndex < 0 Then
            Exit Sub
        End If
        ' Macro: we apply default value
        Dim macro As Macros.Macro = Macros.MacroManager.SearchMacroCode(CStr(ddlMacro.SelectedValue))
        _barcode.Macro = macro.Name
        txtValue.Text = macro.DefaultValue
    End Sub

    Private Sub txtValue_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtValue.TextChanged
        If _loading Then Exit Sub
        ' Value follows every text change made after loading, including text set by the macro
        ' handlers.
        _barcode.Value = txtValue.Text
    End Sub

    Private Sub txtValue_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtValue.KeyDown
        Select Case _barcode.Barcode
            Case Common.eBarcodeType.CODE39, Common.eBarcodeType.EAN13
                Select Case e.KeyData
                    Case Keys.Back, Keys.Left, Keys.Right, Keys.Delete
                        ' OK!
                    Case Else
                        ' For both listed encodings, only the top-row digit keys (key codes 48 to
                        ' 57) and the four editing keys above reach the text box. Every other key
                        ' press is suppressed.
                        If e.KeyCode < 48 Or e.KeyCode > 57 Then ' No digit
                            e.SuppressKeyPress = True
                        End If
                End Select
            Case Else
                ' Nothing
        End Select
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Encodes the text only to prove it can be generated; the resulting barcode is disposed at
        ' End Using. Types without a case here fall back to CODE39.
        Using bc As New Barcode
            Dim tp As TYPE = BarcodeLib.TYPE.CODE39
            Select Case _barcode.Barcode
                Case Common.eBarcodeType.EAN8
                    tp = TYPE.EAN8
                Case Common.eBarcodeType.EAN13
                    tp = TYPE.EAN13
                Case Common.eBarcodeType.CODE128
                    tp = TYPE.CODE128
                Case Else
                    tp = TYPE.CODE39
            End Select
            Try
                bc.Encode(tp, txtValue.Text)
            Catch ex As Exception
                MsgBox(DictionaryLanguage.MultiLanguage("SVG041", "Impossible to generate barcode!"), MsgBoxStyle.Exclamation)
                ' Leaves DialogResult unset, so the dialog stays open for the user to correct the
                ' value.
                Exit Sub
            End Try
        End Using
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Clearing the copy makes SelectedBarcode return Nothing after a cancel.
        _barcode = Nothing
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
    End Sub

#End Region

End Class
