' Lets the user build an ordered list of AI entries by moving them from the list of available
' files (lstAllAI) into a panel of UcAI controls (flpUsedAI), and previews their concatenated
' values as a CODE128 barcode. _usedAI must stay index-aligned with flpUsedAI.Controls, so every
' add, remove and move updates both in the same order. After a change, RefreshPreview redraws the
' barcode and LoadAI rebuilds the available list without the entries already used. getValue
' returns the entries in panel order.
Imports System.IO
Imports BarcodeLib

Public Class DialogAI

    Private Const MOVE_UP As Byte = 0
    Private Const MOVE_DOWN As Byte = 1

#Region "Property"
    ''' <summary>
    ''' Holds the entries in the same order as the UcAI controls in flpUsedAI. MoveUsedAI and
    ''' RemoveUsedAI use one index for both.
    ''' </summary>
    Private _usedAI As List(Of AI) = New List(Of AI)
#End Region

#Region "Constructors"
    Public Sub New()

        'Questa chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        LoadAI()
        RefreshPreview()

    End Sub

    ''' <summary>
    ''' Split drops the "(" delimiter, so it is added back to each piece. For example,
    ''' "(01)123(10)AB" splits into "", "01)123" and "10)AB". The empty piece is skipped, and the
    ''' other two are loaded as "(01)123" and "(10)AB". Pieces whose loaded Code is blank are
    ''' dropped.
    ''' </summary>
    Public Sub New(ByVal DefaultValue As String)

        'Questa chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

        'Imposto i valori di default al controllo
        _usedAI.Clear()

        ' Carico i valori di AI selezionati
        For Each s As String In DefaultValue.Split("("c)
            If s.Trim.Length > 0 Then
                Dim itemAI As AI = AI.Load("(" & s)
                If itemAI.Code.Trim.Length > 0 Then
                    AddUsedAI(itemAI)
                End If
            End If
        Next

        ' Runs after the defaults are added, so the entries already used are left out of the
        ' available list.
        LoadAI()
        RefreshPreview()

    End Sub
#End Region

