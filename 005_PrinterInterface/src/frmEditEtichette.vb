' A Windows Forms window that lists stored labels in a grid and shows the selected one in an
' embedded preview control, to which the New, Edit, Delete and Clone buttons hand their work. On
' load it locks the buttons and prepares storage: a folder or an ETICHETTE table, chosen by
' Common.Source. It then fills the grid through CaricaLista and applies the zoom trackbar.
' Selecting a row loads it into the preview, and the preview raises events back that reload the
' list, reselect a row, enable or disable controls by its status, and update the name and model
' captions. The IsLoading flag keeps SelectionChanged from loading labels while the grid's data
' source is being replaced.
Imports LanguageInterface

Public Class frmEditEtichette
    ''' <summary>
    ''' Label used when no row is selected; ClearFields replaces it with a new 100 by 100 one, and
    ''' LabelSizeChanged converts its size into preview points.
    ''' </summary>
    Dim _Label As New ClassEtichetta
    ''' <summary>
    ''' Nothing as declared; LabelSizeChanged skips its work while this is Nothing.
    ''' </summary>
    Dim _MyPrinterInterface As ClassPrinterInterface = Nothing
    Dim dtDati As DataTable = Nothing
    Dim OldSelected As String = String.Empty

    Protected ReadOnly Property SelectedItem As DataGridViewRow
        Get
            ' After ClearSelection no row is selected, so callers such as LoadFields, CaricaLista
            ' and SelectionChanged can receive Nothing here.
            If dgLista.SelectedRows.Count = 0 Then Return Nothing
            Return dgLista.SelectedRows(0)
        End Get
    End Property

    Public Property ShowClone As Boolean
        Get
            Return cmdClone.Visible
        End Get
        Set(ByVal value As Boolean)
            cmdClone.Visible = value
        End Set
    End Property

    Public Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Translation runs only when a language set exists and one language is selected; otherwise
        ' the designer texts stay as they are.
        If ModuleLanguage.Languages IsNot Nothing AndAlso ModuleLanguage.Languages.SelectedLanguage IsNot Nothing Then
            Dim CLan As CLanguage = ModuleLanguage.Languages.SelectedLanguage
            CLan.CercaControlli(Me)
            dgLista.Columns(ColNome.Name).HeaderText = ModuleLanguage.Languages.SelectedLanguage.GetValue("PRI095", "NAME")
        End If

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().

    End Sub

    Private Sub CheckDB()
        Dim Comando As String = String.Empty
        ' One-row probe of the table; with alerts set to None, a missing table is detected by the
        ' query returning Nothing.
        Comando = "SELECT TOP 1 NULL FROM ETICHETTE"
        Common.Dm.ShowAlerts = DataManager.Common.enAlertType.None
        Try
            Dim dt As DataTable = Common.Dm.ExecuteQuery(Comando)
            If dt Is Nothing Then
                ' Column type for the label bytes depends on the engine: varbinary(MAX) for a SQL
                ' Server connection string, OLEObject otherwise.
                If Common.IsSQLdb(Common.Dm.ConnectionString) Then
                    Comando = "CREATE TABLE [ETICHETTE] ( [ETI_NOME] VARCHAR(50), [ETI_CONTENUTO] varbinary(MAX))"
                    Common.Dm.ExecuteCommand(Comando)
                Else
                    Comando = "CREATE TABLE [ETICHETTE] ( [ETI_NOME] VARCHAR(50), [ETI_CONTENUTO] OLEObject)"
                    Common.Dm.ExecuteCommand(Comando)
                End If
            End If
            LockCommand(False)
        Catch ex As Exception
            ' Any failure while probing or creating leaves New, Edit, Delete and Clone disabled.
            LockCommand(True)
        End Try
        ' Reached after the Catch as well, so alerts return to Normal whether or not the probe
        ' failed.
        Common.Dm.ShowAlerts = DataManager.Common.enAlertType.Normal
    End Sub

    Private Sub CheckFolder()
        Try
            ' Creates Configuration under the application path when missing; when
            ' Configuration\DataConfig is missing it creates Common.SourceDir, and any IO
            ' exception locks the commands.
            If Not System.IO.Directory.Exists(Common.AppPath() & "Configuration") Then
                System.IO.Directory.CreateDirectory(Common.AppPath() & "Configuration")
            End If

            If Not System.IO.Directory.Exists(Common.AppPath() & "Configuration\" & "DataConfig") Then
                System.IO.Directory.CreateDirectory(Common.SourceDir)
            End If
            LockCommand(False)
        Catch ex As Exception
            LockCommand(True)
        End Try

    End Sub

    Private Sub LoadFields()

        ' With no selected row only the held label's name is shown; otherwise the row's
        ' ETI_CONTENUTO bytes go to the preview, with DBNull passed as an empty array.
        If SelectedItem Is Nothing Then
            If _Label IsNot Nothing Then lblNomeEtichetta.Text = _Label.Name
        Else
            Dim labelContent As Byte() = New Byte() {}
            If Not IsDBNull(SelectedItem.DataBoundItem("ETI_CONTENUTO")) Then
                labelContent = CType(SelectedItem.DataBoundItem("ETI_CONTENUTO"), Byte())
            End If
            UcLabelPreview1.SetLabel(labelContent)

            If _Label IsNot Nothing Then lblNomeEtichetta.Text = _Label.Name

        End If
    End Sub

    Private Sub ClearFields()
        lblNomeEtichetta.Text = ""
        ' Fresh 100 by 100 label, serialized so the preview shows a blank label of that size.
        _Label = New ClassEtichetta
        _Label.Width = 100
        _Label.Height = 100
        UcLabelPreview1.SetLabel(_Label.Serialize)
    End Sub

    Private Sub ElementChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        UcLabelPreview1.SerialLabel.Redraw(_Label)
    End Sub

    Private Sub LabelSizeChanged()
        If _MyPrinterInterface IsNot Nothing Then
            ' The same size is converted twice, once for the width and once for the height.
            UcLabelPreview1.SerialLabel.LabelWidth = _MyPrinterInterface.GetPointsSize(New Size(_Label.Width, _Label.Height)).Width
            UcLabelPreview1.SerialLabel.LabelHeight = _MyPrinterInterface.GetPointsSize(New Size(_Label.Width, _Label.Height)).Height
        End If
    End Sub

    ''' <summary>
    ''' Selects only the first row whose Key column text equals Value. Making that row's first
    ''' visible cell the first displayed cell scrolls the row into view, since hidden columns cannot
    ''' be used for this.
    ''' </summary>
    Sub SearchItem(ByVal Value As String, ByVal Key As String) Handles UcLabelPreview1.SearchItem
        For Each item As DataGridViewRow In Me.dgLista.Rows
            If item.DataBoundItem(Key).ToString = Value Then
                item.Selected = True
                For Each c As DataGridViewColumn In Me.dgLista.Columns
                    If c.Visible Then
                        Me.dgLista.FirstDisplayedCell = item.Cells(c.Index)
                        Exit For
                    End If
                Next
                Exit For
            End If
        Next
    End Sub

    Private Delegate Sub AggiungiRigaDelegate(ByVal str As String)

    Private Sub AggiungiRiga(ByVal str As String)
        ' When called from another thread, re-enters itself on the form's thread through Invoke,
        ' passing the string as the only argument.
        If Me.InvokeRequired Then
            Dim d As New AggiungiRigaDelegate(AddressOf AggiungiRiga)
            Me.Invoke(d, New Object() {str})
        Else
        End If
    End Sub

    Private Sub FormLayoutReload()
        ' Select Case True takes the first checked radio button; if none is checked the layout is
        ' left unchanged.
        Select Case (True)
            Case rdbListNone.Checked
                ' None: list column hidden, preview column 255 wide, row 3 collapsed, preview
                ' spans two rows, and the grid goes to column 0, row 1, spanning 1 column and 3
                ' rows.
                pnlMain.ColumnStyles(0).Width = 0
                pnlMain.ColumnStyles(1).Width = 255

                pnlMain.RowStyles(3).Height = 0
                pnlMain.SetRowSpan(UcLabelPreview1, 2)

                MoveItem(pnlMain, dgLista, 0, 1, 1, 3)
            Case rdbListBottom.Checked
                pnlMain.ColumnStyles(0).Width = 0
                pnlMain.ColumnStyles(1).Width = 255

                ' Bottom: row 3 grows to 200, the preview shrinks to one row, and the grid moves
                ' into row 3 spanning three columns.
                pnlMain.RowStyles(3).Height = 200
                pnlMain.SetRowSpan(UcLabelPreview1, 1)

                MoveItem(pnlMain, dgLista, 0, 3, 3, 1)
            Case rdbListLeft.Checked
                ' Left: column 0 takes the 255 width instead of column 1; the grid keeps the same
                ' cell as in the None case.
                pnlMain.ColumnStyles(0).Width = 255
                pnlMain.ColumnStyles(1).Width = 0

                pnlMain.RowStyles(3).Height = 0
                pnlMain.SetRowSpan(UcLabelPreview1, 2)

                MoveItem(pnlMain, dgLista, 0, 1, 1, 3)
        End Select
    End Sub

    Private Sub MoveItem(ByVal Destination As TableLayoutPanel, ByVal Target As Object, ByVal FinalColumn As Integer, ByVal FinalRow As Integer, Optional ByVal Columnspan As Integer = 1, Optional ByVal RowSpan As Integer = 1)
        Destination.SetColumn(Target, FinalColumn)
        Destination.SetRow(Target, FinalRow)

        Destination.SetColumnSpan(Target, Columnspan)
        Destination.SetRowSpan(Target, RowSpan)
    End Sub

    Private Sub LockCommand(ByVal Lock As Boolean)
        ' Lock True disables all four commands, including New.
        cmdNew.Enabled = Not Lock
        cmdDelete.Enabled = Not Lock
        cmdClone.Enabled = Not Lock
        cmdEdit.Enabled = Not Lock
    End Sub

    Public Sub SetZoom(ByVal Value As Decimal)
        ' The trackbar stores ten times the zoom, e.g. 1.5 becomes 15, which tbZoom_Scroll divides
        ' back; the product must fall within the trackbar's Minimum to Maximum, which TrackBar
        ' enforces.
        Me.tbZoom.Value = (Value * 10)
        UcLabelPreview1.Zoom = Value
    End Sub

    Private IsLoading As Boolean = False

    Private Sub CaricaLista() Handles UcLabelPreview1.CaricaLista
        ' Name of the currently selected row, so the same label can be reselected after the grid
        ' is rebound.
        Dim OldItem As String = If(SelectedItem IsNot Nothing, SelectedItem.Cells(ColNome.Name).Value.ToString, String.Empty)

        ' While true, SelectionChanged ignores the selection changes caused by rebinding.
        IsLoading = True
        ' Apostrophes in the search text are doubled before reaching GetLabelsList, e.g. O'Hara
        ' becomes O''Hara.
        dgLista.DataSource = Common.GetLabelsList(txtSearch.Text.Replace("'", "''"))
        If dgLista.RowCount > 0 Then
            UcLabelPreview1.WindowsLabel.Visible = True
            UcLabelPreview1.SerialLabel.Visible = True
        Else
            UcLabelPreview1.WindowsLabel.Visible = False
            UcLabelPreview1.SerialLabel.Visible = False
        End If
        IsLoading = False

        ' Selection changes from here on happen with IsLoading false, so they fire
        ' SelectionChanged and load the chosen row into the preview.
        dgLista.ClearSelection()
        If dgLista.RowCount > 0 Then
            ' Reselects the row with the remembered name; if the filter removed it, no row stays
            ' selected, yet the buttons below are still enabled because rows exist.
            If OldItem.Trim.Length > 0 Then
                For Each riga As DataGridViewRow In dgLista.Rows
                    If riga.Cells(ColNome.Name).Value.ToString = OldItem Then
                        riga.Selected = True
                        OldItem = SelectedItem.Cells(ColNome.Name).Value.ToString
                        Exit For
                    End If
                Next
            Else
                ' With nothing remembered, the first row is selected.
                dgLista.Rows(0).Selected = True
            End If

            cmdEdit.Enabled = True
            cmdDelete.Enabled = True
            cmdClone.Enabled = True
        Else
            cmdEdit.Enabled = False
            cmdDelete.Enabled = False
            cmdClone.Enabled = False
        End If
    End Sub

