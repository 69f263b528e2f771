' Translates the text of a form's controls, tool strip items and context menus from a shared
' tag-to-text dictionary. A text stays unchanged when its tag has no entry. TranslateAll handles
' the root control, then walks the control tree depth first. Tool strips and drop-down menus are
' walked item by item, translating children before their parent. The dictionary starts empty, so
' LoadDictionary must run first for any text to change.
Option Explicit On
Option Strict On

Public Module DictionaryLanguage

    Private _dictionary As Dictionary(Of String, String) = New Dictionary(Of String, String)

    ReadOnly Property Dictionary() As Dictionary(Of String, String)
        Get
            Return _dictionary
        End Get
    End Property

    ''' <summary>
    ''' Replaces the shared dictionary with the caller's instance rather than merging; passing
    ''' Nothing keeps the current one.
    ''' </summary>
    Public Sub LoadDictionary(words As Dictionary(Of String, String))
        If _dictionary Is Nothing Then _dictionary = New Dictionary(Of String, String)
        If words IsNot Nothing Then _dictionary = words
    End Sub

    ''' <summary>
    ''' Falls back to defaultValue when tag is Nothing or not found (an empty text when that is
    ''' Nothing too, as a separator's text is under Mono). The literal sequences \r, \n and \t
    ''' become real control characters, so "A\nB" yields two lines.
    ''' </summary>
    Public Function MultiLanguage(tag As String, defaultValue As String) As Object
        Dim itm As String = String.Empty

        ' The Then branch is empty because on a hit TryGetValue has already put the translation
        ' into itm.
        If tag IsNot Nothing AndAlso _dictionary.TryGetValue(tag, itm) Then
        Else
            itm = If(defaultValue, String.Empty)
        End If

        Return itm.Replace("\r", vbCr).Replace("\n", vbLf).Replace("\t", vbTab)
    End Function

    Public Sub TranslateAll(ctrl As Control)
        ' CStr of a Nothing tag gives Nothing, so an untagged root keeps its own text through the
        ' default value.
        ctrl.Text = CStr(MultiLanguage(CStr(ctrl.Tag), ctrl.Text.ToString))
        GetVisualTreeInfo(ctrl)
    End Sub

    Private Sub GetVisualTreeInfo(element As Control)
        If element Is Nothing Then
            Throw New ArgumentNullException([String].Format("Element {0} is null !", element.ToString()))
        End If
        GetControlsList(element)
    End Sub

    ''' <summary>
    ''' Controls with a blank tag, or without a Text property, keep their text. The tool strip
    ''' items, context menu and child controls of every control are still visited, whatever its tag.
    ''' </summary>
    Private Sub GetControlsList(control As Control)
        Dim i As Integer
        Dim _count As Integer

        '-----------------------
        _count = control.Controls.Count

        For i = 0 To _count - 1

            Dim itm As Control = control.Controls.Item(i)
            Dim ptag As String = PropertyManager.getProperty(itm, "Tag")

            If ptag.Trim.Length > 0 Then
                Dim txt As String = String.Empty
                If PropertyManager.HasProperty(itm, "Text") Then

                    txt = CStr(MultiLanguage(ptag, PropertyManager.getProperty(itm, "Text")))
                    PropertyManager.setProperty(itm, "Text", txt)

                End If
            End If

            '----------------------------------------------------
            If Not TypeOf itm Is ToolStrip AndAlso Not TypeOf itm Is MenuStrip AndAlso Not TypeOf itm Is ContextMenuStrip Then
            Else

                ' MenuStrip and ContextMenuStrip both derive from ToolStrip, so this cast covers
                ' all three types tested above.
                Dim ptoolstrip As ToolStrip = CType(itm, ToolStrip)
                For Each ptoolstripItem As ToolStripItem In ptoolstrip.Items
                    Translate_ToolStripItem(ptoolstripItem)
                Next
            End If


            ' A control's attached context menu is not in its Controls collection, so its items
            ' are translated here.
            If Not (itm.ContextMenuStrip Is Nothing) Then
                For Each ptoolstripItem As ToolStripItem In itm.ContextMenuStrip.Items
                    Translate_ToolStripItem(ptoolstripItem)
                Next
            End If
            '---------------------------------------------------
            If itm.Controls.Count > 0 Then GetControlsList(itm)
        Next i

    End Sub

    ''' <summary>
    ''' Nested drop-down items are translated before the item itself. Children that are not
    ''' drop-down items, such as separators, are not visited here.
    ''' </summary>
    Private Sub Translate_ToolStripDropDownItem(ByRef myCtl As ToolStripDropDownItem)
        'prima gestisco gli elementi secondari----------
        For Each etem As ToolStripItem In myCtl.DropDownItems
            If TypeOf (etem) Is ToolStripDropDownItem Then
                Translate_ToolStripDropDownItem(CType(etem, ToolStripDropDownItem))
            End If
        Next


        '-----------------------------------------------
        myCtl.Text = CStr(MultiLanguage(CStr(myCtl.Tag), myCtl.Text))
    End Sub

    Private Sub Translate_ToolStripItem(ByRef item As ToolStripItem)
        If TypeOf (item) Is ToolStripDropDownItem Then
            Translate_ToolStripDropDownItem(CType(item, ToolStripDropDownItem))
        Else
            item.Text = CStr(MultiLanguage(CStr(item.Tag), item.Text))
        End If


    End Sub

End Module
