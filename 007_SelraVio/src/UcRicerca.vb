Imports System.Windows.Forms

''' <summary>
''' UserControl that turns a chosen column, an operator and a keyword into a WHERE fragment kept in
''' strFiltro, then raises SearchChanged so the host can requery. SetFields fills the column list
''' from a grid. Selecting a column runs SetFilters, which loads the operator list. Binding that
''' list, picking an operator or typing a keyword all run SetWhereCondition.
''' </summary>
Public Class UcRicerca
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Last built fragment; every fragment starts with " AND " so the host can append it to an
    ''' existing WHERE clause.
    ''' </summary>
    Private mstrFiltro As String = String.Empty
    ''' <summary>
    ''' Applied to CmbField by SetFields; it must be below the number of visible columns added,
    ''' otherwise setting SelectedIndex throws.
    ''' </summary>
    Private mIndexFilterDefault As Integer = 0

    ''' <summary>
    ''' One searchable column. A non-empty AliasName replaces Name inside the fragment, and ToString
    ''' returns HeaderText so the combo shows the header.
    ''' </summary>
    Private Class cField
        Public Name As String = String.Empty
        Public HeaderText As String = String.Empty
        Public FieldType As enFieldType = enFieldType.TextType
        Public AliasName As String = String.Empty
        Public Sub New(ByVal _Name As String, ByVal _HeaderText As String, ByVal _FieldType As enFieldType, ByVal _AliasName As String)
            Name = _Name
            HeaderText = _HeaderText
            FieldType = _FieldType
            AliasName = _AliasName
        End Sub
        Public Overrides Function ToString() As String
            Return HeaderText
        End Function
    End Class

    ''' <summary>
    ''' Bound to CmbField, so combo indexes equal list indexes; SetFilters depends on this.
    ''' </summary>
    Dim FieldsList As New List(Of cField)
    ''' <summary>
    ''' Its strings are matched literally by the Select Case in SetWhereCondition, so the two must
    ''' stay in step.
    ''' </summary>
    Dim FilterList As New List(Of String)
    ''' <summary>
    ''' Read only by the Load handler, so changing it after load does not toggle the panels.
    ''' </summary>
    Dim mBasicMode As Boolean = True

    Public Event SearchChanged As EventHandler
    Public Property strFiltro() As String
        Get
            Return mstrFiltro
        End Get
        Set(ByVal value As String)
            mstrFiltro = value
        End Set
    End Property

    Public Property IndexFilterDefault() As Integer
        Get
            Return mIndexFilterDefault
        End Get
        Set(ByVal value As Integer)
            mIndexFilterDefault = value
        End Set
    End Property

    ''' <summary>
    ''' Enabled possible to set Filter Condition and Field
    ''' </summary>
    Public Property BasicMode() As Boolean
        Get
            Return mBasicMode
        End Get
        Set(ByVal value As Boolean)
            mBasicMode = value
        End Set
    End Property

    Public Property TestoRicerca() As SYTextBox
        Get
            Return txtKeyword
        End Get
        Set(ByVal value As SYTextBox)
            txtKeyword = value
        End Set
    End Property

    ''' <summary>
    ''' Aggiunge campo da cercare
    ''' </summary>
    Public Sub AddField(ByVal _Name As String, ByVal _HeaderText As String, ByVal _FieldType As enFieldType, ByVal _AliasName As String)
        ' Every addition rebinds the combo.
        FieldsList.Add(New cField(_Name, _HeaderText, _FieldType, _AliasName))
        Call RefreshFields()
    End Sub

    ''' <summary>
    ''' Svuota i nomi dei campi
    ''' </summary>
    Public Sub ClearFields()
        FieldsList.Clear()
        Call RefreshFields()
    End Sub

    ''' <summary>
    ''' aggiorna cmbField
    ''' </summary>
    Private Sub RefreshFields()
        ' Clearing DataSource first forces the combo to rebind, because assigning the same list
        ' instance again would not refresh its items.
        CmbField.DataSource = Nothing
        CmbField.DataSource = FieldsList
    End Sub

    ''' <summary>
    ''' Imposta lista nomi campi da datagridview
    ''' </summary>
    Public Sub SetFields(ByVal dtg As Windows.Forms.DataGridView)
        Dim FieldType As enFieldType
        Call ClearFields()
        If dtg.Columns.Count > 0 Then
            For i As Integer = 0 To dtg.Columns.Count - 1
                ' Hidden columns are skipped, so CmbField indexes need not match grid column
                ' indexes.
                If dtg.Columns(i).Visible Then
                    ' A column whose ValueType is Nothing throws on .Name and is dropped silently
                    ' by the empty Catch.
                    Try
                        If Not dtg.Columns(i).ValueType.Name.ToString() Is Nothing Then
                            ' Matching is by type name only: an Int32 column falls into Case Else
                            ' and gets the text operators.
                            Select Case dtg.Columns(i).ValueType.Name.ToString()
                                Case "String"
                                    FieldType = enFieldType.TextType
                                Case "Numeric"
                                    FieldType = enFieldType.NumberType
                                Case "Decimal"
                                    FieldType = enFieldType.NumberType
                                Case "DateTime"
                                    FieldType = enFieldType.DateType
                                Case Else
                                    FieldType = enFieldType.TextType
                            End Select
                            ' The column Tag becomes the alias used in place of DataPropertyName.
                            FieldsList.Add(New cField(dtg.Columns(i).DataPropertyName.ToString(), dtg.Columns(i).HeaderText.ToString(), FieldType, CStr(dtg.Columns(i).Tag)))
                        End If

                    Catch
                    End Try
                End If

            Next
            Call RefreshFields()
            If Not IsNothing(CmbField) Then
                If CmbField.Items.Count > 0 Then
                    ' Setting the index raises SelectedValueChanged, which runs SetFilters for the
                    ' default column.
                    CmbField.SelectedIndex = IndexFilterDefault
                End If
            End If
        End If
    End Sub

    Private Sub SetFilters()
        ' Guards against an empty combo, where FieldsList cannot be indexed.
        If CmbField.SelectedIndex > -1 Then
            FilterList.Clear()
            ' Unbound for the same rebind reason as in RefreshFields.
            CmbFilter.DataSource = Nothing
            Select Case FieldsList(CmbField.SelectedIndex).FieldType
                Case UcRicerca.enFieldType.TextType
                    FilterList.Add("starts with")
                    FilterList.Add("ends with")
                    FilterList.Add("contains")
                Case UcRicerca.enFieldType.NumberType
                    FilterList.Add(">")
                    FilterList.Add("<")
                    FilterList.Add("=")
                ' Date columns share the comparison operators of number columns.
                Case UcRicerca.enFieldType.DateType
                    FilterList.Add(">")
                    FilterList.Add("<")
                    FilterList.Add("=")
            End Select

            ' Binding selects the first operator and raises CmbFilter's SelectedValueChanged, so
            ' changing column rebuilds the filter at once.
            CmbFilter.DataSource = FilterList
        End If


    End Sub

    Public Sub SetWhereCondition()
        Dim StrNomeCampo As String = ""
        Dim StrAliasName As String = ""
        Dim flgErrore As Boolean = False

        ' With no column, strFiltro keeps its previous value and no event is raised.
        If CmbField.SelectedItem Is Nothing Then
            Exit Sub
        End If
        If Not IsNothing(CType(CmbField.SelectedItem, cField).Name.ToString()) Then
            StrNomeCampo = CType(CmbField.SelectedItem, cField).Name.ToString()
        End If
        If Not IsNothing(CType(CmbField.SelectedItem, cField).AliasName) Then
            StrAliasName = CType(CmbField.SelectedItem, cField).AliasName.ToString
        End If
        ' The alias wins: Name "Cliente" with alias "c.Cliente" yields a fragment on c.Cliente.
        If StrAliasName <> "" Then
            StrNomeCampo = StrAliasName
        End If
        If StrNomeCampo <> "" And Not IsNothing(CmbFilter.SelectedValue) Then
            Select Case CmbFilter.SelectedValue
                Case "starts with"
                    ' Single quotes are doubled so the keyword stays inside the literal: keyword
                    ' O'Neil on Name gives " AND  ( Name LIKE 'O''Neil%' ) ".
                    strFiltro = " AND  ( " & StrNomeCampo & " LIKE '" & Me.txtKeyword.Text.Replace("'", "''") & "%' ) "
                Case "ends with"
                    strFiltro = " AND  ( " & StrNomeCampo & " LIKE '%" & Me.txtKeyword.Text.Replace("'", "''") & "' ) "
                Case "contains"
                    strFiltro = " AND  ( " & StrNomeCampo & " LIKE '%" & Me.txtKeyword.Text.Replace("'", "''") & "%' ) "
                Case ">"
                    If IsNumeric(txtKeyword.Text) Then
                        ' The round-trip format with invariant culture always writes a dot
                        ' decimal. Under a comma culture "3,5" passes IsNumeric, CDbl gives 3.5,
                        ' and the fragment is " AND  ( Prezzo > 3.5 ) ".
                        strFiltro = " AND  ( " & StrNomeCampo & " > " & CDbl(Me.txtKeyword.Text).ToString("R", Globalization.CultureInfo.InvariantCulture) & " ) "
                    Else
                        flgErrore = True
                    End If

                Case "<"
                    If IsNumeric(txtKeyword.Text) Then
                        strFiltro = " AND  ( " & StrNomeCampo & " < " & CDbl(Me.txtKeyword.Text).ToString("R", Globalization.CultureInfo.InvariantCulture) & " ) "
                    Else
                        flgErrore = True
                    End If

                Case "="
                    If IsNumeric(txtKeyword.Text) Then
                        strFiltro = " AND  ( " & StrNomeCampo & " = " & CDbl(Me.txtKeyword.Text).ToString("R", Globalization.CultureInfo.InvariantCulture) & " ) "
                    Else
                        flgErrore = True
                    End If
                Case Else
                    ' An unknown operator yields an always-true condition.
                    strFiltro = " AND  (1=1) "

            End Select
            If Not flgErrore Then
                RaiseEvent SearchChanged(Me, New System.EventArgs)
            Else
                ' On a non-numeric keyword the filter resets to always-true. Clearing the text
                ' fires TextChanged, which re-enters this method with empty text, fails IsNumeric
                ' again and reaches the event branch, so one SearchChanged is raised per failure.
                strFiltro = " AND  (1=1) "
                If txtKeyword.Text = "" Then
                    RaiseEvent SearchChanged(Me, New System.EventArgs)
                Else
                    txtKeyword.Text = ""
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Any column change reloads the operators to suit the column's type.
    ''' </summary>
    Private Sub CmbField_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbField.SelectedValueChanged
        SetFilters()
    End Sub

    Private Sub CmbFilter_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CmbFilter.SelectedValueChanged
        SetWhereCondition()
    End Sub

    Private Sub UcRicerca_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' In basic mode the panels are hidden, so the column and operator stay as SetFields chose
        ' them.
        If BasicMode Then
            Me.pnlField.Visible = False
            Me.pnlFilter.Visible = False
        Else
            Me.pnlField.Visible = True
            Me.pnlFilter.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Every keystroke rebuilds the filter and can raise SearchChanged.
    ''' </summary>
    Private Sub txtKeyword_TextChanged_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtKeyword.TextChanged
        SetWhereCondition()
    End Sub

    ''' <summary>
    ''' Only chooses which operator set SetFilters offers.
    ''' </summary>
    Public Enum enFieldType As Byte
        TextType = 0
        NumberType = 1
        DateType = 2
    End Enum

End Class
