' Builds the content of an EAN-13 barcode as an ordered list of entries, each a macro name or
' literal text, and shows a live preview of it. The entries are held twice in step: lstStructure
' shows each entry's description, and _usedMacros holds its raw name. The constructor that takes a
' string splits it on semicolons to restore the entries, and getValue joins them back the same
' way. Each add, remove or reorder ends with RefreshPreview, which rebuilds the digits and renders
' the barcode. Both lists must keep the same order, since removals and moves use one index for
' both.
Imports System.Data.SqlClient
Imports BarcodeLib.Barcode
Imports Macros

Public Class Dialog_EAN13
    Private Const MOVE_UP As Byte = 0
    Private Const MOVE_DOWN As Byte = 1
    Const SEPARATOR As Char = ";"c
    ''' <summary>
    ''' Row i of lstStructure and item i here always describe the same entry.
    ''' </summary>
    Dim _usedMacros As New List(Of String)

    Sub New()
        InitializeComponent()
        RefreshPreview()
    End Sub

    Sub New(ByVal DefaultValue As String)

        InitializeComponent()

        _usedMacros.Clear()
        ' Empty pieces are skipped, such as the last one after the trailing separator that
        ' getValue writes: "A;B;" gives "A", "B" and "".
        Dim tmp() As String = DefaultValue.Split(";")
        For Each element In tmp
            If element.Length > 0 Then
                AddUsedMacro(element)
            End If
        Next

        RefreshPreview()
    End Sub


    Private Sub RefreshLanguage()
        TranslateAll(Me)
    End Sub

    Private Function isUsedMacro(ByVal macroName As String)
        Return (_usedMacros.Contains(macroName))
    End Function

    Private Sub AddUsedMacro(ByVal m As Macros.Macro)
        If Not m Is Nothing Then
            AddUsedMacro(m.Name)
        End If
    End Sub

    ''' <summary>
    ''' The row shows the macro's description when MacroManager finds the macro, or else the name
    ''' itself, so literal text appears as typed.
    ''' </summary>
    Private Sub AddUsedMacro(ByVal macroName As String)

        Dim Description As String = macroName
        Dim refMacro As Macros.Macro = Macros.MacroManager.SearchMacro(macroName)

        If Not refMacro Is Nothing Then
            Description = refMacro.Description
        End If

        Dim item As New System.Windows.Forms.ListViewItem(Description)
        Me.lstStructure.Items.Add(item)
        _usedMacros.Add(macroName)

    End Sub


    Private Sub RemoveUsedMacro(ByVal index As Integer)
        Me.lstStructure.Items.RemoveAt(index)
        _usedMacros.RemoveAt(index)
    End Sub


    Private Sub MoveUsedMacro(ByVal Index As Integer, ByVal direction As Byte)
        Dim newIndex As Integer = -1

        Select Case direction
            Case MOVE_UP
                If Index > 0 Then
                    newIndex = Index - 1
                End If
            Case MOVE_DOWN
                ' This check lets newIndex reach Count, and the bound check on the row count below
                ' then rejects that case.
                If Index < _usedMacros.Count Then
                    newIndex = Index + 1
                End If
        End Select

        If Not newIndex = -1 Then
            If newIndex < lstStructure.Items.Count Then
                Dim refItem As System.Windows.Forms.ListViewItem = Me.lstStructure.Items(Index)
                Me.lstStructure.Items.RemoveAt(Index)
                Me.lstStructure.Items.Insert(newIndex, refItem)
                Dim item As String = _usedMacros(Index)
                _usedMacros.RemoveAt(Index)
                ' After RemoveAt the list is one item shorter, so a move onto the last row appends
                ' instead. With three entries, moving index 1 down leaves two, and newIndex 2
                ' takes the Add branch.
                If _usedMacros.Count > newIndex Then
                    _usedMacros.Insert(newIndex, item)
                Else
                    _usedMacros.Add(item)
                End If
            End If
        End If
    End Sub

    Private Sub RefreshPreview()
        Dim codeValue As String = String.Empty

        For Each Item In _usedMacros
            Dim refMacro As Macros.Macro = Macros.MacroManager.SearchMacro(Item)
            If Not refMacro Is Nothing Then
                codeValue += refMacro.DefaultValue
            Else
                codeValue += Item
            End If

        Next

        ' Short content is padded with zeros, so "4006381" becomes "400638100000". Longer content
        ' is not cut, and if Encode throws on it, the Catch branch takes over.
        codeValue = codeValue.PadRight(12, "0")

        Dim oldImage As Image = imgPreview.Image
        Using myBarcode = New BarcodeLib.Barcode
            myBarcode.Alignment = BarcodeLib.AlignmentPositions.CENTER
            myBarcode.IncludeLabel = True

            ' If encoding throws, an all-zero code is drawn in red instead, so the preview shows
            ' that the content could not be encoded.
            Try
                myBarcode.ForeColor = Color.Black
                imgPreview.Image = myBarcode.Encode(BarcodeLib.TYPE.EAN13, codeValue, imgPreview.Width - 10, imgPreview.Height - 10)
            Catch ex As Exception
                myBarcode.ForeColor = Color.Red
                imgPreview.Image = myBarcode.Encode(BarcodeLib.TYPE.EAN13, "000000000000", imgPreview.Width - 10, imgPreview.Height - 10)
            End Try
        End Using
        ' The old image is disposed only after the control holds the new one.
        If oldImage IsNot Nothing AndAlso oldImage IsNot imgPreview.Image Then
            oldImage.Dispose()
        End If
    End Sub

    Public Function getValue() As String
        Dim result As String = String.Empty
        For Each Item In _usedMacros
            ' Every entry is followed by the separator, so "A" and "B" give "A;B;".
            result &= Item & SEPARATOR
        Next

        Return result
    End Function

    Private Sub DialogAI_Load(sender As Object, e As EventArgs) Handles Me.Load
        RefreshLanguage()
    End Sub

    Private Sub imgMoveUp_Click(sender As Object, e As EventArgs) Handles btnMoveDown.Click, btnMoveUp.Click
        Dim atLeastOneChanged As Boolean = False
        Dim refItemList As New List(Of ListViewItem)
        For Each IT As ListViewItem In lstStructure.SelectedItems
            refItemList.Add(IT)
            atLeastOneChanged = True
        Next

        ' 255 matches neither move case, so any other sender moves nothing.
        Dim direction As Byte = 255
        If sender.Equals(btnMoveUp) Then
            direction = MOVE_UP
        ElseIf (sender.Equals(btnMoveDown)) Then
            direction = MOVE_DOWN
            ' Moving down handles the lowest selected rows first, so rows don't move into places
            ' that other selected rows have not yet left.
            refItemList.Reverse()
        End If

        ' A selected row at the edge stays, and the edge then moves one row inward for the next one.
        Dim edgeIndex As Integer = If(direction = MOVE_DOWN, lstStructure.Items.Count - 1, 0)
        For Each SelectedItem As ListViewItem In refItemList
            ' The index is read again on each pass because earlier moves shift the rows.
            Dim SelectedIndex As Integer = Me.lstStructure.Items.IndexOf(SelectedItem)
            If SelectedIndex = edgeIndex Then
                edgeIndex += If(direction = MOVE_DOWN, -1, 1)
            Else
                MoveUsedMacro(SelectedIndex, direction)
            End If

        Next

        If atLeastOneChanged Then
            RefreshPreview()
            Me.lstStructure.Focus()
        End If
    End Sub

    Private Sub imgRemoveUsed_Click(sender As Object, e As EventArgs) Handles btnRemoveUsedAI.Click

        Dim atLeastOneChanged As Boolean = False


        If lstStructure.SelectedIndices.Count > 0 Then

            For Each SelectedItem As ListViewItem In lstStructure.SelectedItems
                Dim SelectedIndex As Integer = Me.lstStructure.Items.IndexOf(SelectedItem)
                ' RemoveUsedMacro drops the row and the name at the same index, which keeps the
                ' two lists in step.
                RemoveUsedMacro(SelectedIndex)

            Next
            atLeastOneChanged = True
        End If

        If atLeastOneChanged Then
            RefreshPreview()
        End If
    End Sub

    Private Sub lstStructure_KeyUp(sender As Object, e As KeyEventArgs) Handles lstStructure.KeyUp
        If e.KeyCode = Keys.Delete Then
            ' The Delete key reuses the remove handler, which never reads its event argument, so
            ' Nothing is passed for it.
            imgRemoveUsed_Click(sender, Nothing)
        End If
    End Sub

    Private Sub btnAddText_Click(sender As Object, e As EventArgs) Handles btnAddText.Click
        ' Blank input, and the empty string that InputBox returns on cancel, adds nothing.
        Dim txtValue As String = InputBox(MultiLanguage("SVG032", "Text"), , ).Trim
        If txtValue.Length > 0 Then
            AddUsedMacro(txtValue)
            RefreshPreview()
        End If
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' Setting DialogResult closes the dialog when it is shown modally.
        Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
    End Sub

    Private Sub UcMacros1_NodeDoubleClick(sender As TreeNode, nodeMacro As Macro) Handles UcMacros1.NodeDoubleClick
        ' The Macro overload ignores Nothing and otherwise adds the entry by the macro's name.
        AddUsedMacro(nodeMacro)
        RefreshPreview()
    End Sub
End Class
