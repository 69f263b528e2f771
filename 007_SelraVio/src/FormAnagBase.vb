' Provides a base form for a record-editing screen: a grid list bound to a filtered DataView, a
' detail panel, and a toolbar with New, Edit, Delete, Save and Undo buttons. Each button raises a
' cancellable event for a derived form or host to handle, and if it is not cancelled, Status moves
' between View and Edit/InsNew. RefreshStatus then enables or locks the buttons, the list, the
' search box and the detail panel. ListSource wraps a DataTable in a DataView, whose RowFilter is
' rebuilt from the search text across the SearchKeys columns, and a popup of checkboxes lets the
' user choose those columns. In insert-only mode, which must be set before Load, the list is
' hidden and an OK/Cancel bar replaces the toolbar. A new record then starts once the form is
' shown, and a successful save closes the form with OK.
#Region " Imports "

Imports System.Windows.Forms
Imports System.Drawing.Drawing2D
Imports SelraVio.Common

#End Region

Public Class FormAnagBase

#Region " Members Code "

    ''' <summary>
    ''' Each value maps to one radio button and to one layout branch in UpdateListStyle.
    ''' </summary>
    Public Enum enListStyle As Byte
        Left = 1
        Bottom = 2
        None = 3
    End Enum

    ''' <summary>
    ''' RefreshStatus treats Edit and InsNew identically, so the two differ only in what event
    ''' handlers read from Status.
    ''' </summary>
    Protected Enum enStatus As Byte
        View = 1
        Edit = 2
        InsNew = 3
    End Enum

    ''' <summary>
    ''' Stays Nothing until ListSource is assigned, and while it is Nothing ApplyTxtFilter does
    ''' nothing.
    ''' </summary>
    Dim dvDati As DataView = Nothing
    ''' <summary>
    ''' Keeps the last filter so that a new table assigned to ListSource shows the same filtered
    ''' rows.
    ''' </summary>
    Dim _RowFilter As String = ""

    'Modalità di inserimento rapido
    Dim _InsertOnlyMode As Boolean = False
    ''' <summary>
    ''' Protected so derived forms can set it; this class only exposes it through LastInsertedKey.
    ''' </summary>
    Protected _LastInsertedKey As String = ""

    ' Private Variables
    Private m_ListStyle As enListStyle = enListStyle.Left
    Private m_Status As enStatus = enStatus.View
    ''' <summary>
    ''' Holds column names (grid DataPropertyName values); their order gives the order of the "or"
    ''' terms in the row filter.
    ''' </summary>
    Private m_SearchKeys As New List(Of String)
    Private m_DisableBackground As Boolean = False

    ' Eventi
    Public Event OnNew(ByRef Cancel As Boolean)
    ''' <summary>
    ''' Like OnNew, these events pass Cancel ByRef, and a handler that sets it True stops the status
    ''' change the button would otherwise make.
    ''' </summary>
    Public Event OnEdit(ByRef Cancel As Boolean)
    Public Event OnDelete(ByRef Cancel As Boolean)
    Public Event OnSave(ByRef Cancel As Boolean)
    Public Event OnUndo(ByRef Cancel As Boolean)
    Public Event OnSelection()
    Public Event OnStatusChanged()
    ''' <summary>
    ''' Forwards the grid's own formatting event, together with the grid, so handlers can change
    ''' cell display.
    ''' </summary>
    Public Event CellFormatting(ByRef dg As DataGridView, ByRef e As DataGridViewCellFormattingEventArgs)
    ''' <summary>
    ''' Raised after every EnablePanel call, including the one made during Load.
    ''' </summary>
    Public Event OnPanelEnableChanged(NowEnabled As Boolean)

    ' Proprietà Pubbliche 
    Public Property ListStyle() As enListStyle
        Get
            Return m_ListStyle
        End Get
        Set(ByVal Value As enListStyle)
            ' The guard ends the loop in which checking a radio button fires CheckedChanged, which
            ' sets this property again with the same value. Because the default is Left, assigning
            ' Left at start-up does not run UpdateListStyle.
            If m_ListStyle <> Value Then
                m_ListStyle = Value
                Select Case Value
                    Case enListStyle.Left : rdbListLeft.Checked = True
                    Case enListStyle.Bottom : rdbListBottom.Checked = True
                    Case enListStyle.None : rdbListNone.Checked = True
                End Select
                UpdateListStyle()
            End If
        End Set
    End Property

    ' Proprietà Protette
    Protected Property Status() As enStatus
        Get
            Return m_Status
        End Get
        Set(ByVal Value As enStatus)
            ' Only a real change refreshes the controls and raises OnStatusChanged, so setting
            ' View while already in View has no effect.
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
            ' Returns the underlying table whether the grid is bound to a DataView (the normal
            ' case after the setter) or directly to a DataTable.
            If TypeOf dgLista.DataSource Is DataView Then Return DirectCast(dgLista.DataSource, DataView).Table
            Return CType(dgLista.DataSource, DataTable)
        End Get
        Set(ByVal Value As DataTable)
            ' A fresh view is built on every assignment, and the stored filter is applied to it at
            ' once.
            dvDati = New DataView(Value)
            dvDati.RowFilter = _RowFilter
            dgLista.DataSource = dvDati

            ' With no keys chosen, the first column becomes the default; for a table with columns
            ' (ID, Name), only ID is searched.
            If SearchKeys.Count = 0 AndAlso Not Value Is Nothing AndAlso Value.Columns.Count > 0 Then
                SearchKeys.Add(Value.Columns(0).ColumnName)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Edit and Delete both need this to be non-Nothing before they raise their events.
    ''' </summary>
    Protected ReadOnly Property SelectedItem() As DataGridViewRow
        Get
            If dgLista.SelectedRows.Count = 0 Then Return Nothing
            Return dgLista.SelectedRows(0)
        End Get
    End Property


    ' Proprietà Computate

    Protected Property SearchKeys() As List(Of String)
        Get
            Return m_SearchKeys
        End Get
        Set(ByVal Value As List(Of String))
            ' Replacing the list does not re-filter; the new keys take effect on the next
            ' ApplyTxtFilter.
            m_SearchKeys = Value
        End Set
    End Property

    ''' <summary>
    ''' Recupera l'ultima chiave inserita per un'anagrafica sottostante
    ''' </summary>
    Public ReadOnly Property LastInsertedKey() As String
        Get
            Return _LastInsertedKey
        End Get
    End Property

    ' Proprietà Pubbliche
    Public Property DisableBackground() As Boolean
        Get
            Return m_DisableBackground
        End Get
        Set(ByVal Value As Boolean)
            m_DisableBackground = Value
        End Set
    End Property

#End Region

#Region " Costruttore "

    ''' <summary>
    ''' With Opaque set, the framework does not paint the form background, so the custom Paint
    ''' handlers supply what is drawn.
    ''' </summary>
    Public Sub New()
        ' Doppio buffering per migliorare la visualizzazione durante lo scroll
        SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer _
               Or ControlStyles.ResizeRedraw Or ControlStyles.Opaque Or ControlStyles.SupportsTransparentBackColor, True)
        ' Chiama il costruttore standard
        InitializeComponent()

        ' Assegna i tooltip ai pulsanti
        Me.totNew.SetToolTip(Me.btnNew, "Nuovo")
        Me.totEdit.SetToolTip(Me.btnEdit, "Modifica")
        Me.totDelete.SetToolTip(Me.btnDelete, "Elimina")
        Me.totSave.SetToolTip(Me.btnSave, "Salva")
        Me.totUndo.SetToolTip(Me.btnUndo, "Annulla")
    End Sub

#End Region

#Region " Methods Code "

    ''' <summary>
    ''' Aggiorna l'aspetto del contenuto in dipendenza della variabile m_ListStyle
    ''' </summary>
    Private Sub UpdateListStyle()
        ' Moves pnlLista between hosts: SplitContainer1.Panel1 is the left side and
        ' SplitContainer2.Panel2 the bottom. For None it goes back to the collapsed left panel,
        ' which hides it. For example, a width of 900 puts the splitter at 300.
        Select Case m_ListStyle
            Case enListStyle.Left

                SplitContainer1.Panel1Collapsed = False
                SplitContainer1.SplitterDistance = SplitContainer1.Width / 3
                SplitContainer2.Panel2Collapsed = True

                dgLista.Parent.Controls.Remove(pnlLista)
                SplitContainer1.Panel1.Controls.Add(pnlLista)

            Case enListStyle.Bottom

                SplitContainer1.Panel1Collapsed = True
                SplitContainer2.Panel2Collapsed = False
                ' For example, a height of 600 puts the bottom list splitter at 300.
                SplitContainer2.SplitterDistance = SplitContainer2.Height / 2

                dgLista.Parent.Controls.Remove(pnlLista)
                SplitContainer2.Panel2.Controls.Add(pnlLista)

            Case enListStyle.None
                SplitContainer1.Panel1Collapsed = True
                SplitContainer2.Panel2Collapsed = True

                dgLista.Parent.Controls.Remove(pnlLista)
                SplitContainer1.Panel1.Controls.Add(pnlLista)

        End Select
    End Sub

    ''' <summary>
    ''' The two branches mirror each other; locking the list and the search box during editing keeps
    ''' the selected row from changing under an edit in progress.
    ''' </summary>
    Private Sub RefreshStatus()
        Select Case m_Status
            Case enStatus.View

                ' Ribbon
                btnNew.Enabled = True
                btnEdit.Enabled = True
                btnDelete.Enabled = True

                btnSave.Enabled = False
                btnUndo.Enabled = False

                ' Lista
                dgLista.Enabled = True

                ' Pannello
                EnablePanel(False)

                ' Caselle di spostamento
                txtSearch.Enabled = True
                btnSearchEdit.Enabled = True
            Case enStatus.Edit, enStatus.InsNew   'modifica o nuovo
                'Ribbon
                btnNew.Enabled = False
                btnEdit.Enabled = False
                btnDelete.Enabled = False

                btnSave.Enabled = True
                btnUndo.Enabled = True

                'Lista
                dgLista.Enabled = False

                'Pannello
                EnablePanel(True)

                ' Caselle di spostamento
                txtSearch.Enabled = False
                btnSearchEdit.Enabled = False

        End Select
    End Sub

    Public Sub ClearSelection()
        dgLista.ClearSelection()
    End Sub

    ''' <summary>
    ''' Scans rows in order and compares the text form of the bound row's Key column (indexed by
    ''' name through late binding) with Value. It selects the first match only. With no match, the
    ''' selection is left unchanged.
    ''' </summary>
    Public Sub SearchItem(ByVal Value As String, ByVal Key As String)

        For Each dgr As DataGridViewRow In dgLista.Rows
            If dgr.DataBoundItem(Key).ToString = Value Then
                dgr.Selected = True
                ' FirstDisplayedCell needs a visible cell, so the first visible column is used to
                ' scroll the matched row into view.
                For Each col As DataGridViewColumn In dgLista.Columns
                    If col.Visible Then
                        dgLista.FirstDisplayedCell = dgr.Cells(col.Index)
                        Exit For
                    End If
                Next
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Applies to the whole detail area in SplitContainer2.Panel1 and then notifies listeners.
    ''' </summary>
    Public Sub EnablePanel(ByVal Enable As Boolean)
        RecoursiveEnableControls(SplitContainer2.Panel1, Enable)
        RaiseEvent OnPanelEnableChanged(Enable)
    End Sub

    ''' <summary>
    ''' Containers and labels keep their Enabled state, so labels stay readable and children are
    ''' still toggled one by one. TextBoxes become ReadOnly instead of disabled, so their text can
    ''' still be selected. Recursion descends into every child, including those of skipped
    ''' containers.
    ''' </summary>
    Private Sub RecoursiveEnableControls(ByVal ctl As Control, ByVal Enable As Boolean)
        If Not TypeOf (ctl) Is Panel And Not TypeOf (ctl) Is TableLayoutPanel And Not TypeOf (ctl) Is SplitContainer And
            Not TypeOf (ctl) Is Label And Not TypeOf (ctl) Is SelraVio.UCGradientLabel And Not TypeOf (ctl) Is System.Windows.Forms.GroupBox Then

            If TypeOf (ctl) Is TextBox Then
                DirectCast(ctl, TextBox).ReadOnly = Not Enable
            Else
                ctl.Enabled = Enable
            End If

        End If

        For Each cctl As Control In ctl.Controls
            RecoursiveEnableControls(cctl, Enable)
        Next

    End Sub

    ''' <summary>
    ''' Builds one LIKE term per search key, joined with "or". For keys {Code, Name} and the text
    ''' "ab", the filter is convert([Code],'System.String') like '%ab%' or
    ''' convert([Name],'System.String') like '%ab%'. The Convert lets numeric and date columns match
    ''' as text. Empty text, or text with no keys, clears the filter so all rows show.
    ''' </summary>
    Private Sub ApplyTxtFilter()
        ' Exits when no table is bound or the table has no columns, since there is nothing to
        ' filter.
        If dvDati Is Nothing OrElse dvDati.Table.Columns.Count = 0 Then Exit Sub
        ' applica il filtro sulle colonne selezionate

        If txtSearch.Text = "" Then
            _RowFilter = ""
        Else
            _RowFilter = ""
            If SearchKeys.Count > 0 Then
                Dim SearchText As String = EscapeLikeValue(txtSearch.Text)
                Dim i As Integer
                For i = 0 To SearchKeys.Count - 1
                    If i > 0 Then _RowFilter += " or "
                    _RowFilter += "convert([" & SearchKeys(i) & "],'System.String') like '%" & SearchText & "%'"
                Next
            End If
        End If
        dvDati.RowFilter = _RowFilter
    End Sub

    ''' <summary>
    ''' In DataView LIKE expressions, brackets, * and % have special meaning, and wrapping each in
    ''' brackets makes it literal; a single quote is doubled to stay inside the string literal. For
    ''' example, "50%" becomes "50[%]" and "O'Neil" becomes "O''Neil".
    ''' </summary>
    Private Function EscapeLikeValue(ByVal Value As String) As String
        Dim sb As New System.Text.StringBuilder()
        For Each ch As Char In Value
            Select Case ch
                Case "["c, "]"c, "*"c, "%"c
                    sb.Append("[").Append(ch).Append("]")
                Case "'"c
                    sb.Append("''")
                Case Else
                    sb.Append(ch)
            End Select
        Next
        Return sb.ToString()
    End Function

    ''' <summary>
    ''' Must run before Load, which reads _InsertOnlyMode to hide the list. The minimum size loses
    ''' the list's share under the current style: a minimum of 800x600 with Left and a grid 250 wide
    ''' becomes 550x600. Load then sizes the form to that minimum.
    ''' </summary>
    Public Sub SetInsertOnlyMode()
        _InsertOnlyMode = True
        Dim MW As Size = Me.MinimumSize
        Select Case ListStyle
            Case enListStyle.Left
                MW.Width -= dgLista.Width
            Case enListStyle.Bottom
                MW.Height -= dgLista.Height
        End Select
        Me.MinimumSize = MW

        Me.StartPosition = FormStartPosition.CenterParent
    End Sub
