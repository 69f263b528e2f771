''' <summary> The editor of a Windows label's text element: text, font, colour and position. </summary>
Public Class UText
    Inherits UserControl

    Private _text As New TextElement
    Private _loading As Boolean = False

    Private ReadOnly txtText As New TextBox With {.Multiline = True, .Dock = DockStyle.Fill}
    Public ReadOnly cmbFamily As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Dock = DockStyle.Fill}
    Private ReadOnly nudSize As New NumericUpDown With {.Minimum = 4, .Maximum = 200, .DecimalPlaces = 1, .Dock = DockStyle.Fill}
    Private ReadOnly chkBold As New CheckBox With {.Text = "Bold", .Dock = DockStyle.Fill}
    Private ReadOnly btnColor As New Button With {.Text = "Color", .Dock = DockStyle.Fill}
    Private ReadOnly nudX As New NumericUpDown With {.Minimum = -9999, .Maximum = 9999, .Dock = DockStyle.Fill}
    Private ReadOnly nudY As New NumericUpDown With {.Minimum = -9999, .Maximum = 9999, .Dock = DockStyle.Fill}

    Public Event PropertyChanged(ByVal sender As TextElement, ByVal e As EventArgs)

    Public Sub New()
        Dim families As New DataTable
        families.Columns.Add("Family")
        For Each f As FontFamily In FontFamily.Families
            families.Rows.Add(f.Name)
        Next
        cmbFamily.DisplayMember = "Family"
        cmbFamily.ValueMember = "Family"
        cmbFamily.DataSource = families
        Dim grid As New TableLayoutPanel With {.Dock = DockStyle.Fill, .ColumnCount = 2, .RowCount = 7}
        grid.ColumnStyles.Add(New ColumnStyle(SizeType.Absolute, 70))
        grid.ColumnStyles.Add(New ColumnStyle(SizeType.Percent, 100))
        grid.RowStyles.Add(New RowStyle(SizeType.Percent, 100))
        For i As Integer = 1 To 6
            grid.RowStyles.Add(New RowStyle(SizeType.Absolute, 28))
        Next
        Dim rows As Control() = {txtText, cmbFamily, nudSize, chkBold, btnColor, nudX, nudY}
        Dim labels As String() = {"Text", "Font", "Size", "", "", "X", "Y"}
        For i As Integer = 0 To rows.Length - 1
            grid.Controls.Add(New Label With {.Text = labels(i), .Dock = DockStyle.Fill}, 0, i)
            grid.Controls.Add(rows(i), 1, i)
        Next
        Me.Controls.Add(grid)
        Me.Size = New Size(300, 320)
        AddHandler txtText.TextChanged, AddressOf ValueChanged
        AddHandler cmbFamily.SelectedIndexChanged, AddressOf ValueChanged
        AddHandler nudSize.ValueChanged, AddressOf ValueChanged
        AddHandler chkBold.CheckedChanged, AddressOf ValueChanged
        AddHandler nudX.ValueChanged, AddressOf ValueChanged
        AddHandler nudY.ValueChanged, AddressOf ValueChanged
        AddHandler btnColor.Click, AddressOf btnColor_Click
    End Sub

    ''' <summary> The element edited; setting it loads it into the editor. </summary>
    Public Property Testo As TextElement
        Get
            Return _text
        End Get
        Set(value As TextElement)
            _text = value
            If _text Is Nothing Then Return
            _loading = True
            txtText.Text = _text.Text
            Dim i As Integer = cmbFamily.FindStringExact(_text.Font.FontFamily.Name)
            If i >= 0 Then cmbFamily.SelectedIndex = i
            nudSize.Value = Math.Max(nudSize.Minimum, Math.Min(nudSize.Maximum, CDec(_text.Font.Size)))
            chkBold.Checked = _text.Font.Bold
            btnColor.BackColor = _text.Color
            nudX.Value = _text.X
            nudY.Value = _text.Y
            _loading = False
        End Set
    End Property

    Private Sub ValueChanged(sender As Object, e As EventArgs)
        If _loading OrElse _text Is Nothing Then Return
        _text.Text = txtText.Text
        Dim family As String = If(cmbFamily.SelectedValue Is Nothing, _text.Font.FontFamily.Name, cmbFamily.SelectedValue.ToString())
        _text.Font = New Font(family, CSng(nudSize.Value), If(chkBold.Checked, FontStyle.Bold, FontStyle.Regular))
        _text.X = CInt(nudX.Value)
        _text.Y = CInt(nudY.Value)
        RaiseEvent PropertyChanged(_text, EventArgs.Empty)
    End Sub

    Private Sub btnColor_Click(sender As Object, e As EventArgs)
        Using d As New ColorDialog With {.Color = _text.Color}
            If d.ShowDialog() = DialogResult.OK Then
                _text.Color = d.Color
                btnColor.BackColor = d.Color
            End If
        End Using
        RaiseEvent PropertyChanged(_text, EventArgs.Empty)
    End Sub

End Class

''' <summary> The panel that holds the editor's label; it keeps its scroll position when a child takes the focus. </summary>
Public Class UPanelScrollFix
    Inherits Panel

    Protected Overrides Function ScrollToControl(activeControl As Control) As Point
        Return Me.DisplayRectangle.Location
    End Function

End Class
