' Base form for record-maintenance screens, combining a bound grid list with text search, a detail
' panel (SplitContainer2.Panel1) and New/Edit/Delete/Save/Undo buttons. Each button raises a
' cancellable event; when no handler cancels, Status moves between View and Edit/InsNew, and
' RefreshStatus switches the buttons, grid, search box and detail panel to match. ListSource wraps
' the table in a DataView whose RowFilter is rebuilt from the search text over the columns in
' SearchKeys, which a pop-up checkbox panel edits. Insert-only mode turns the form into a dialog
' that starts a new record when shown and closes after a save. Gradient painting is suspended
' while the form is being resized.
#Region "Imports"

    Imports System.Text

#End Region

Public Class FormAnagBaseTouch
#Region "Events"
    ''' <summary>
    ''' Cancel is passed ByRef, so a handler can set it to True to veto the change of Status that
    ''' follows the event.
    ''' </summary>
    Public Event OnNew(ByRef Cancel As Boolean)
    Public Event OnEdit(ByRef Cancel As Boolean)
    Public Event OnDelete(ByRef Cancel As Boolean)
    Public Event OnSave(ByRef Cancel As Boolean)
    Public Event OnUndo(ByRef Cancel As Boolean)
    Public Event OnSelection()
    Public Event OnStatusChanged()

    ''' <summary>
    ''' Forwards the grid's CellFormatting, passing the grid itself so handlers can inspect other
    ''' cells or columns.
    ''' </summary>
    Public Event CellFormatting(ByRef dg As DataGridView, ByRef e As DataGridViewCellFormattingEventArgs)

    Public Event OnPanelEnableChanged(ByVal NowEnabled As Boolean)

#End Region

#Region "Enumerations"
    Public Enum enListStyle As Byte
        Left = 1
        Bottom = 2
        None = 3
    End Enum
    Protected Enum enStatus As Byte
        View = 1
        Edit
        InsNew
    End Enum
#End Region

#Region "Variables"

    ''' <summary>
    ''' View bound to dgLista; it is recreated each time ListSource is assigned.
    ''' </summary>
    Private dvDati As DataView = Nothing
    ''' <summary>
    ''' Kept apart from dvDati so a newly assigned ListSource reuses the current search filter.
    ''' </summary>
    Private _RowFilter As String = ""

    Private _InsertOnlyMode As Boolean = False
    ''' <summary>
    ''' Not assigned in this class; being protected, subclasses can set it, and LastInsertedKey
    ''' exposes it read-only.
    ''' </summary>
    Protected _LastInsertedKey As String = ""

#End Region

#Region "Properties"

    Private m_Status As enStatus = enStatus.View
    Protected Property Status() As enStatus
        Get
            Return m_Status
        End Get
        Set(ByVal Value As enStatus)
            ' Only a real change runs RefreshStatus and raises OnStatusChanged, so assigning the
            ' current value does nothing. The initial View state never passes through here, which
            ' is why Load calls EnablePanel(False) itself.
            If Value <> m_Status Then
                m_Status = Value

                RefreshStatus()

                RaiseEvent OnStatusChanged()
            End If
        End Set
    End Property

    Protected ReadOnly Property ListColumns() As DataGridViewColumnCollection
        Get
            Return dgLista.Columns
        End Get
    End Property

    Protected Property ListSource() As DataTable
        Get
            If dvDati Is Nothing Then Return Nothing
            Return dvDati.Table
        End Get
        Set(ByVal Value As DataTable)
            ' A new view is built and the stored filter is reapplied, so the search typed so far
            ' survives a reload of the data.
            dvDati = New DataView(Value)
            dvDati.RowFilter = _RowFilter
            dgLista.DataSource = dvDati
            ' If no search columns were chosen yet, the first column of the table becomes the
            ' default search key; an existing SearchKeys list is left untouched.
            If SearchKeys.Count = 0 Then
                If Not Value Is Nothing Then
                    If Value.Columns.Count > 0 Then
                        SearchKeys.Add(Value.Columns.Item(0).ColumnName)
                    End If
                End If
            End If
        End Set
    End Property

    Protected ReadOnly Property SelectedItem() As DataGridViewRow
        Get
            If dgLista.SelectedRows.Count = 0 Then
                Return Nothing
            Else
                ' Only the first selected row is returned, even if the grid allows several.
                Return dgLista.SelectedRows(0)
            End If
        End Get
    End Property

    Private m_SearchKeys As New List(Of String)
    Protected Property SearchKeys() As List(Of String)
        Get
            Return m_SearchKeys
        End Get
        Set(ByVal value As List(Of String))
            m_SearchKeys = value
        End Set
    End Property

    Public ReadOnly Property LastInsertedKey() As String
        Get
            Return _LastInsertedKey
        End Get
    End Property

