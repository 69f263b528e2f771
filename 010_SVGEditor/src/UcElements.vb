''' <summary>
''' Shows the sub-elements of an SVG document as a stacked list of UcElementItem controls in
''' flpElements, and keeps the selection as a separate list of element IDs. Each new item is
''' inserted at child index 0, so the panel's child order runs opposite to ElementsList. Clicks, the
''' context menu and the up/down images change selection or child order through SelectElement,
''' DeselectElement and MoveElement. RefreshSelection pushes each change back to the items, and the
''' declared events report it to the host. Because selection lives only in the ID list, it survives
''' EditElement re-creating an item and is not cleared by ClearLayout or LoadSVG.
''' </summary>
<System.ComponentModel.DefaultEvent("ElementSelectedChanged")> _
Public Class UcElements

    ''' <summary>
    ''' IDs are stored exactly as element.ID returns them. SelectElement matches its argument
    ''' case-insensitively and trimmed, but isSelected compares exactly, so callers should pass the
    ''' stored ID.
    ''' </summary>
    Private _selectedElements As New List(Of String)

    Public ReadOnly Property ElementsList As List(Of SvgElement)
        Get
            Dim list As New List(Of SvgElement)
            ' Walks the children from the last index to the first. AddElementLayout puts each new
            ' item at index 0, so this yields insertion order: loading A, B, C leaves C at index 0
            ' and returns A, B, C. The cast on the next line assumes every child is a
            ' UcElementItem.
            For i As Integer = flpElements.Controls.Count - 1 To 0 Step -1
                Dim item As UcElementItem = flpElements.Controls(i)
                list.Add(item.Element)
            Next
            Return list
        End Get
    End Property

    Public ReadOnly Property SelectedIDs As String()
        Get
            ' Callers get a new array, which does not follow later selection changes.
            Return _selectedElements.ToArray
        End Get
    End Property

#Region "ctor"
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub
#End Region

#Region "Methods"

