' Shows the macros from MacroManager as a tree, filtered by DisplayFilter and the personalization
' settings. Macros without a parent go under a localized "Standard" root. Macros with a parent go
' under a folder node found or created by name. GenerateTree clears and rebuilds every node. It
' runs from the constructor, and the DisplayFilter setter runs it again only when the value
' changes. Macro nodes keep their Macro in Tag and folder nodes keep the parent name string.
' Double-clicking a macro node raises NodeDoubleClick, and dragging one starts a move whose data
' is the macro's Name.
Imports Macros

Public Class UcMacros

    Private _displayFilter As eDisplayFilter = eDisplayFilter.Standard
    Public Property DisplayFilter As eDisplayFilter
        Get
            Return _displayFilter
        End Get
        Set(value As eDisplayFilter)

            ' The field is assigned before the rebuild so that GenerateTree reads the new filter.
            ' Setting the same value does nothing.
            Dim changed As Boolean = (value <> _displayFilter)
            _displayFilter = value
            If changed Then GenerateTree()

        End Set
    End Property

    ''' <summary>
    ''' Standard hides barcode macros only when UseAdvancedBarcodes is on. Otherwise it behaves like
    ''' Show_All.
    ''' </summary>
    Public Enum eDisplayFilter As Byte
        Standard = 0
        Only_Barcodes = 1
        No_Barcodes = 2
        Show_All = 3
    End Enum


    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        GenerateTree()

    End Sub

    Private Sub GenerateTree()

        ' When UseMacros is off, the tree is left empty after this clear.
        tvMacros.Nodes.Clear()

        Try
            If Personalization.UseMacros Then
                ' root

                tvMacros.Nodes.Add(DictionaryLanguage.MultiLanguage("SVG021", "Standard"))

                ' The root is always index 0, because the collection was just cleared and this is
                ' the first node added.
                Dim root As TreeNode = tvMacros.Nodes.Item(0)

                For Each m As Macro In MacroManager.Macros

                    Dim tag As String = DictionaryLanguage.MultiLanguage(m.Tag, m.Description)
                    Dim newNode As New TreeNode(tag)
                    newNode.Tag = m

                    ' A filter value outside the four cases leaves createNode False, so that macro
                    ' is skipped.
                    Dim createNode As Boolean = False
                    Select Case _displayFilter
                        Case eDisplayFilter.Standard
                            If Personalization.UseAdvancedBarcodes Then
                                createNode = Not Common.isBarcodeMacro(m)
                            Else
                                createNode = True
                            End If
                        Case eDisplayFilter.Only_Barcodes
                            createNode = Common.isBarcodeMacro(m)
                        Case eDisplayFilter.No_Barcodes
                            createNode = Not Common.isBarcodeMacro(m)
                        Case eDisplayFilter.Show_All
                            createNode = True
                    End Select

                    If createNode Then GenerateNodes(root, m, newNode)

                Next

            End If

        Catch ex As Exception
            ' An exception stops the loop partway. The nodes added so far stay in the tree, and
            ' only the message goes to debug output.
            Debug.WriteLine(ex.Message)
        End Try

        If tvMacros.Nodes.Count > 0 Then tvMacros.ExpandAll()

    End Sub

    ''' <summary>
    ''' Macros with a blank ParentName go under root. Otherwise the parent is looked up by matching
    ''' Tag text across the whole tree.
    ''' </summary>
    Private Sub GenerateNodes(ByRef root As TreeNode, m As Macro, newNode As TreeNode)

        ' check father
        If m.ParentName.Trim.Length > 0 Then

            Dim father As TreeNode = SearchNode(m.ParentName)
            If father IsNot Nothing Then
                ' add to node
                father.Nodes.Add(newNode)
            Else
                ' create folder
                Dim tag As String = DictionaryLanguage.MultiLanguage(m.ParentName, m.ParentName)
                ' A missing parent becomes a new top-level folder, a sibling of root rather than a
                ' child, with this macro as its first child. Its Tag holds the raw ParentName, so
                ' later macros naming the same parent find it, whatever their case or spacing.
                father = New TreeNode(tag, New TreeNode() {newNode})
                father.Tag = m.ParentName
                tvMacros.Nodes.Add(father)
            End If

        Else
            root.Nodes.Add(newNode)
        End If

    End Sub

    ''' <summary>
    ''' Tries each top-level node in order and returns the first match, or Nothing.
    ''' </summary>
    Private Function SearchNode(search As String) As TreeNode

        For Each father As TreeNode In tvMacros.Nodes
            Dim res As TreeNode = SearchNode(search, father)
            If res IsNot Nothing Then Return res
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Compares the lowercased, trimmed Tag text first against father itself and then against its
    ''' direct child nodes.
    ''' </summary>
    Private Function SearchNode(search As String, ByRef father As TreeNode) As TreeNode

        search = search.ToLower.Trim

        If father.Tag IsNot Nothing AndAlso father.Tag.ToString.ToLower.Trim = search Then
            ' found
            Return father
        Else
            ' search in its nodes
            For Each nodo As TreeNode In father.Nodes
                If nodo.Tag IsNot Nothing AndAlso nodo.Tag.ToString.ToLower.Trim = search Then
                    Return nodo
                Else
                    SearchNode(search, nodo)
                End If
            Next

            ' not found
            Return Nothing
        End If

    End Function

    Protected Overrides Sub OnCreateControl()

        MyBase.OnCreateControl()

        DoubleBuffered = True
        SetStyle(ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw Or _
                 ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint, True)
        UpdateStyles()

    End Sub

    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams

        Get

            If System.Environment.OSVersion.Version >= New Version(6, 1) Then
                ' WIN7+
                Dim CP = MyBase.CreateParams
                CP.ExStyle = CP.ExStyle Or &H2000000
                Return CP
            Else
                Return MyBase.CreateParams
            End If


        End Get

    End Property

    Public Event NodeDoubleClick(sender As TreeNode, macro As Macros.Macro)

    Private Sub tvMacros_NodeMouseDoubleClick(sender As Object, e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvMacros.NodeMouseDoubleClick

        ' Only left double-clicks count. Folder nodes (string Tag) and the root (no Tag) never
        ' raise the event.
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If e.Node.Tag IsNot Nothing AndAlso TypeOf (e.Node.Tag) Is Macros.Macro Then
                RaiseEvent NodeDoubleClick(e.Node, CType(e.Node.Tag, Macros.Macro))
            End If
        End If

    End Sub

    Private Sub tvMacros_ItemDrag(sender As Object, e As ItemDragEventArgs) Handles tvMacros.ItemDrag

        Dim nodo As TreeNode = CType(e.Item, TreeNode)
        If nodo.Tag IsNot Nothing AndAlso TypeOf (nodo.Tag) Is Macros.Macro Then

            ' The dragged node is selected first so the tree highlights what is being moved.
            tvMacros.SelectedNode = nodo

            ' begin the drag and drop operation
            Dim mm As Macros.Macro = CType(nodo.Tag, Macros.Macro)
            ' Drop targets receive only the macro name as text, not the Macro object.
            tvMacros.DoDragDrop(mm.Name, DragDropEffects.Move)

        End If

    End Sub

End Class