#End Region

#Region "Constructor"

    Public Sub New()
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.SupportsTransparentBackColor Or _
    ControlStyles.UserPaint Or ControlStyles.Opaque Or ControlStyles.ResizeRedraw Or _
    ControlStyles.OptimizedDoubleBuffer, True)

        ' Chiamata richiesta da Progettazione Windows Form.
        Me.InitializeComponent()

        totNew.SetToolTip(btnNew, "Nuovo")
        totEdit.SetToolTip(btnEdit, "Modifica")
        totDelete.SetToolTip(btnDelete, "Elimina")
        totSave.SetToolTip(btnSave, "Salva")
        totUndo.SetToolTip(btnUndo, "Annulla")

    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' View enables the list, search and record buttons and locks the detail panel; Edit and InsNew
    ''' do the opposite, so the user must Save or Undo before touching the list again.
    ''' </summary>
    Private Sub RefreshStatus()

        Select Case m_Status

            Case enStatus.View
                btnNew.Enabled = True
                btnEdit.Enabled = True
                btnDelete.Enabled = True
                btnSave.Enabled = False
                btnUndo.Enabled = False

                dgLista.Enabled = True

                EnablePanel(False)

                txtSearch.Enabled = True
                btnSearchEdit.Enabled = True

            Case enStatus.Edit, enStatus.InsNew
                btnNew.Enabled = False
                btnEdit.Enabled = False
                btnDelete.Enabled = False
                btnSave.Enabled = True
                btnUndo.Enabled = True

                dgLista.Enabled = False

                EnablePanel(True)

                txtSearch.Enabled = False
                btnSearchEdit.Enabled = False

        End Select

    End Sub

    Public Sub ClearSelection()
        dgLista.ClearSelection()
    End Sub

    ''' <summary>
    ''' Value is compared with the text form of the Key column of each bound row, so numbers must be
    ''' passed as their ToString form. Only the first match is selected, and the grid scrolls so
    ''' that its first visible cell is shown.
    ''' </summary>
    Public Sub SearchItem(ByVal Value As String, ByVal Key As String)

        Dim Row As DataGridViewRow
        For Each Row In dgLista.Rows
            If Row.DataBoundItem(Key).ToString = Value Then
                Row.Selected = True
                ' FirstDisplayedCell must be a visible cell, hence the search for the first
                ' visible column.
                For Each Column As DataGridViewColumn In dgLista.Columns
                    If Column.Visible Then
                        dgLista.FirstDisplayedCell = Row.Cells(Column.Index)
                        Exit For
                    End If
                Next
                Exit For
            End If
        Next

    End Sub

    Public Sub EnablePanel(ByVal Enable As Boolean)
        ' Besides changing the controls, OnPanelEnableChanged tells subclasses the new state so
        ' they can adjust controls of their own.
        RecoursiveEnableControls(Me.SplitContainer2.Panel1, Enable)
        RaiseEvent OnPanelEnableChanged(Enable)
    End Sub

    Private Sub RecoursiveEnableControls(ByVal ctl As Control, ByVal Enable As Boolean)

        ' Containers and labels are never disabled, only recursed into, so they keep their normal
        ' look. TextBoxes become ReadOnly instead of disabled, which keeps their text selectable
        ' and readable.
        If Not TypeOf ctl Is Panel And Not TypeOf ctl Is TableLayoutPanel And Not TypeOf ctl Is SplitContainer And Not TypeOf ctl Is Label And Not TypeOf ctl Is UCGradientLabel And Not TypeOf ctl Is GroupBox Then
            If TypeOf ctl Is TextBox Then
                Dim txt As TextBox = ctl
                txt.ReadOnly = Not Enable
            Else
                ctl.Enabled = Enable
            End If
        End If
        Dim c As Control
        ' Recursion runs for every control, including the skipped containers, so nested editors
        ' are reached at any depth.
        For Each c In ctl.Controls
            RecoursiveEnableControls(c, Enable)
        Next

    End Sub

    Private Sub ApplyTxtFilter()
        If dvDati Is Nothing Then Exit Sub
        If dvDati.Table.Columns.Count = 0 Then Exit Sub

        ' Empty text clears the filter; non-empty text with no SearchKeys also yields an empty
        ' filter, showing all rows.
        If txtSearch.Text = "" Then
            _RowFilter = ""
        Else
            _RowFilter = ""
            If SearchKeys.Count > 0 Then
                For i As Integer = 0 To SearchKeys.Count - 1
                    If i > 0 Then _RowFilter &= " or "
                    ' Each key is converted to string so numeric and date columns can be matched
                    ' with LIKE. Example: keys Code and Name with text a% give
                    ' "convert([Code],'System.String') like '%a[%]%' or
                    ' convert([Name],'System.String') like '%a[%]%'".
                    _RowFilter &= "convert([" & SearchKeys.Item(i) & "],'System.String') like '%" & EscapeLikeValue(txtSearch.Text) & "%'"
                Next
            End If

        End If

        dvDati.RowFilter = _RowFilter
    End Sub

    ''' <summary>
    ''' Makes user text literal inside a DataView LIKE pattern: the wildcards * and % and the
    ''' bracket characters are wrapped in brackets, and a single quote is doubled so it cannot end
    ''' the string. Example: O'Hara 50% becomes O''Hara 50[%].
    ''' </summary>
    Private Function EscapeLikeValue(ByVal Value As String) As String
        Dim sb As New StringBuilder
        For Each ch As Char In Value
            Select Case ch
                Case "*"c, "%"c, "["c, "]"c
                    sb.Append("[").Append(ch).Append("]")
                Case "'"c
                    sb.Append("''")
                Case Else
                    sb.Append(ch)
            End Select
        Next
        Return sb.ToString
    End Function

    ''' <summary>
    ''' Must be called before the form is shown, since Load and Shown read _InsertOnlyMode to switch
    ''' the buttons panel and start a new record.
    ''' </summary>
    Public Sub SetInsertOnlyMode()
        _InsertOnlyMode = True
        MinimumSize = MinimumSize
        StartPosition = FormStartPosition.CenterParent
    End Sub

    Private Sub ButtonEsci_Click(ByVal sender As Object, ByVal e As EventArgs)
        DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub frmAnagBase_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' In insert-only mode every close raises OnUndo through btnUndo_Click, whether the form
        ' was closed by Cancel, by the window or after a successful save.
        If _InsertOnlyMode Then
            btnUndo_Click(btnUndo, New EventArgs)
        End If
    End Sub

    Private Sub frmAnagBase_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F3 Then
            txtSearch.Focus()
            txtSearch.SelectAll()
        End If
    End Sub

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        Dim Cancel As Boolean
        'Pulisce le selezioni del datagrid
        ClearSelection()

        Cancel = False
        RaiseEvent OnNew(Cancel)
        If Not Cancel Then
            Status = enStatus.InsNew
        End If
    End Sub

    Private Sub btnEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        If SelectedItem Is Nothing Then Exit Sub
        Dim Cancel As Boolean

        Cancel = False
        RaiseEvent OnEdit(Cancel)
        If Not Cancel Then
            Status = enStatus.Edit
        End If

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If SelectedItem Is Nothing Then Exit Sub
        Dim Cancel As Boolean

        Cancel = False
        ' Deletion is left entirely to OnDelete handlers; Status is not changed and Cancel is not
        ' read afterwards.
        RaiseEvent OnDelete(Cancel)

    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim Cancel As Boolean

        Cancel = False
        RaiseEvent OnSave(Cancel)
        If Not Cancel Then
            Status = enStatus.View
            ' In insert-only mode a successful save ends the dialog with OK; a cancelled save
            ' keeps the form open in InsNew.
            If _InsertOnlyMode Then
                DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If

    End Sub

    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        Dim Cancel As Boolean

        Cancel = False
        RaiseEvent OnUndo(Cancel)
        If Not Cancel Then
            Status = enStatus.View
        End If

    End Sub

    Private Sub dgLista_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgLista.SelectionChanged
        RaiseEvent OnSelection()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ApplyTxtFilter()
    End Sub

    Private Sub frmAnagBase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EnablePanel(False)
        ' The gradient painter is attached here rather than through Handles, because the handler
        ' belongs to the panel inside SplitContainer1.
        AddHandler SplitContainer1.Panel2.Paint, AddressOf ContentPanel_Paint
        If _InsertOnlyMode Then
            pnlButtons.Visible = False
            pnlOkCancel.Visible = True
            ' Insert-only dialogs start at their minimum size, showing only the detail panel and
            ' OK/Cancel.
            Me.Size = MinimumSize
        End If
    End Sub

    Private Sub dgLista_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgLista.CellFormatting
        RaiseEvent CellFormatting(dgLista, e)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        ' OK reuses the Save path, so OnSave and the close logic behave the same for both buttons.
        btnSave_Click(btnSave, New EventArgs)
    End Sub

    Private Sub frmAnagBase_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Shown
        If _InsertOnlyMode Then
            ' Started on Shown rather than Load so that the form is already visible when OnNew
            ' handlers run.
            btnNew_Click(btnNew, New EventArgs)
        End If
    End Sub