#Region "Governance"

    Public Sub RefreshLayout()
        RefreshSelection()
    End Sub

    Public Sub LoadSVG(svg As SVGDocument)
        ' Layout is suspended for the bulk add. ClearLayout disposes the old items, but the
        ' selected IDs are kept and reapplied to matching new items in AddElementLayout.
        Me.flpElements.SuspendLayout()
        ClearLayout()

        For Each element As SvgElement In svg.SubElements
            AddElement(element)
        Next
        Me.flpElements.ResumeLayout()
    End Sub

    Public Sub DeselectAll()
        _selectedElements.Clear()
        RefreshLayout()
    End Sub

    Public Sub SelectElement(ByVal id As String)
        For Each element As SvgElement In Me.ElementsList
            ' The ID is matched ignoring case and surrounding spaces, while the stored ID keeps
            ' the element's own spelling.
            If element.ID.ToUpper.Trim = id.ToUpper.Trim Then
                ' solo se nn è già selezionata
                If Not _selectedElements.Contains(element.ID) Then
                    _selectedElements.Add(element.ID)
                    ' The event fires only when the ID is newly added. The refresh below runs
                    ' either way.
                    RaiseEvent ElementSelectedChanged(Me)
                End If
                RefreshLayout()
                Exit For
            End If
        Next
    End Sub

    Public Sub DeselectElement(ByVal id As String)
        For Each element As SvgElement In Me.ElementsList
            If element.ID.ToUpper.Trim = id.ToUpper.Trim Then
                If Not _selectedElements.Contains(element.ID) Then
                    _selectedElements.Add(element.ID)
                End If
                ' The ID is absent afterwards whatever its prior state. Unlike SelectElement, this
                ' raises no ElementSelectedChanged.
                _selectedElements.Remove(element.ID)
                RefreshLayout()
                Exit For
            End If
        Next
    End Sub

    Public Function isSelected(ByVal id As String) As Boolean
        ' This is an exact, case-sensitive comparison against the stored IDs.
        Return _selectedElements.Contains(id)
    End Function

    ''' <summary>
    ''' Returns the first case-insensitive, trimmed ID match, or Nothing if no item matches.
    ''' </summary>
    Public Function getElement(ByVal id As String) As SvgElement
        Dim selectedElm As SvgElement = Nothing
        For Each element As SvgElement In Me.ElementsList
            If element.ID.ToUpper.Trim = id.ToUpper.Trim Then
                selectedElm = element
                Exit For
            End If
        Next
        Return selectedElm
    End Function

#End Region


#Region "Layout"

    Public Sub ClearLayout()
        ' The loop runs backwards because disposing a child removes it from Controls, which shifts
        ' the higher indexes.
        For i As Integer = Me.flpElements.Controls.Count - 1 To 0 Step -1
            Me.flpElements.Controls(i).Dispose()
        Next
        Me.flpElements.Controls.Clear()
    End Sub

    Private Sub AddElementLayout(ByVal element As SvgElement)
        ' An element whose exact ID is already listed is ignored without an event, but the counter
        ' below is still refreshed.
        If getElementIndex(element) < 0 Then
            Dim item As New UcElementItem(element)
            AddHandler item.Click, AddressOf itemElement_Click
            AddHandler item.DoubleClick, AddressOf itemElement_Click
            AddHandler item.ElementDeleted, AddressOf itemElement_ElementDeleted
            ' Routing item presses to the panel handler records the position even when the
            ' right-click lands on an item, so the context menu can find it.
            AddHandler item.MouseDown, AddressOf flpElements_MouseDown

            item.AllowDrop = True
            item.ContextMenuStrip = ContextMenuStrip1
            ' The width is fixed once at creation, as the panel width minus 25.
            item.Width = Me.flpElements.Width - 25
            item.Selected = Me.isSelected(element.ID)
            Me.flpElements.Controls.Add(item)
            ' Index 0 is the newest item, which is also the last entry of ElementsList.
            Me.flpElements.Controls.SetChildIndex(item, 0)

            RaiseEvent ElementAdded(Me, element)
        End If

        lblCounter.Text = Me.ElementsList.Count
    End Sub

    Private Sub RemoveElementLayout(ByVal element As SvgElement)
        If element IsNot Nothing Then
            For Each item As UcElementItem In Me.flpElements.Controls
                ' Items are matched by Equals on the element, not by ID as getElementIndex does.
                If item.Element.Equals(element) Then
                    Me.flpElements.Controls.Remove(item)
                    RaiseEvent ElementRemoved(Me, element)
                    item.Dispose()
                End If
            Next

            ' Drops the removed element's ID so selection does not refer to a missing item.
            If isSelected(element.ID) Then DeselectElement(element.ID)
        End If
        lblCounter.Text = Me.ElementsList.Count
    End Sub

    Private Sub RefreshSelection()
        For Each item As UcElementItem In Me.flpElements.Controls
            item.Selected = Me.isSelected(item.Element.ID)
            item.RefreshLayout()
        Next
    End Sub

#Region "Governance"

    Public Sub AddElement(ByVal element As SvgElement)
        AddElementLayout(element)
    End Sub

    Public Sub RemoveElement(ByVal id As String)
        ' If no ID matches, Nothing is passed on and only the counter is refreshed.
        Dim selectedElm As SvgElement = getElement(id)
        RemoveElementLayout(selectedElm)
    End Sub

    ''' <summary>
    ''' Returns the child index of the first exact ID match, or -1 if there is none.
    ''' </summary>
    Public Function getElementIndex(ByVal element As SvgElement) As Integer
        Dim index As Integer = -1
        For Each item As UcElementItem In flpElements.Controls
            If item.Element.ID = element.ID Then
                index = Me.flpElements.Controls.IndexOf(item)
                Exit For
            End If
        Next
        Return index
    End Function

    Private Function getElementItem(ByVal element As SvgElement) As UcElementItem
        Dim selectedItem As UcElementItem = Nothing
        For Each item As UcElementItem In flpElements.Controls
            If item.Element.Equals(element) Then
                selectedItem = item
                Exit For
            End If
        Next
        Return selectedItem
    End Function

    ''' <summary>
    ''' The item is re-created to show the new element. The new item lands at index 0 and is then
    ''' moved back; for example, an item at index 3 is removed, re-added at 0 and moved to 3, and
    ''' ElementMoved reports movedUp as False since 3 is not below 0. Selection is restored before
    ''' the move.
    ''' </summary>
    Public Sub EditElement(ByVal element As SvgElement)
        Dim index As Integer = getElementIndex(element)
        If index >= 0 Then
            ' renew item
            Dim item As UcElementItem = flpElements.Controls(index)
            Dim wasSelected As Boolean = isSelected(item.Element.ID)
            RemoveElement(item.Element.ID)
            AddElement(element)
            If wasSelected Then SelectElement(element.ID)

            ' move
            MoveElement(flpElements.Controls(0), index)
        End If
    End Sub

    Public Sub MoveElement(ByVal item As UcElementItem, ByVal newIndex As Integer)
        Dim oldIndex As Integer = Me.flpElements.Controls.GetChildIndex(item)
        Me.flpElements.Controls.SetChildIndex(item, newIndex)
        ' movedUp is True when the item gets a lower index, closer to index 0. For example, moving
        ' from 4 to 2 gives True.
        RaiseEvent ElementMoved(Me, item.Element, newIndex < oldIndex)
    End Sub

    Public Sub MoveUp(ByVal element As SvgElement)
        Dim selectedItem As UcElementItem = Me.getElementItem(element)
        If selectedItem IsNot Nothing Then
            Dim index As Integer = Me.getElementIndex(element)
            ' An item already at index 0 stays where it is.
            If index > 0 Then
                MoveElement(selectedItem, index - 1)
            End If
        End If
    End Sub

    Public Sub MoveDown(ByVal element As SvgElement)
        Dim selectedItem As UcElementItem = Me.getElementItem(element)
        If selectedItem IsNot Nothing Then
            Dim index As Integer = Me.getElementIndex(element)
            If index < Me.flpElements.Controls.Count - 1 Then
                MoveElement(selectedItem, index + 1)
            End If
        End If
    End Sub

    Public Sub MoveBringToFront(ByVal element As SvgElement)
        Dim selectedItem As UcElementItem = Me.getElementItem(element)
        If selectedItem IsNot Nothing Then
            Dim index As Integer = Me.getElementIndex(element)
            If index > 0 Then
                MoveElement(selectedItem, 0)
            End If

        End If
    End Sub

    Public Sub MoveSendToBack(ByVal element As SvgElement)
        Dim selectedItem As UcElementItem = Me.getElementItem(element)
        If selectedItem IsNot Nothing Then
            Dim index As Integer = Me.getElementIndex(element)
            If index < Me.flpElements.Controls.Count - 1 Then
                ' Count is passed as the target index, so ElementMoved always reports movedUp as
                ' False here.
                MoveElement(selectedItem, Me.flpElements.Controls.Count)
            End If
        End If
    End Sub