#End Region

#Region " Controls Code "

#Region " Handles "

    ''' <summary>
    ''' One handler serves all three radio buttons. It fires for the one being unchecked too, so
    ''' only the checked sender acts.
    ''' </summary>
    Private Sub rdbListLeft_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rdbListLeft.CheckedChanged, rdbListNone.CheckedChanged, rdbListBottom.CheckedChanged
        Dim oRbt As RadioButton = CType(sender, RadioButton)
        If oRbt.Checked Then
            If oRbt Is rdbListLeft Then
                ListStyle = enListStyle.Left
            ElseIf oRbt Is rdbListBottom Then
                ListStyle = enListStyle.Bottom
            ElseIf oRbt Is rdbListNone Then
                ListStyle = enListStyle.None
            End If
        End If
    End Sub

    ''' <summary>
    ''' In insert-only mode, any close raises the undo path so OnUndo handlers can discard a pending
    ''' record; this also happens after a successful save.
    ''' </summary>
    Private Sub frmAnagBase_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        If _InsertOnlyMode Then
            btnUndo_Click(btnUndo, New System.EventArgs())
        End If
    End Sub

    ''' <summary>
    ''' F3 jumps to the search box and selects its text so typing replaces the current filter.
    ''' </summary>
    Private Sub frmAnagBase_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F3 Then
            txtSearch.Focus()
            txtSearch.SelectAll()
        End If
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' Clearing first means OnNew handlers see SelectedItem as Nothing.
        ClearSelection()

        Dim Cancel As Boolean = False
        RaiseEvent OnNew(Cancel)
        If Not Cancel Then Status = enStatus.InsNew

    End Sub

    Private Sub btnEdit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEdit.Click
        ' inizia a modificare
        If Not SelectedItem Is Nothing Then
            Dim Cancel As Boolean = False
            RaiseEvent OnEdit(Cancel)
            If Not Cancel Then Status = enStatus.Edit
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' Status stays View whatever the handler does; the handler performs the deletion itself.
        If Not SelectedItem Is Nothing Then
            Dim Cancel As Boolean = False
            RaiseEvent OnDelete(Cancel)
        End If
    End Sub

    ''' <summary>
    ''' A cancelled save keeps the edit status so the user can correct the data. Success returns to
    ''' View and, in insert-only mode, closes with OK, which then goes through FormClosed.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim Cancel As Boolean = False
        RaiseEvent OnSave(Cancel)
        If Not Cancel Then
            Status = enStatus.View
            If _InsertOnlyMode Then
                Me.DialogResult = Windows.Forms.DialogResult.OK
                Me.Close()
            End If
        End If
    End Sub

    Private Sub btnUndo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        Dim Cancel As Boolean = False
        RaiseEvent OnUndo(Cancel)
        ' A cancelled undo leaves the form in edit mode with the panel still enabled.
        If Not Cancel Then Status = enStatus.View
    End Sub

    ''' <summary>
    ''' Fires for every selection change, including ClearSelection and changes caused by
    ''' re-filtering.
    ''' </summary>
    Private Sub dgLista_SelectionChanged(sender As Object, e As System.EventArgs) Handles dgLista.SelectionChanged
        RaiseEvent OnSelection()
    End Sub

    Private Sub txtSearch_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSearch.TextChanged
        ApplyTxtFilter()
    End Sub

    ''' <summary>
    ''' Status starts as View without its setter running, so RefreshStatus never ran and the panel
    ''' must be locked explicitly here.
    ''' </summary>
    Private Sub frmAnagBase_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        EnablePanel(False)

        ' Hooked up in code, so the gradient is drawn only on the content side of SplitContainer1.
        AddHandler SplitContainer1.Panel2.Paint, AddressOf ContentPanel_Paint

        If _InsertOnlyMode Then
            ' Assegna una modalità di lista nascosta
            ListStyle = enListStyle.None

            ' Scambia la pulsantiera principale con quella dell'ok/cancel
            pnlButtons.Visible = False
            pnlOkCancel.Visible = True

            ' Ridimensiona la form
            Me.Size = Me.MinimumSize


        End If

    End Sub

