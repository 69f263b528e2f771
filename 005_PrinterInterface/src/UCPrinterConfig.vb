''' <summary>
''' A user control for editing a printer configuration. Initialize binds the direction and
''' transfer-mode drop-downs to two-column tables built from their enums, then fills the model list.
''' SetValues copies a ClassPrinterConfig into the controls, and GetValues builds a new one from
''' them. The selections made in SetValues depend on the lists that Initialize fills. Most
''' assignments sit in empty Try blocks, so a rejected value leaves that control, or that field of
''' the new config, unchanged.
''' </summary>
Public Class UCPrinterConfig
    Inherits System.Windows.Forms.UserControl

    Public Sub Initialize()
        'PrintDirection
        Dim e As System.Array = [Enum].GetValues(GetType(ClassPrinterInterface.ePrintDirection))
        Dim s As ClassPrinterInterface.ePrintDirection = ClassPrinterInterface.ePrintDirection.Up
        Dim t As New DataTable
        t.Columns.Add("Value")
        t.Columns.Add("Description")
        For Each s In e
            Dim r As DataRow
            ' Each row stores the enum's integer under Value and its name under Description. The
            ' Select below replaces the name with a language lookup for the known members, and any
            ' other member keeps its name.
            r = t.NewRow : r.Item("Value") = CType(s, Integer) : r.Item("Description") = s.ToString : t.Rows.Add(r)
            Select Case s
                Case ClassPrinterInterface.ePrintDirection.Up : r.Item("Description") = LanguageInterface.ModuleLanguage.Languages.GetValue("", "Avanti")
                Case ClassPrinterInterface.ePrintDirection.Down : r.Item("Description") = LanguageInterface.ModuleLanguage.Languages.GetValue("", "Indietro")
            End Select
        Next
        e = Nothing
        ' With Description as DisplayMember and Value as ValueMember, SelectedValue carries the
        ' enum's integer, which SetValues and GetValues read and write.
        Me.ddlDirection.DataSource = t
        Me.ddlDirection.DisplayMember = "Description"
        Me.ddlDirection.ValueMember = "Value"

        'TransferMode
        e = [Enum].GetValues(GetType(ClassPrinterInterface.eTransferModes))
        Dim et As ClassPrinterInterface.eTransferModes = ClassPrinterInterface.eTransferModes.THERMAL
        Dim tt As New DataTable
        tt.Columns.Add("Value")
        tt.Columns.Add("Description")
        For Each et In e
            Dim r As DataRow
            r = tt.NewRow : r.Item("Value") = CType(et, Integer) : r.Item("Description") = et.ToString : tt.Rows.Add(r)
            Select Case et
                Case ClassPrinterInterface.eTransferModes.DIRECT : r.Item("Description") = LanguageInterface.ModuleLanguage.Languages.GetValue("", "Termico Diretto")
                Case ClassPrinterInterface.eTransferModes.THERMAL : r.Item("Description") = LanguageInterface.ModuleLanguage.Languages.GetValue("", "Trasferimento Termico")
            End Select
        Next
        e = Nothing
        Me.ddlTransfer.DataSource = tt
        Me.ddlTransfer.DisplayMember = "Description"
        Me.ddlTransfer.ValueMember = "Value"

        GetPrinterModels()
    End Sub

    Public Sub GetPrinterModels()
        'Models
        Dim e As System.Array = [Enum].GetValues(GetType(ClassPrinterInterface.ePrinterModel))
        Dim t As ClassPrinterInterface.ePrinterModel = ClassPrinterInterface.ePrinterModel.None
        For Each t In e
            ' None and DATAMAX_I_Class are left out, so they can never be selected. Items are the
            ' enum values themselves, and calling this again appends duplicates.
            If t <> ClassPrinterInterface.ePrinterModel.None And t <> ClassPrinterInterface.ePrinterModel.DATAMAX_I_Class Then Me.ddlModel.Items.Add(t)
        Next
        e = Nothing
    End Sub

    Public Sub SetValues(ByVal _values As ClassPrinterConfig)
        ' NumericUpDown rejects a value outside its Minimum..Maximum range by throwing, and the
        ' empty Catch then keeps the previous value.
        Try : Me.nudSpeed.Value = _values.PrintSpeed : Catch ex As Exception : End Try
        Try : Me.nudDensity.Value = _values.Density : Catch ex As Exception : End Try
        Try : Me.nudOffX.Value = _values.X_OFFSET : Catch ex As Exception : End Try
        Try : Me.nudOffY.Value = _values.Y_OFFSET : Catch ex As Exception : End Try
        Try : Me.ddlDirection.SelectedValue = CType(_values.Direction, Integer) : Catch ex As Exception : End Try
        Me.chkPeel.Checked = _values.UsePeel
        Me.chkCutter.Checked = _values.UseCutter
        Try : Me.ddlTransfer.SelectedValue = CType(_values.TransferMode, Integer) : Catch ex As Exception : End Try
        Try : Me.ddlModel.SelectedItem = _values.Model : Catch ex As Exception : End Try
    End Sub

    Public Function GetValues() As ClassPrinterConfig
        Dim _values As New ClassPrinterConfig
        ' Converting the Decimal to Int32 rounds half to even, for example 2.5 becomes 2 and 3.5
        ' becomes 4.
        _values.PrintSpeed = CType(Me.nudSpeed.Value, Int32)
        _values.Density = CType(Me.nudDensity.Value, Int32)
        _values.X_OFFSET = CType(Me.nudOffX.Value, Int32)
        _values.Y_OFFSET = CType(Me.nudOffY.Value, Int32)
        ' If the conversion throws, Direction keeps whatever value the new ClassPrinterConfig
        ' starts with.
        Try : _values.Direction = CType(CType(Me.ddlDirection.SelectedValue, Integer), ClassPrinterInterface.ePrintDirection) : Catch ex As Exception : End Try
        _values.UsePeel = Me.chkPeel.Checked
        _values.UseCutter = Me.chkCutter.Checked
        Try : _values.TransferMode = CType(Me.ddlTransfer.SelectedValue, Integer) : Catch ex As Exception : End Try
        ' SelectedItem holds the enum value added in GetPrinterModels, so it converts straight
        ' back to ePrinterModel.
        Try : _values.Model = CType(Me.ddlModel.SelectedItem, ClassPrinterInterface.ePrinterModel) : Catch ex As Exception : End Try
        Return _values
    End Function

End Class