#End Region

#Region "Painting"

    Private Sub ContentPanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        ' Painting is skipped during a drag-resize; frmAnagBase_ResizeEnd repaints once the resize
        ' is over.
        If Resizing = False Then
            Try
                Dim sz As New Size(SplitContainer1.Panel2.Width, SplitContainer1.Panel2.Height)
                ' Diagonal gradient from the top-left corner (Gainsboro) to the bottom-right
                ' corner (DarkGray), sized to the panel's current client area.
                Dim bckgBrush As New Drawing2D.LinearGradientBrush( _
                    New Point(0, 0), _
                    New Point(sz.Width, sz.Height), _
                    Color.Gainsboro, _
                    Color.DarkGray)
                e.Graphics.FillRectangle( _
                    bckgBrush, 0, 0, _
                    sz.Width, sz.Height)
                bckgBrush.Dispose()
            Catch ex As Exception

            End Try
        End If
    End Sub


    Private Sub btnSearchEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchEdit.Click
        ' Builds a temporary panel of checkboxes, one per visible grid column, ticked for columns
        ' already in SearchKeys; the panel removes itself when focus leaves it.
        If dgLista.Columns.Count = 0 Then Exit Sub
        Dim filterPanel As New Panel
        With filterPanel
            .BorderStyle = BorderStyle.FixedSingle
        End With
        Me.Controls.Add(filterPanel)
        filterPanel.BringToFront()

        Dim l As New UCGradientLabel
        l.Text = "Ricerca per..."
        l.Height = 20
        Dim h As Integer = 0

        Dim w As Integer = 0
        For Each c As DataGridViewColumn In dgLista.Columns
            If c.Visible Then
                Dim chk As New SYCheckBox
                chk.AutoSize = False
                chk.Size = New Size(200, 40)
                chk.Font = txtSearch.Font
                chk.UseVisualStyleBackColor = True
                ' The tag holds DataPropertyName, the column name used in the filter expression,
                ' while the text shows the header caption.
                chk.Tag = c.DataPropertyName
                chk.Text = c.HeaderText
                ' The initial tick is set before the CheckedChanged handler is attached, so it
                ' does not add a duplicate entry to SearchKeys.
                If SearchKeys.Contains(chk.Tag) Then chk.Checked = True

                filterPanel.Controls.Add(chk)
                If chk.Width > w Then w = chk.Width
                If chk.Height > h Then h = chk.Height

                AddHandler chk.CheckedChanged, AddressOf ChkFilter_CheckedChanged
            End If
        Next

        ' Checkboxes are laid out in two columns; rows are the count divided by two, rounded up.
        ' At this point the panel holds only checkboxes, since the label is added later.
        Dim RowH As Integer = filterPanel.Controls.Count \ 2
        RowH = RowH + filterPanel.Controls.Count Mod 2

        ' With five visible columns and 200x40 checkboxes: three rows, height 20+3+43*3 = 152,
        ' width 3+203*2 = 409.
        Dim newH As Integer = l.Height + 3 + (3 + h) * RowH
        Dim newW As Integer = 3 + (3 + w) * 2

        Dim count As Integer = 0
        For j As Integer = 0 To RowH - 1
            'Colonna sinistra pari
            filterPanel.Controls.Item(count).Left = 3
            filterPanel.Controls.Item(count).Top = l.Height + 3 + (h + 3) * j
            filterPanel.Controls.Item(count).TabIndex = count
            count += 1
            'Colonna destra dispari
            If filterPanel.Controls.Count > count Then
                ' Odd indexes go to the right column at x=206 for 200-pixel boxes; with an odd
                ' count the last row has no right item.
                filterPanel.Controls.Item(count).Left = 3 + w + 3
                filterPanel.Controls.Item(count).Top = l.Height + 3 + (h + 3) * j
                filterPanel.Controls.Item(count).TabIndex = count
            End If
            count += 1
        Next
        filterPanel.Width = newW
        filterPanel.Height = newH

        Dim newLoc As Point = Common.GetAbsoluteLocationOnForm(btnSearchEdit)

        newLoc.X = newLoc.X + btnSearchEdit.Width
        ' The panel opens just right of the search button and with its bottom edge at the button's
        ' top, then is pulled back inside the form's width and height.
        newLoc.Y = newLoc.Y - filterPanel.Height

        If newLoc.X + filterPanel.Width > Me.Width Then
            newLoc.X = Me.Width - filterPanel.Width
        End If
        If newLoc.Y + filterPanel.Height > Me.Height Then
            newLoc.Y = Me.Height - filterPanel.Height
        End If

        ' The label is added after the layout so that its index does not shift the checkbox
        ' positions; docking it to the top fills the 20 pixels reserved above them.
        filterPanel.Controls.Add(l)
        l.Dock = DockStyle.Top

        filterPanel.Location = newLoc
        filterPanel.Controls.Item(0).Focus()
        AddHandler filterPanel.Leave, AddressOf SearchPanel_Leave

    End Sub

    Protected Sub SearchPanel_Leave(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim pnl As Panel = sender
        ' The panel is discarded on Leave and the filter is applied again, so changes to the
        ' checked columns take effect even when the search text did not change.
        pnl.Parent.Controls.Remove(pnl)
        pnl.Dispose()
        pnl = Nothing
        ApplyTxtFilter()
    End Sub

    Protected Sub ChkFilter_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim chk As CheckBox = sender
        If chk.Checked Then
            ' SearchKeys is shared with ApplyTxtFilter, so each tick or untick reapplies the
            ' filter at once.
            SearchKeys.Add(chk.Tag)
        Else
            SearchKeys.Remove(chk.Tag)
        End If
        ApplyTxtFilter()
    End Sub

    Private Sub pnlButtons_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlButtons.Paint
        If Resizing Then Exit Sub
        e.Graphics.SmoothingMode = Drawing2D.SmoothingMode.HighQuality

        Dim BorderRect As Rectangle = New Rectangle(0, 0, pnlButtons.Width - 4, pnlButtons.Height - 4)
        ' The shadow is the same shape shifted 3 pixels right and 4 down, filled first with
        ' 40-alpha black so the panel body covers all of it except the offset edge.
        Dim BorderShadowRect As Rectangle = New Rectangle(BorderRect.X + 3, BorderRect.Y + 4, BorderRect.Width, BorderRect.Height)

        Dim BorderShadowPath As Drawing2D.GraphicsPath = GetButtonsPanelShape(BorderShadowRect, True)

        e.Graphics.FillPath(BRUSH_SHADOW, BorderShadowPath)

        Dim BorderPath As Drawing2D.GraphicsPath = GetButtonsPanelShape(BorderRect, False)

        ' The brush depends on the panel's current size, so it is rebuilt on every paint and the
        ' previous one disposed.
        If BRUSH_BACK IsNot Nothing Then BRUSH_BACK.Dispose()
        BRUSH_BACK = GetButtonsPanelGradient(BorderRect)

        Dim Factors() As Single = {0.0F, 0.2F, 0.6F, 0.8F, 1.0F, 1.0F}
        Dim Positions() As Single = {0.0F, 0.2F, 0.4F, 0.6F, 0.8F, 1.0F}

        Dim Bl As New System.Drawing.Drawing2D.Blend
        Bl.Factors = Factors
        Bl.Positions = Positions

        Bl.Factors = Factors

        ' FillPath closes the open path across the top, but DrawPath does not, so the border is
        ' drawn on the sides and bottom only.
        e.Graphics.FillPath(BRUSH_BACK, BorderPath)
        Using BorderPen As New Pen(COLOR_BORDER)
            e.Graphics.DrawPath(BorderPen, BorderPath)
        End Using


    End Sub

    ''' <summary>
    ''' Open outline with curved lower corners: a Bezier from the top-left down to 8 pixels in at
    ''' the bottom, a straight bottom edge to 9 pixels from the right, and a Bezier back up. For a
    ''' 296x46 rect the bottom edge runs from x=8 to x=287 at y=46. ToTop extends both ends up to
    ''' y=-1 so the shadow reaches past the panel's top edge.
    ''' </summary>
    Private Function GetButtonsPanelShape(ByVal rect As Rectangle, ByVal ToTop As Boolean) As Drawing2D.GraphicsPath
        Dim path As Drawing2D.GraphicsPath = New Drawing2D.GraphicsPath

        If ToTop Then
            path.AddLine(New Point(rect.X + 0, -1), New Point(rect.X + 0, rect.Y + 0))
        End If
        path.AddBezier(New Point(rect.X + 0, rect.Y + 0), New Point(rect.X + 1, rect.Y + (rect.Height * 0.6)), New Point(rect.X + 3, rect.Y + (rect.Height * 0.85)), New Point(rect.X + 8, rect.Y + rect.Height))
        path.AddLine(New Point(rect.X + 8, rect.Y + rect.Height), New Point(rect.X + rect.Width - 9, rect.Y + rect.Height))
        path.AddBezier(New Point(rect.X + rect.Width - 9, rect.Y + rect.Height), New Point(rect.X + rect.Width - 4, rect.Y + (rect.Height * 0.85)), New Point(rect.X + rect.Width - 2, rect.Y + (rect.Height * 0.6)), New Point(rect.X + rect.Width - 1, rect.Y + 0))
        If ToTop Then
            path.AddLine(New Point(rect.X + rect.Width - 1, rect.Y + 0), New Point(rect.X + rect.Width - 1, -1))
        End If

        Return path
    End Function

    Private Function GetButtonsPanelGradient(ByVal BackRect As Rectangle) As Drawing2D.LinearGradientBrush
        Dim Factors() As Single = {0.0F, 0.2F, 0.6F, 0.8F, 1.0F, 1.0F}
        Dim Positions() As Single = {0.0F, 0.2F, 0.4F, 0.6F, 0.8F, 1.0F}

        Dim Bl As New System.Drawing.Drawing2D.Blend
        Bl.Factors = Factors
        Bl.Positions = Positions

        Bl.Factors = Factors

        ' Vertical gradient from COLOR_DARKBACK at the top to COLOR_LIGHTBACK at the bottom; the
        ' blend reaches 60% of the light colour at 40% of the height and the full light colour at
        ' 80%.
        Return New Drawing2D.LinearGradientBrush(BackRect, COLOR_DARKBACK, COLOR_LIGHTBACK, Drawing2D.LinearGradientMode.Vertical) With {.Blend = Bl}
    End Function


#End Region


    Private COLOR_DARKBACK As Color = Color.FromArgb(255, 177, 177, 177)
    Private COLOR_LIGHTBACK As Color = Color.FromArgb(255, 237, 237, 237)
    Private COLOR_BORDER As Color = Color.FromArgb(255, 122, 122, 122)

    Private COLOR_SHADOW As Color = Color.FromArgb(40, 0, 0, 0)
    ''' <summary>
    ''' Shared by every paint of pnlButtons, so it is created once and not disposed per paint.
    ''' </summary>
    Private BRUSH_SHADOW As New SolidBrush(COLOR_SHADOW)
    Private BRUSH_BACK As Brush = Nothing

    ''' <summary>
    ''' Set between ResizeBegin and ResizeEnd; both paint handlers skip their drawing while it is
    ''' True.
    ''' </summary>
    Private Resizing As Boolean = False
    Private Sub frmAnagBase_ResizeBegin(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeBegin
        Resizing = True
    End Sub

    Private Sub frmAnagBase_ResizeEnd(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ResizeEnd
        Resizing = False
        ' Forces an immediate repaint of the form after painting was suppressed during the resize.
        Me.Invalidate()
        Me.Refresh()
    End Sub
End Class