#Region "Methods"

    Private Sub RefreshLanguage()
        ' Traduzione automatica dei controlli
        DictionaryLanguage.TranslateAll(Me)
    End Sub

    Private Sub LoadAI()

        ' Legge tutti i file AI presenti e aggiunge alla lista solo quelli non originali
        lstAllAI.Items.Clear()

        ' Replace removes every "AI" in the file name, not only the prefix. For example,
        ' "AI01.txt" gives "01".
        For Each file As String In IO.Directory.GetFiles(FontManager.FolderAI, "AI*.txt")
            Dim FontName As String = Path.GetFileNameWithoutExtension(file).Replace("AI", "")
            Dim itemAI As New AI(FontName)

            ' Skips entries already in use, as judged by Contains on the AI type.
            If _usedAI.Contains(itemAI) Then
                Continue For
            End If

            Dim lviAvail As New ListViewItem(itemAI.Code)
            lviAvail.Tag = itemAI
            lstAllAI.Items.Add(lviAvail)
        Next

        lstAllAI.Focus()

    End Sub

    Private Sub AddUsedAI(ByVal ai As AI)

        ' Assegno il nuovo criterio
        Dim nuovoCriterio As New UcAI
        AddHandler nuovoCriterio.ExampleChanged, New UcAI.ExampleChangedEventHandler(AddressOf UcAI_ExampleChanged)
        nuovoCriterio.CodeAI = ai
        nuovoCriterio.Width = flpUsedAI.Width - 25
        flpUsedAI.Controls.Add(nuovoCriterio)
        ' The entry is added to the list right after its control is added to the panel, which
        ' keeps both at the same index.
        _usedAI.Add(ai)

        ' Deseleziono le AI nella lista di cui ho fatto l'aggiunta
        For Each item As ListViewItem In lstAllAI.Items
            If (CType(item.Tag, AI).Code = ai.Code) Then
                item.Selected = False
            End If
        Next

    End Sub

    ''' <summary>
    ''' The index must be valid in both flpUsedAI.Controls and _usedAI. The handler is detached
    ''' before Dispose, so the disposed control can no longer trigger a preview refresh.
    ''' </summary>
    Private Sub RemoveUsedAI(ByVal index As Integer)

        ' Rimuove anche dalla collezione
        Dim removed As UcAI = CType(flpUsedAI.Controls.Item(index), UcAI)
        flpUsedAI.Controls.RemoveAt(index)
        _usedAI.RemoveAt(index)
        RemoveHandler removed.ExampleChanged, AddressOf UcAI_ExampleChanged
        removed.Dispose()

    End Sub

    ''' <summary>
    ''' Moves one entry a single step. It does nothing if the entry is at an edge or if its
    ''' neighbour is also checked. For example, with entries 0 and 1 both checked, moving up leaves
    ''' both in place, because entry 0 is at the top and entry 1 is blocked by a checked neighbour.
    ''' A checked block therefore keeps its order.
    ''' </summary>
    Private Sub MoveUsedAI(ByVal Index As Integer, ByVal direction As Byte)

        Dim newIndex As Integer = -1

        Select Case direction
            Case MOVE_UP
                If Index > 0 AndAlso Not CType(flpUsedAI.Controls.Item(Index - 1), UcAI).Checked Then newIndex = Index - 1
            Case MOVE_DOWN
                If Index < _usedAI.Count - 1 AndAlso Not CType(flpUsedAI.Controls.Item(Index + 1), UcAI).Checked Then newIndex = Index + 1
        End Select
        If newIndex = -1 Then Exit Sub

        ' Sposto grafico
        Dim iAI As UcAI
        iAI = CType(flpUsedAI.Controls.Item(Index), UcAI)
        flpUsedAI.Controls.SetChildIndex(iAI, newIndex)

        ' Sposto collezione
        Dim itemAI As AI
        itemAI = _usedAI(Index)
        _usedAI.RemoveAt(Index)
        ' After RemoveAt the count is one smaller. For example, with 3 entries, moving index 1
        ' down gives newIndex 2, but only 2 entries remain, so the entry is appended at the end.
        If (_usedAI.Count > newIndex) Then
            _usedAI.Insert(newIndex, itemAI)
        Else
            _usedAI.Add(itemAI)
        End If

    End Sub

    Private Sub RefreshPreview()
        Dim data As String = String.Empty
        Dim fullcode As String = String.Empty

        ' Only the values are concatenated for the barcode data, with no codes in between.
        For Each ai As AI In _usedAI
            data &= ai.Value
            fullcode &= String.Format("({0}){1}", ai.Code, ai.Value)
        Next

        Using b As New BarcodeLib.Barcode
            b.Alignment = BarcodeLib.AlignmentPositions.CENTER

            b.IncludeLabel = True
            Dim oldImage As Image = imgPreview.Image
            Try
                b.ForeColor = Color.Black
                ' If encoding fails, the Catch block encodes a shortened or placeholder text
                ' instead.
                imgPreview.Image = b.Encode(TYPE.CODE128, data.ToUpper, imgPreview.Width - 10, imgPreview.Height - 10)
                Debug.WriteLine(data.Length)
            Catch ex As Exception
                ' Empty data becomes "000". Data longer than 30 characters is cut to 27 characters
                ' plus "...", which is 30 in total. The red colour marks this fallback image.
                If data.Length = 0 Then data = "000"
                If data.Length > 30 Then data = data.Substring(0, 27) & "..."
                b.ForeColor = Color.Red
                imgPreview.Image = b.Encode(TYPE.CODE128, data.ToUpper, imgPreview.Width - 10, imgPreview.Height - 10)
            End Try
            ' The previous image is disposed only after the new one has been assigned to the
            ' control.
            If oldImage IsNot Nothing Then oldImage.Dispose()
        End Using

    End Sub

    ''' <summary>
    ''' Joins each entry's ToString in panel order, with no separator.
    ''' </summary>
    Public Function getValue() As String
        Dim retValue As String = String.Empty

        For Each ai As AI In _usedAI
            retValue &= ai.ToString
        Next

        Return retValue
    End Function
#End Region

    Private Sub DialogAI_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshLanguage()
    End Sub

    ''' <summary>
    ''' Handles both Click and DoubleClick. LoadAI runs even when nothing is selected and rebuilds
    ''' the available list.
    ''' </summary>
    Private Sub imgAddUsed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddAI.Click, btnAddAI.DoubleClick
        If lstAllAI.SelectedItems.Count > 0 Then
            For Each item As ListViewItem In lstAllAI.SelectedItems
                Dim ai As AI = CType(item.Tag, AI)
                AddUsedAI(ai)
            Next
            RefreshPreview()
        End If
        LoadAI()
    End Sub

    ''' <summary>
    ''' Serves both move buttons. Checked controls are gathered in panel order. For moving down, the
    ''' list is reversed so the lowest entry moves first and frees the slot below the ones above it.
    ''' </summary>
    Private Sub imgMoveUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMoveUp.Click, btnMoveDown.Click
        Dim modified As Boolean = False
        Dim items As New List(Of UcAI)

        ' Cerco criteri selezionati
        For Each item As UcAI In flpUsedAI.Controls
            If item.Checked Then
                items.Add(item)
                modified = True
            End If
        Next

        ' If the sender is neither button, direction stays 255. MoveUsedAI then matches no case
        ' and moves nothing.
        Dim direction As Byte = 255
        If sender.Equals(btnMoveUp) Then
            direction = MOVE_UP
        ElseIf sender.Equals(btnMoveDown) Then
            direction = MOVE_DOWN
            items.Reverse()
        End If

        For Each item As UcAI In items
            ' The index is read again for each entry, because earlier moves shift positions.
            Dim index As Integer = flpUsedAI.Controls.IndexOf(item)
            MoveUsedAI(index, direction)
        Next

        If modified Then RefreshPreview()
    End Sub

    Private Sub imgRemoveUsed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRemoveUsedAI.Click
        Dim modified As Boolean = False
        ' Controls are gathered first and removed afterwards, so flpUsedAI.Controls is not changed
        ' while it is being enumerated.
        Dim toRemove As New List(Of UcAI)

        ' Cerco criteri selezionati
        For Each item As UcAI In flpUsedAI.Controls
            If item.Checked Then
                toRemove.Add(item)
                modified = True
            End If
        Next

        For Each item As UcAI In toRemove
            ' The index is looked up for each control, because each removal shifts the indexes of
            ' the controls after it.
            Dim index As Integer = flpUsedAI.Controls.IndexOf(item)
            RemoveUsedAI(index)
        Next

        If modified Then
            RefreshPreview()
            LoadAI()
        End If

    End Sub

    Private Sub UcAI_ExampleChanged(ByVal sender As UcAI, ByVal ai As AI)
        RefreshPreview()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.DialogResult = DialogResult.Cancel
    End Sub

    Private Sub lstAllAI_ItemDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles lstAllAI.ItemDrag

        'selectedItems is an array to save all selected items
        Dim selectedItems(lstAllAI.SelectedItems.Count - 1) As ListViewItem

        If selectedItems.Length > 0 Then
            'Add selected items to array
            For i As Integer = 0 To lstAllAI.SelectedItems.Count - 1
                selectedItems(i) = lstAllAI.SelectedItems(i)
            Next

            'Initiates copy(drop) IMPORTANT
            lstAllAI.DoDragDrop(New DataObject("System.Windows.Forms.ListViewItem()", selectedItems), DragDropEffects.Copy)
        End If

    End Sub

    ''' <summary>
    ''' Dropped items are added in array order. The available list and the preview are refreshed
    ''' only when at least one item was dropped.
    ''' </summary>
    Private Sub flpUsedAI_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles flpUsedAI.DragDrop

        'check if your dragdrop object contains selected item of listview
        If e.Data.GetDataPresent("System.Windows.Forms.ListViewItem()") Then
            Dim selectedItems As ListViewItem() = CType(e.Data.GetData("System.Windows.Forms.ListViewItem()"), ListViewItem())

            For i As Integer = 0 To selectedItems.Length - 1
                Dim ai As AI = CType(selectedItems(i).Tag, AI)
                AddUsedAI(ai)
            Next

            If (selectedItems.Length > 0) Then
                LoadAI()
                RefreshPreview()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Only data in the ListViewItem array format started by lstAllAI_ItemDrag is accepted.
    ''' </summary>
    Private Sub flpUsedAI_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles flpUsedAI.DragEnter
        If e.Data.GetDataPresent("System.Windows.Forms.ListViewItem()") Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

End Class