#End Region

#End Region

#End Region


    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()

        DoubleBuffered = True
        ' These styles are applied once the handle exists, to cut flicker during repaints.
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint Or ControlStyles.SupportsTransparentBackColor, True)

        Me.UpdateStyles()
    End Sub

    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            ' An extra extended window style bit is added only on OS version 6.1 or later. Older
            ' systems get the base parameters unchanged.
            If Environment.OSVersion.Version >= New Version(6, 1) Then
                Dim Params As CreateParams = MyBase.CreateParams
                Params.ExStyle = Params.ExStyle Or 33554432
                Return Params
            Else
                Return MyBase.CreateParams
            End If
        End Get
    End Property

    Public Event ElementAdded(sender As UcElements, ByVal newElement As SvgElement)
    Public Event ElementRemoved(sender As UcElements, ByVal deletedElement As SvgElement)
    Public Event ElementSelectedChanged(sender As UcElements)
    Public Event ElementMoved(sender As UcElements, ByVal movedElement As SvgElement, ByVal movedUp As Boolean)
    Public Event ElementClick(sender As UcElements, ByVal element As SvgElement)

#Region "EventsHandler"
    Private Sub itemElement_Click(sender As Object, e As EventArgs)
        Dim element As SvgElement = CType(sender, UcElementItem).Element
        ' Unless Keyboard.isPressed_CTRL is true, a click first clears the selection, so a plain
        ' click selects one item and a Ctrl-click adds to the selection.
        If Not Keyboard.isPressed_CTRL Then DeselectAll()
        SelectElement(element.ID)
        RaiseEvent ElementClick(Me, element)
    End Sub

    Private Sub itemElement_ElementDeleted(sender As UcElementItem, element As SvgElement)
        ' Handles an item's own delete request by removing it through the normal ID path, which
        ' also deselects it.
        RemoveElement(element.ID)
    End Sub

    Private _mouseDown As Boolean = False
    ''' <summary>
    ''' Set by flpElements_MouseDown in the panel's coordinates and read when the context menu
    ''' opens, so a press must come before the menu opens.
    ''' </summary>
    Private _mouseDownPosition As New Point(0, 0)
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' should always contain element in current position
        Dim item As UcElementItem = Me.flpElements.GetChildAtPoint(_mouseDownPosition)
        ' The menu opens only over an item. That item is selected first, so the move commands act
        ' on it.
        If item IsNot Nothing Then
            If Not Keyboard.isPressed_CTRL Then DeselectAll()
            SelectElement(item.Element.ID)
            e.Cancel = False
        Else
            e.Cancel = True
        End If

    End Sub

    Private Sub MoveUpToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveUpToolStripMenuItem.Click
        ' The menu entries reuse the image handlers, which ignore their sender and arguments.
        imgUp_Click(Me, Nothing)
    End Sub

    Private Sub MoveDownToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MoveDownToolStripMenuItem.Click
        imgDown_Click(Me, Nothing)
    End Sub

    Private Sub imgDown_Click(sender As Object, e As EventArgs) Handles imgDown.Click, imgDown.DoubleClick
        ' Each selected element moves one step, one after another, starting from the bottom.
        For i As Integer = flpElements.Controls.Count - 1 To 0 Step -1
            ' A moved item lands at i+1, which the loop has already passed, so each item moves
            ' once. For example, with items at 1 and 2 of four selected, i=2 goes to 3 and then
            ' i=1 goes to 2.
            Dim element As SvgElement = CType(flpElements.Controls(i), UcElementItem).Element
            If isSelected(element.ID) Then MoveDown(element)
        Next
    End Sub

    Private Sub imgUp_Click(sender As Object, e As EventArgs) Handles imgUp.Click, imgUp.DoubleClick
        ' A moved item lands at i-1, which has already been visited. For example, with items at 2
        ' and 3 selected, i=2 goes to 1 and then i=3 goes to 2.
        For i As Integer = 0 To flpElements.Controls.Count - 1
            Dim element As SvgElement = CType(flpElements.Controls(i), UcElementItem).Element
            If isSelected(element.ID) Then MoveUp(element)
        Next
    End Sub

    Private Sub flpElements_MouseDown(sender As Object, e As MouseEventArgs) Handles flpElements.MouseDown
        Dim pt As Point = Cursor.Position
        ' X is fixed at the panel's left edge. Y is converted from the screen cursor to a position
        ' relative to the panel's top for GetChildAtPoint.
        _mouseDownPosition = New Point(flpElements.Left, pt.Y - PointToScreen(flpElements.Location).Y)
    End Sub

#End Region

End Class
