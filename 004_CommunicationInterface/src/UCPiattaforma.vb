''' <summary>
''' A settings panel for one weighing platform that turns a ClassCapacity into its fields and reads
''' the fields back into a new ClassCapacity. The enable checkbox drives which fields can be edited,
''' through its change handler. The translation properties only store text: SetText pushes three of
''' them to the labels, and the title reaches its label only when Capacity is set. Set the texts
''' first, then call SetText or assign Capacity.
''' </summary>
Public Class UCPiattaforma

    Private m_enabled As Boolean = False
    Private m_number As String = "0"
    'Translation
    Private m_Platform_Text As String = "Platform"
    Private m_Capacity_Text As String = "Capacity:"
    Private m_Division_Text As String = "Division:"
    Private m_Decimals_Text As String = "Decimals:"
    Private _Text_Title As String = "Platform"
    ''' <summary>
    ''' Reflects the last value seen by the checkbox handler, not the checkbox itself.
    ''' </summary>
    Public Property Enabled() As Boolean
        Get
            Return m_enabled
        End Get
        Set(ByVal value As Boolean)

        End Set
    End Property
    ''' <summary>
    ''' Each read builds a fresh object from the controls, so edits are not seen until it is read
    ''' again.
    ''' </summary>
    Public Property Capacity() As ClassCapacity
        Get
            Dim ris As New ClassCapacity
            ris.Enabled = chkEnable.Checked
            ' Number is not shown in any field; it is carried over from the last assignment.
            ris.Number = m_number
            ' A failed parse leaves 0 in the field, so empty or non-numeric text reads as zero.
            ' A dot or a comma is taken as the current culture's decimal separator.
            Dim separator As String = Globalization.CultureInfo.CurrentCulture.NumberFormat.NumberDecimalSeparator
            ' Example with a comma separator culture: "2.5" becomes "2,5", which parses as 2.5.
            Decimal.TryParse(txtMax.Text.Replace(".", ",").Replace(",", separator), ris.Capacity)
            Decimal.TryParse(txtE.Text.Replace(".", ",").Replace(",", separator), ris.Division)
            Integer.TryParse(txtDec.Text, ris.Decimals)
            ' With no selection, the unit keeps whatever a new ClassCapacity holds.
            If cbUdmMax.SelectedItem IsNot Nothing Then
                ' The items are enum values, so CInt unboxes them before the cast back to the
                ' enum.
                ris.CapacityUM = CType(CInt(cbUdmMax.SelectedItem), ClassCapacity.eUnitaDiMisura)
            End If
            If cbUdmE.SelectedItem IsNot Nothing Then
                ris.DivisionUM = CType(CInt(cbUdmE.SelectedItem), ClassCapacity.eUnitaDiMisura)
            End If
            Return ris
        End Get
        Set(ByVal value As ClassCapacity)
            If Not value Is Nothing Then
                ' Rebuilding the lists clears any selection, so it must come before the units are
                ' selected below.
                LoadCombos()
                ' The change handler runs only if this changes the checked state, updating field
                ' enablement and m_enabled.
                chkEnable.Checked = value.Enabled
                m_number = value.Number
                lblPortata.Caption = _Text_Title
                If value.Enabled Then
                    txtMax.Text = CStr(value.Capacity)
                    cbUdmMax.SelectedItem = value.CapacityUM
                    txtE.Text = CStr(value.Division)
                    cbUdmE.SelectedItem = value.DivisionUM
                    txtDec.Text = CStr(value.Decimals)
                Else
                    txtMax.Text = String.Empty
                    txtE.Text = String.Empty
                    txtDec.Text = String.Empty
                End If
            End If

        End Set
    End Property
#Region "Translations"
    Public WriteOnly Property Platform_Text() As String
        Set(value As String)
            m_Platform_Text = value
        End Set
    End Property
    Public WriteOnly Property Capacity_Text() As String
        Set(value As String)
            m_Capacity_Text = value
        End Set
    End Property
    Public WriteOnly Property Division_Text() As String
        Set(value As String)
            m_Division_Text = value
        End Set
    End Property
    Public WriteOnly Property Decimals_Text() As String
        Set(value As String)
            m_Decimals_Text = value
        End Set
    End Property
    Public WriteOnly Property Text_Title() As String
        Set(value As String)
            _Text_Title = value
        End Set
    End Property
#End Region

    Private Sub chkEnable_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles chkEnable.CheckedChanged
        Dim stato As Boolean = chkEnable.Checked
        txtMax.Enabled = stato
        txtE.Enabled = stato
        txtDec.Enabled = stato
        cbUdmMax.Enabled = stato
        cbUdmE.Enabled = stato
        m_enabled = stato
    End Sub
    ''' <summary>
    ''' Both lists get the same four units in the same order.
    ''' </summary>
    Private Sub LoadCombos()
        cbUdmMax.Items.Clear()
        cbUdmE.Items.Clear()

        cbUdmMax.Items.Add(ClassCapacity.eUnitaDiMisura.g)
        cbUdmMax.Items.Add(ClassCapacity.eUnitaDiMisura.Kg)
        cbUdmMax.Items.Add(ClassCapacity.eUnitaDiMisura.Lb)
        cbUdmMax.Items.Add(ClassCapacity.eUnitaDiMisura.T)

        cbUdmE.Items.Add(ClassCapacity.eUnitaDiMisura.g)
        cbUdmE.Items.Add(ClassCapacity.eUnitaDiMisura.Kg)
        cbUdmE.Items.Add(ClassCapacity.eUnitaDiMisura.Lb)
        cbUdmE.Items.Add(ClassCapacity.eUnitaDiMisura.T)
    End Sub
    ''' <summary>
    ''' The labels change only when this is called, not when the text properties are set.
    ''' </summary>
    Public Sub SetText()
        lblMax.Text = m_Capacity_Text
        lblE.Text = m_Division_Text
        lblDec.Text = m_Decimals_Text
    End Sub
End Class
