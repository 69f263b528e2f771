' A folder-picker form that lists drive roots, filtered by drive type, as a tree, loads a node's
' subfolders when it is double-clicked, and returns the chosen path through SelectedFolderPath
' after OK. Each node's Tag holds its full path, which LoadSubFolders, NodeExists,
' SelectNodeByName and the OK and new-folder handlers all read. The device flags are read only in
' InitializeTreeview, which OnLoad calls, so they must be set before the form loads. New-folder
' mode locks the tree and main buttons while a panel asks for a name, then creates that directory
' under the selected node.
Imports System.IO

Public Class FormFolderDialog
    Private _title As String = "Seleziona la cartella"
    Private _showNewFolderButton As Boolean = False
    Private _showRemovableDevice As Boolean = True
    Private _showNetworkDevice As Boolean = True
    Private _showFixedDevice As Boolean = True
    Private _selectedFolderPath As String = String.Empty


    Public Property Title As String
        Get
            Return _title
        End Get
        Set(value As String)
            _title = value
            ' The setter writes straight through to the label, so the caption follows the property
            ' whenever it is set.
            lblTitolo.Text = _title
        End Set
    End Property

    Public Property ShowNewFolderButton As Boolean
        Get
            Return _showNewFolderButton
        End Get
        Set(value As Boolean)
            _showNewFolderButton = value
            ' Visibility of the button follows the flag at once, unlike the device flags below.
            btnNewFolder.Visible = _showNewFolderButton
        End Set
    End Property

    ''' <summary>
    ''' The three device flags are read only while the tree is built in OnLoad, so changing them
    ''' after loading leaves the shown drives as they are.
    ''' </summary>
    Public Property ShowRemovableDevice As Boolean
        Get
            Return _showRemovableDevice
        End Get
        Set(value As Boolean)
            _showRemovableDevice = value
        End Set
    End Property

    Public Property ShowNetworkDevice As Boolean
        Get
            Return _showNetworkDevice
        End Get
        Set(value As Boolean)
            _showNetworkDevice = value
        End Set
    End Property

    Public Property ShowFixedDevice As Boolean
        Get
            Return _showFixedDevice
        End Get
        Set(value As Boolean)
            _showFixedDevice = value
        End Set
    End Property

    ''' <summary>
    ''' OK overwrites this only when a node with a Tag is selected; otherwise the caller's value
    ''' comes back unchanged.
    ''' </summary>
    Public Property SelectedFolderPath As String
        Get
            Return _selectedFolderPath
        End Get
        Set(value As String)
            _selectedFolderPath = value
        End Set
    End Property

    Public ReadOnly Property SelectedFolderName As String
        Get
            ' An empty or blank path gives an empty name; otherwise DirectoryInfo.Name gives the
            ' last segment, e.g. "C:\Data\Reports" gives "Reports", while a drive root "C:\" gives
            ' "C:\".
            If _selectedFolderPath.Trim().Length > 0 Then
                Dim di As New DirectoryInfo(_selectedFolderPath)
                Return di.Name
            Else
                Return String.Empty
            End If
        End Get
    End Property


    Private Sub InitializeTreeview()
        trwFolders.Nodes.Clear()

        ' Each drive becomes a node whose text and Tag are its root path; the image index marks
        ' its type (3 fixed, 2 network, 1 removable, while folders use 0).
        For Each dinfo As DriveInfo In My.Computer.FileSystem.Drives
            Dim addDevice As Boolean = False
            Dim dirinfo As New DirectoryInfo(dinfo.Name)
            Dim newNode As New TreeNode(dirinfo.Name)
            newNode.Tag = dirinfo.FullName
            Select Case dinfo.DriveType
                Case DriveType.Fixed
                    addDevice = _showFixedDevice
                    newNode.ImageIndex = 3
                Case DriveType.Network
                    addDevice = _showNetworkDevice
                    newNode.ImageIndex = 2
                Case DriveType.Removable
                    addDevice = _showRemovableDevice
                    newNode.ImageIndex = 1
                Case Else
                    ' CD-ROM, RAM and other drive types are never added.
                    addDevice = False
            End Select

            If addDevice Then
                trwFolders.Nodes.Add(newNode)
            End If

        Next

        ' The first drive that passed the filters is selected and its first level of folders
        ' loaded; if none passed, the tree stays empty.
        If trwFolders.Nodes.Count > 0 Then
            trwFolders.SelectedNode = trwFolders.Nodes(0)
            LoadSubFolders(trwFolders.SelectedNode.Tag)
        End If
    End Sub

    ''' <summary>
    ''' Builds a node named after the special folder with its full path as Tag, but sets no image
    ''' index.
    ''' </summary>
    Private Function GenerateNodeFromSpecialFolder(ByVal folder As Environment.SpecialFolder) As TreeNode
        Dim dirinfo As New DirectoryInfo(Environment.GetFolderPath(folder))
        Dim newnode As New TreeNode(dirinfo.Name)
        newnode.Tag = dirinfo.FullName
        Return newnode
    End Function

    Private Sub LoadSubFolders(ByVal folder As String)
        Dim subDirs() As String
        Try
            ' If listing fails, e.g. access is denied, the node is left unchanged.
            subDirs = Directory.GetDirectories(folder)
        Catch ex As Exception
            Debug.WriteLine("Accesso Negato: " & folder)
            Exit Sub
        End Try
        For Each sdir As String In subDirs
            Try
                Dim dirinfo As New DirectoryInfo(sdir)
                ' The attribute value is compared whole, not by flag: only folders whose
                ' attributes are exactly Directory+System+Hidden (22), or that plus ReparsePoint
                ' and NotContentIndexed (9238), are skipped, so any extra flag such as Archive
                ' lets the folder through.
                If dirinfo.Attributes <> FileAttributes.Directory + FileAttributes.System + FileAttributes.Hidden AndAlso _
                    dirinfo.Attributes <> (FileAttributes.ReparsePoint + FileAttributes.System + FileAttributes.Hidden + FileAttributes.NotContentIndexed + FileAttributes.Directory) Then
                    Dim newNode As New TreeNode(dirinfo.Name)
                    newNode.Tag = dirinfo.FullName
                    newNode.ImageIndex = 0
                    ' The Tag check stops repeated double-clicks on the same node from adding
                    ' duplicate children.
                    If Not NodeExists(trwFolders.SelectedNode, newNode) Then
                        trwFolders.SelectedNode.Nodes.Add(newNode)
                    End If
                End If
            Catch ex As Exception
                Debug.WriteLine("Accesso Negato: " & sdir)
            End Try
        Next
        trwFolders.SelectedNode.ExpandAll()
    End Sub

    ''' <summary>
    ''' Depth-first search by Tag below the given root, by default the first drive node, which
    ''' itself is not compared; with no root nodes, Nodes(0) throws.
    ''' </summary>
    Private Sub SelectNodeByName(ByVal FullPath As String, Optional ByVal NodesRoot As TreeNode = Nothing)

        If NodesRoot Is Nothing Then NodesRoot = trwFolders.Nodes(0)

        For Each Node As TreeNode In NodesRoot.Nodes
            If Node.Tag.ToString = FullPath Then
                trwFolders.SelectedNode = Node
                Exit Sub
            Else
                SelectNodeByName(FullPath, Node)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks direct children only, comparing Tag paths as case-sensitive strings.
    ''' </summary>
    Private Function NodeExists(ByVal NodeRoot As TreeNode, ByVal Node As TreeNode) As Boolean
        Dim retval As Boolean = False
        For Each ANode As TreeNode In NodeRoot.Nodes
            If ANode.Tag.ToString = Node.Tag.ToString Then
                retval = True
                Exit For
            End If
        Next
        Return retval
    End Function

    ''' <summary>
    ''' Disabling the tree keeps the selected node fixed while a name is typed, which the new-folder
    ''' OK handler relies on.
    ''' </summary>
    Private Sub NewFolderMode(ByVal isInMode As Boolean)
        pnlNewFolder.Visible = isInMode

        btnNewFolder.Enabled = Not isInMode
        btnCancel.Enabled = Not isInMode
        btnOk.Enabled = Not isInMode

        trwFolders.Enabled = Not isInMode
    End Sub


    Protected Overrides Sub OnCreateControl()
        MyBase.OnCreateControl()
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer Or _
                    ControlStyles.AllPaintingInWmPaint Or _
                    ControlStyles.SupportsTransparentBackColor Or ControlStyles.ResizeRedraw Or ControlStyles.UserPaint, True)
        Me.UpdateStyles()
        Me.DoubleBuffered = True
        Me.DialogResult = Windows.Forms.DialogResult.None
    End Sub

    Protected Overrides Sub OnLoad(ByVal e As System.EventArgs)
        ' The tree is filled before the base call so it is ready when Load handlers run.
        InitializeTreeview()
        MyBase.OnLoad(e)
    End Sub

    Private Sub trwFolders_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles trwFolders.NodeMouseDoubleClick
        LoadSubFolders(trwFolders.SelectedNode.Tag)
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click, btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        If trwFolders.SelectedNode IsNot Nothing AndAlso Not trwFolders.SelectedNode.Tag Is Nothing Then
            _selectedFolderPath = trwFolders.SelectedNode.Tag.ToString
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnNewFolder_Click(sender As Object, e As EventArgs) Handles btnNewFolder.Click
        If Not trwFolders.SelectedNode Is Nothing Then
            txtNewFolderName.Text = ""
            NewFolderMode(True)
        End If
    End Sub

    Private Sub btnNewFolderOk_Click(sender As Object, e As EventArgs) Handles btnNewFolderOk.Click
        ' Leaving the mode first restores the controls even when the name is blank or creation
        ' fails.
        NewFolderMode(False)

        Try
            If txtNewFolderName.Text.Trim.Length = 0 Then Exit Sub
            ' E.g. Tag "C:\Data" and name " New " give "C:\Data\New"; if CreateDirectory throws,
            ' the node is never added and the message is shown.
            Dim NewFolderPath As String = Path.Combine(CStr(trwFolders.SelectedNode.Tag), txtNewFolderName.Text.Trim)
            Dim newNode As New TreeNode(New DirectoryInfo(NewFolderPath).Name)
            newNode.Tag = NewFolderPath
            Directory.CreateDirectory(NewFolderPath)
            If Not NodeExists(trwFolders.SelectedNode, newNode) Then trwFolders.SelectedNode.Nodes.Add(newNode)
            trwFolders.SelectedNode.ExpandAll()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
        End Try

    End Sub

    Private Sub btnCloseNewFolder_Click(sender As Object, e As EventArgs) Handles btnCloseNewFolder.Click
        NewFolderMode(False)
    End Sub
End Class