#Region "Events"

#Region "Form"

    Private Sub frmLoadEtichette_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.DoubleBuffered = True

        Me.ShowClone = True

        ' Commands start locked; CheckFolder or CheckDB unlocks them only if storage preparation
        ' succeeds.
        LockCommand(True)

        Select Case Common.Source
            Case Common.enSource.File
                CheckFolder()
            Case Common.enSource.DB
                CheckDB()
        End Select

        CaricaLista()
        ' Calls the scroll handler directly so the preview takes the trackbar's initial value.
        Me.tbZoom_Scroll(Me.tbZoom, New EventArgs)

        ' Places the splitter 2 pixels past the grid's current width.
        pnlBottom.SplitterDistance = dgLista.Width + 2
    End Sub

#End Region

#Region "Buttons"

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        ' Clearing the selection fires SelectionChanged, which hands the preview a Nothing row
        ' before it starts the new label.
        dgLista.ClearSelection()
        UcLabelPreview1.NewLabel()
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEdit.Click
        UcLabelPreview1.Edit()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        UcLabelPreview1.Delete()
        ' Name and model captions are cleared after the preview deletes the label.
        lblNomeEtichetta.Text = String.Empty
        lblModello.Text = String.Empty
    End Sub

    Private Sub btnClone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClone.Click
        UcLabelPreview1.Clone()
    End Sub