#End Region

    ''' <summary>
    ''' Passes this grid to the event because handlers receive it ByRef.
    ''' </summary>
    Private Sub dgLista_CellFormatting(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles dgLista.CellFormatting
        RaiseEvent CellFormatting(dgLista, e)
    End Sub

    ''' <summary>
    ''' Closing raises FormClosed, which in insert-only mode runs the undo path.
    ''' </summary>
    Private Sub btnCancel_Click(sender As Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' OK reuses the whole save path, including its cancel check and the close on success.
    ''' </summary>
    Private Sub btnOk_Click(sender As Object, e As System.EventArgs) Handles btnOk.Click
        btnSave_Click(btnSave, New System.EventArgs)
    End Sub

    ''' <summary>
    ''' Starting the new record after Shown means OnNew handlers run on a loaded, visible form.
    ''' </summary>
    Private Sub frmAnagBase_Shown(sender As Object, e As System.EventArgs) Handles Me.Shown
        If _InsertOnlyMode Then
            btnNew_Click(btnNew, New System.EventArgs())
        End If

    End Sub

    ''' <summary>
    ''' Fills Panel2 with a diagonal gradient from its top-left to its bottom-right corner. Painting
    ''' is skipped while the form is resizing or when DisableBackground is set, and any exception
    ''' leaves the panel unpainted.
    ''' </summary>
    Private Sub ContentPanel_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs)
        If Not DisableBackground AndAlso Not Resizing Then
            Try

                Dim ClientSize As Size = New Size(SplitContainer1.Panel2.Width, SplitContainer1.Panel2.Height)
                ' Draws the standard form background
                Dim backBrush As New LinearGradientBrush(New Point(0, 0), New Point(ClientSize.Width, ClientSize.Height), Color.Gainsboro, Color.DarkGray)
                e.Graphics.FillRectangle(backBrush, 0, 0, ClientSize.Width, ClientSize.Height)
                backBrush.Dispose()

            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' Builds a floating panel with one checkbox per visible column, laid out two per row, with
    ''' every cell sized to the largest checkbox. The panel is added to the form first so AutoSize
    ''' checkboxes get their measured size.
    ''' </summary>
    Private Sub btnSearchEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchEdit.Click
        If dgLista.Columns.Count = 0 Then Exit Sub
        Dim hFilterPanel As New Panel
        hFilterPanel.BorderStyle = BorderStyle.FixedSingle
        ' visualizza il pannello sul form pima di calcolarne le dimensioni
        Me.Controls.Add(hFilterPanel)
        hFilterPanel.BringToFront()

        Dim lblHeader As New UCGradientLabel()
        lblHeader.Text = "Ricerca per..."
        lblHeader.Height = 20
        ' Riempie il pannello di controlli e ne definisce le dimensioni
        Dim cH As Integer = 0, cW As Integer = 0
        For Each col As DataGridViewColumn In dgLista.Columns
            If col.Visible Then
                Dim c As New SYCheckBox
                c.AutoSize = True
                c.UseVisualStyleBackColor = True
                c.Tag = col.DataPropertyName
                c.Text = col.HeaderText
                If SearchKeys.Contains(c.Tag) Then
                    c.Checked = True
                End If
                hFilterPanel.Controls.Add(c)
                If c.Width > cW Then cW = c.Width
                If c.Height > cH Then cH = c.Height
                AddHandler c.CheckedChanged, AddressOf ChkFilter_CheckedChanged
            End If
        Next
        ' Counted before the header is added, so Controls holds only checkboxes. Five visible
        ' columns give 2+1=3 rows, and with cH=17 the height is 20+3+20*3=83.
        Dim rowCount As Integer = hFilterPanel.Controls.Count \ 2
        rowCount += hFilterPanel.Controls.Count Mod 2
        Dim panHeight As Integer = lblHeader.Height + 3 + (3 + cH) * rowCount
        ' Two columns of the widest checkbox plus margins: with cW=100 the width is 3+103*2=209.
        Dim panWidth As Integer = 3 + (3 + cW) * 2


        'scrive i controlli sul pannello
        Dim k As Integer = 0
        For i As Integer = 0 To rowCount - 1
            hFilterPanel.Controls(k).Left = 3
            hFilterPanel.Controls(k).Top = lblHeader.Height + 3 + (cH + 3) * i
            hFilterPanel.Controls(k).TabIndex = k
            k += 1
            If hFilterPanel.Controls.Count > k Then
                hFilterPanel.Controls(k).Left = 3 + cW + 3
                hFilterPanel.Controls(k).Top = lblHeader.Height + 3 + (cH + 3) * i
                hFilterPanel.Controls(k).TabIndex = k
            End If
            k += 1
        Next
        hFilterPanel.Width = panWidth
        hFilterPanel.Height = panHeight
        'posiziona il pannello
        Dim p As Point = GetAbsoluteLocationOnForm(btnSearchEdit)
        p.X += btnSearchEdit.Width
        p.Y -= hFilterPanel.Height
        If p.X + hFilterPanel.Width > Me.Width Then p.X = Me.Width - hFilterPanel.Width
        If p.Y + hFilterPanel.Height > Me.Height Then p.Y = Me.Height - hFilterPanel.Height

        ' Adding the header last keeps Controls(0) as the first checkbox, which receives focus
        ' below.
        hFilterPanel.Controls.Add(lblHeader)
        lblHeader.Dock = DockStyle.Top

        hFilterPanel.Location = p

        ' Focus must start inside the panel so that Leave fires when the user clicks elsewhere.
        hFilterPanel.Controls(0).Focus()

        AddHandler hFilterPanel.Leave, AddressOf SearchPanel_Leave
    End Sub

    ''' <summary>
    ''' Removes and disposes the popup, then reapplies the filter with the chosen keys.
    ''' </summary>
    Protected Sub SearchPanel_Leave(sender As Object, e As EventArgs)
        Dim p As Panel = DirectCast(sender, Panel)
        p.Parent.Controls.Remove(p)
        p.Dispose()
        p = Nothing
        ApplyTxtFilter()
    End Sub
    ''' <summary>
    ''' Tag holds the column's DataPropertyName; the filter updates at once on each check.
    ''' Unchecking removes one occurrence.
    ''' </summary>
    Protected Sub ChkFilter_CheckedChanged(sender As Object, e As EventArgs)
        Dim chk As CheckBox = DirectCast(sender, CheckBox)
        If chk.Checked Then
            SearchKeys.Add(chk.Tag)
        Else
            SearchKeys.Remove(chk.Tag)
        End If
        ApplyTxtFilter()
    End Sub


    ''' <summary>
    ''' Draws a shadow shape offset 3 right and 4 down, then the main shape with a gradient fill and
    ''' a border. Shrinking rc by 4 leaves room for the shadow.
    ''' </summary>
    Private Sub pnlButtons_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles pnlButtons.Paint
        If Not Resizing Then

            ' Dichiarazione oggetti grafici

            e.Graphics.SmoothingMode = SmoothingMode.HighQuality

            Dim rc As Rectangle = New Rectangle(0, 0, pnlButtons.Width - 4, pnlButtons.Height - 4)
            Dim rcr As Rectangle = New Rectangle(rc.X + 3, rc.Y + 4, rc.Width, rc.Height)

            Dim pth As GraphicsPath = GetButtonsPanelShape(rcr, True)
            e.Graphics.FillPath(BRUSH_SHADOW, pth)
            pth.Dispose()

            ' The gradient brush is rebuilt for the current size on each paint and disposed at the
            ' end.
            pth = GetButtonsPanelShape(rc, False)

            ' Imposta il pennello di colore
            BRUSH_BACK = GetButtonsPanelGradient(rc)

            ' Imposta il fattore di blend per i sottocolori del gradiente in modo da ottenere una colorazione tipo il ribbon di office 2007
            Dim myFactors As Single() = {0.0F, 0.2F, 0.6F, 0.8F, 1.0F, 1.0F}
            Dim myPositions As Single() = {0.0F, 0.2F, 0.4F, 0.6F, 0.8F, 1.0F}
            Dim blend As New Blend()
            blend.Factors = myFactors
            blend.Positions = myPositions
            blend.Factors = myFactors

            e.Graphics.FillPath(BRUSH_BACK, pth)
            Using borderPen As New Pen(COLOR_BORDER)
                e.Graphics.DrawPath(borderPen, pth)
            End Using
            pth.Dispose()
            BRUSH_BACK.Dispose()

        End If
    End Sub

    ''' <summary>
    ''' Returns an open path: a curve from the top-left down to the bottom, pulled in 8 pixels, a
    ''' straight bottom edge, and a mirrored curve up to the top-right. ToTop adds vertical lines up
    ''' to y=-1 so the shadow reaches above the top edge. For a 200-wide rect, the bottom line runs
    ''' from x+8 to x+191.
    ''' </summary>
    Private Function GetButtonsPanelShape(ByVal rect As Rectangle, ByVal ToTop As Boolean) As Drawing2D.GraphicsPath
        ' Definisce in percorso della forma del formContainer in modo da usarlo poi sia per dipingere il riempimento che il bordo
        Dim pth As New GraphicsPath()

        If ToTop Then
            pth.AddLine(New Point(rect.X + 0, -1), New Point(rect.X + 0, rect.Y + 0))
        End If
        pth.AddBezier(New Point(rect.X + 0, rect.Y + 0), New Point(rect.X + 1, rect.Y + rect.Height * 0.6), New Point(rect.X + 3, rect.Y + rect.Height * 0.85), New Point(rect.X + 8, rect.Y + rect.Height))
        pth.AddLine(New Point(rect.X + 8, rect.Y + rect.Height), New Point(rect.X + rect.Width - 9, rect.Y + rect.Height))
        pth.AddBezier(New Point(rect.X + rect.Width - 9, rect.Y + rect.Height), New Point(rect.X + rect.Width - 4, rect.Y + rect.Height * 0.85), New Point(rect.X + rect.Width - 2, rect.Y + rect.Height * 0.6), New Point(rect.X + rect.Width - 1, rect.Y + 0))
        If ToTop Then
            pth.AddLine(New Point(rect.X + rect.Width - 1, rect.Y + 0), New Point(rect.X + rect.Width - 1, -1))
        End If

        Return pth
    End Function

    ''' <summary>
    ''' Vertical dark-to-light brush whose blend sets, at each position, how far toward the light
    ''' colour the gradient has gone; for example, at 40% of the height it is 0.6 of the way.
    ''' </summary>
    Private Function GetButtonsPanelGradient(ByVal BackRect As Rectangle) As Drawing2D.LinearGradientBrush
        ' Imposta il fattore di blend per i sottocolori del gradiente in modo da ottenere una colorazione tipo il ribbon di office 2007
        Dim myFactors As Single() = {0.0F, 0.2F, 0.6F, 0.8F, 1.0F, 1.0F}
        Dim myPositions As Single() = {0.0F, 0.2F, 0.4F, 0.6F, 0.8F, 1.0F}
        Dim blend As New Blend()
        blend.Factors = myFactors
        blend.Positions = myPositions
        blend.Factors = myFactors
        ' Definisce il background in dipendenza della forma
        Dim myBrush As New LinearGradientBrush(BackRect, COLOR_DARKBACK, COLOR_LIGHTBACK, LinearGradientMode.Vertical)
        myBrush.Blend = blend

        Return myBrush
    End Function

    ' Procedure e funzioni per la manipolazione della barra dei pulsanti

    Dim COLOR_DARKBACK As Color = Color.FromArgb(255, 177, 177, 177)
    Dim COLOR_LIGHTBACK As Color = Color.FromArgb(255, 237, 237, 237)
    Dim COLOR_BORDER As Color = Color.FromArgb(255, 122, 122, 122)
    Dim COLOR_SHADOW As Color = Color.FromArgb(40, 0, 0, 0)
    ''' <summary>
    ''' Created once and reused by every button-bar paint.
    ''' </summary>
    Dim BRUSH_SHADOW As SolidBrush = New SolidBrush(COLOR_SHADOW)
    ''' <summary>
    ''' Replaced on each paint by GetButtonsPanelGradient and disposed after use.
    ''' </summary>
    Dim BRUSH_BACK As Brush = Nothing
    ''' <summary>
    ''' True between ResizeBegin and ResizeEnd; both custom paint handlers skip drawing while it is
    ''' set.
    ''' </summary>
    Dim Resizing As Boolean = False


    Private Sub frmAnagBase_ResizeBegin(sender As Object, e As EventArgs) Handles Me.ResizeBegin
        Resizing = True

    End Sub

    ''' <summary>
    ''' Invalidate followed by Refresh repaints the form and its children at once, drawing what was
    ''' skipped during the resize.
    ''' </summary>
    Private Sub frmAnagBase_ResizeEnd(sender As Object, e As EventArgs) Handles Me.ResizeEnd
        Resizing = False
        Me.Invalidate()
        Me.Refresh()
    End Sub


#End Region

End Class