#End Region

    Private Sub UcLabelPreview1_MouseDoubleClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles UcLabelPreview1.MouseDoubleClick
        cmdEdit.PerformClick()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        CaricaLista()
    End Sub

    Private Sub rdbListNone_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdbListNone.CheckedChanged, rdbListBottom.CheckedChanged, rdbListLeft.CheckedChanged
        FormLayoutReload()
    End Sub

    Private Sub tbZoom_Scroll(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbZoom.Scroll
        UcLabelPreview1.Zoom = (tbZoom.Value / 10)
    End Sub

#Region "Grid"

    Private Sub dgLista_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgLista.SelectionChanged
        If Not IsLoading Then
            lblNomeEtichetta.Text = String.Empty
            lblModello.Text = String.Empty

            ' Zoom is forced to 1 while the row is loaded, then restored from the trackbar value
            ' divided by 10.
            UcLabelPreview1.Zoom = 1

            UcLabelPreview1.LoadLabel(SelectedItem)

            UcLabelPreview1.Zoom = Me.tbZoom.Value / 10
            cmdEdit.Enabled = True
            cmdDelete.Enabled = True
            cmdClone.Enabled = True
        End If
    End Sub

    Private Sub dgLista_CellPainting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dgLista.CellPainting

        ' Only data cells of the ColType column are custom painted; headers have index -1 and are
        ' skipped.
        If e.RowIndex > -1 And e.ColumnIndex > -1 Then
            Select Case dgLista.Columns(e.ColumnIndex).Name.Trim.ToUpper
                Case ColType.Name.ToUpper.Trim
                    Dim Spacer As Integer = 1
                    ' Icon is a square of the cell height minus a 1-pixel margin on each side,
                    ' e.g. height 22 gives a 20-pixel icon and a column width of 24.
                    Dim Temp As Integer = e.CellBounds.Height - (Spacer * 2)
                    Dim G As Graphics = e.Graphics()
                    e.PaintBackground(e.CellBounds, True)

                    Select Case dgLista.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
                        Case ClassEtichetta.enLabelType.Serial
                            G.DrawImage(My.Resources.Serial, e.CellBounds.X + Spacer, e.CellBounds.Y + Spacer, Temp, Temp)
                        Case ClassEtichetta.enLabelType.SerialText
                            G.DrawImage(My.Resources.Notepad, e.CellBounds.X + Spacer, e.CellBounds.Y + Spacer, Temp, Temp)
                        Case ClassEtichetta.enLabelType.Windows
                            G.DrawImage(My.Resources.Windows, e.CellBounds.X + Spacer, e.CellBounds.Y + Spacer, Temp, Temp)
                        Case Else

                    End Select
                    ' Handled stops the default painting, so a type value with no icon shows only
                    ' the background.
                    e.Handled = True
                    G = Nothing

                    dgLista.Columns(e.ColumnIndex).Width = Temp + 4
                Case Else

            End Select
        End If
    End Sub

    Private Sub dgLista_CellDoubleClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgLista.CellDoubleClick
        cmdEdit.PerformClick()
    End Sub

    ''' <summary>
    ''' Having a handler stops DataGridView showing its default error dialog; the errors are
    ''' otherwise ignored.
    ''' </summary>
    Private Sub dgLista_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgLista.DataError

    End Sub

#End Region

#Region "LabelDesigner"
    Private Sub RefreshStatus() Handles UcLabelPreview1.RefreshStatus

        ' View enables the list, search and commands; Edit disables them so the selection cannot
        ' change mid-edit; any other status leaves them as they are.
        Select Case UcLabelPreview1.Status
            Case UcLabelPreview.enStatus.View
                cmdNew.Enabled = True
                cmdEdit.Enabled = True
                cmdDelete.Enabled = True
                dgLista.Enabled = True
                txtSearch.Enabled = True
                btnSearchEdit.Enabled = True
                cmdClone.Enabled = True
            Case UcLabelPreview.enStatus.Edit
                cmdNew.Enabled = False
                cmdEdit.Enabled = False
                cmdDelete.Enabled = False
                dgLista.Enabled = False
                txtSearch.Enabled = False
                btnSearchEdit.Enabled = False
                cmdClone.Enabled = False
            Case Else

        End Select
    End Sub

    Private Sub ChangeName(ByVal lblName As Label) Handles UcLabelPreview1.ChangeName
        ' The name caption copies the text of the label the preview passes in.
        lblNomeEtichetta.Text = lblName.Text
    End Sub

    Private Sub ChangeModel(ByVal lblModel As Label) Handles UcLabelPreview1.ChangeModel
        ' The model caption copies both the visibility and the text of the label the preview
        ' passes in.
        lblModello.Visible = lblModel.Visible
        lblModello.Text = lblModel.Text
    End Sub
#End Region

#End Region

End Class
