''' <summary>
''' A user control that puts a search box and button above a MyTree (MyTree1), passing most
''' properties, methods and events through to it. Search works in one of two modes, chosen by
''' CreateNewTree. Highlight mode paints matching nodes gold, expands their ancestors and scrolls to
''' the first match. Filter mode replaces the tree's contents with clones pruned to the matches and
''' their ancestors, and parks the original nodes in _TempTree so the next text change or Enter can
''' move them back first. _Search, _Filtered and _TempTree are shared by the button, key,
''' text-change and Clear handlers, and Clear resets all of them.
''' </summary>
Public Class MyNewTree

    ''' <summary>
    ''' Cache written only by the SelectedNode setter; the getter returns it, so a selection made by
    ''' clicking in MyTree1 does not change it.
    ''' </summary>
    Dim _SelectedNode As TreeNode
    Dim _ImgTreeList As ImageList
    Dim _ShowSearch As Boolean
    ''' <summary>
    ''' True while the button runs a search (icon 0); False after a search has run, when the next
    ''' click empties the text instead (icon 1).
    ''' </summary>
    Dim _Search As Boolean = True
    Dim _Scrollable As Boolean
    ''' <summary>
    ''' Chooses filter mode (True) over highlight mode (False) for searches.
    ''' </summary>
    Dim _CreateNewTree As Boolean = False
    Dim _Filtered As Boolean = False
    ''' <summary>
    ''' Holds the original, unfiltered nodes while a filtered view is shown; Nothing means MyTree1
    ''' holds the originals.
    ''' </summary>
    Dim _TempTree As MyTree
    ''' <summary>
    ''' Scratch key used to restore the selection by Name after nodes are moved between trees.
    ''' </summary>
    Dim _SelectedName As String
    Dim _HasBorder As Boolean = False

    Public Event AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
    Public Event BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs)
    Public Event AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
    Public Event NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs)
    Public Event NodeCheckChanged(ByVal node As TreeNode)
    Public Event AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)

    Public ReadOnly Property CheckedNode() As TreeNode
        Get
            Return MyTree1.CheckedNode
        End Get
    End Property
    <System.ComponentModel.DefaultValue(False)> _
    Public Property HasBorder() As Boolean
        Get
            Return _HasBorder
        End Get
        Set(ByVal value As Boolean)
            _HasBorder = value
            ' True paints the control gray and leaves 1 pixel of bottom padding under TopPanel;
            ' False resets the back color and uses 3 pixels.
            If _HasBorder Then
                Me.BackColor = Color.FromArgb(130, 135, 144)
                Me.TopPanel.BackColor = SystemColors.Control
                Me.TopPanel.Padding = New Padding(0, 0, 0, 1)
            Else
                Me.ResetBackColor()
                Me.TopPanel.Padding = New Padding(0, 0, 0, 3)
            End If
            Me.Invalidate()
        End Set
    End Property
    <System.ComponentModel.DefaultValue(False)> _
    Public Property CheckBoxes() As Boolean
        Get
            Return MyTree1.CheckBoxes
        End Get
        Set(ByVal value As Boolean)
            MyTree1.CheckBoxes = value
            Me.Invalidate()
        End Set
    End Property
    <System.ComponentModel.DefaultValue(False)> _
    Public Property MultiSelect() As Boolean
        Get
            Return MyTree1.MultiSelect
        End Get
        Set(ByVal value As Boolean)
            MyTree1.MultiSelect = value
        End Set
    End Property
    <System.ComponentModel.DefaultValue(False)> _
    Public Property ShowSearch() As Boolean
        Get
            Return _ShowSearch
        End Get
        Set(ByVal value As Boolean)
            _ShowSearch = value
            IsShowSearch(_ShowSearch)
            Me.Invalidate()
        End Set
    End Property
    Public Property CreateNewTree() As Boolean
        Get
            Return _CreateNewTree
        End Get
        Set(ByVal value As Boolean)
            _CreateNewTree = value
        End Set
    End Property
    ''' <summary>
    ''' The setter passes the node to MyTree1, but the getter reads only the cached field.
    ''' </summary>
    Public Property SelectedNode() As System.Windows.Forms.TreeNode
        Get
            Return _SelectedNode
        End Get
        Set(ByVal value As System.Windows.Forms.TreeNode)
            _SelectedNode = value
            MyTree1.SelectedNode = _SelectedNode
        End Set
    End Property
    Public ReadOnly Property Nodes() As System.Windows.Forms.TreeNodeCollection
        Get
            Return MyTree1.Nodes
        End Get
    End Property
    Public Property ImgTreeList() As ImageList
        Get
            Return _ImgTreeList
        End Get
        Set(ByVal value As ImageList)
            _ImgTreeList = value
            MyTree1.ImageList = _ImgTreeList
            Me.Invalidate()
        End Set
    End Property
    Public Property Scrollable() As Boolean
        Get
            Return _Scrollable
        End Get
        Set(ByVal value As Boolean)
            _Scrollable = value
            MyTree1.Scrollable = _Scrollable
        End Set
    End Property

    Public Function CheckedNodes() As TreeNode()
        Return MyTree1.CheckedNodes()
    End Function
    ''' <summary>
    ''' Shows or hides the search row and moves MyTree1 to y=27 or y=0 to make or remove room for
    ''' it; the tree's size is not changed here.
    ''' </summary>
    Public Sub IsShowSearch(ByVal IsShowSearch As Boolean)
        If IsShowSearch Then
            txtSearchNode.Show()
            SearchButton.Show()
            MyTree1.Location = New Point(0, 27)
        Else
            txtSearchNode.Hide()
            SearchButton.Hide()
            MyTree1.Location = New Point(0, 0)
        End If
    End Sub
    ''' <summary>
    ''' Toggles between searching and clearing. A click with _Search False empties the text, and the
    ''' resulting TextChanged returns the button to search mode and, in filter mode, restores the
    ''' originals.
    ''' </summary>
    Private Sub SearchButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SearchButton.Click
        If _Search Then
            If txtSearchNode.Text = "" Then
                Return
            End If
            If _CreateNewTree Then
                FilterTree()
            Else
                ' Removes gold left by an earlier search, so only the current matches stay marked.
                ClearHighlights(MyTree1.Nodes)
                Dim firstNode As TreeNode = Nothing
                SearchKey(MyTree1.Nodes, firstNode)
                If firstNode IsNot Nothing Then
                    firstNode.EnsureVisible()
                End If
            End If
            _Search = False
            ' Icon 1 marks the button as a clear button until the text is emptied.
            SearchButton.Image = SearchIcons.Images.Item(1)

        Else
            txtSearchNode.Text = ""
            Return
        End If

    End Sub
    Private Sub MyTree1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles MyTree1.AfterSelect
        RaiseEvent AfterSelect(sender, e)
    End Sub
    ''' <summary>
    ''' Depth-first, case-insensitive substring match of trimmed node text against the untrimmed
    ''' search text: "ab" matches " xABy ", but " ab" does not match "xab". firstNode is ByRef, so
    ''' the first match in pre-order survives the recursion.
    ''' </summary>
    Private Sub SearchKey(ByVal x As System.Windows.Forms.TreeNodeCollection, ByRef firstNode As TreeNode)
        If txtSearchNode.Text = "" Then
            Return
        End If
        For Each Node As TreeNode In x
            If InStr(UCase(Trim(Node.Text)), UCase(txtSearchNode.Text)) > 0 Then
                ExpandParent(Node)
                Node.BackColor = Color.Gold
                If firstNode Is Nothing Then
                    firstNode = Node
                End If
            End If
            If Node.Nodes.Count > 0 Then
                SearchKey(Node.Nodes, firstNode)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Expands every ancestor of the node but not the node itself, so a match inside a collapsed
    ''' branch becomes visible.
    ''' </summary>
    Private Sub ExpandParent(ByVal node As TreeNode)
        Dim TempNode As TreeNode
        TempNode = node.Parent
        While TempNode IsNot Nothing
            TempNode.Expand()
            TempNode = TempNode.Parent
        End While
    End Sub
    Private Sub txtSearchNode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtSearchNode.KeyPress
        ' Character 13 is Enter.
        If e.KeyChar = Convert.ToChar(13) Then
            ' FilterTree sets _Filtered and the next text change clears it, so pressing
            ' Enter again with unchanged text does nothing.
            If txtSearchNode.Text = "" Or _Filtered Then
                Return
            End If
            ' FilterTree copies whatever MyTree1 currently holds, so the originals are moved back
            ' first; otherwise the new filter would run over the already-pruned clones.
            If _CreateNewTree Then
                If _TempTree IsNot Nothing Then
                    ' Checks made on the filtered clones would be lost when MyTree1 is cleared, so
                    ' they are copied onto the saved nodes first.
                    KeepFilteredState(MyTree1.Nodes)
                    MyTree1.Clear()
                    If _TempTree.SelectedNode Is Nothing Then
                        _SelectedName = ""
                    Else
                        _SelectedName = _TempTree.SelectedNode.Name
                    End If
                    MoveNodes(_TempTree.Nodes, MyTree1, "")
                    MyTree1.SelectedNode = MyTree1.GetNode(_SelectedName)
                    ' Clearing the restore copy lets FilterTree save the just-restored originals
                    ' again as the new one.
                    _TempTree = Nothing
                End If
                FilterTree()
            Else
                ClearHighlights(MyTree1.Nodes)
                Dim firstNode As TreeNode = Nothing
                SearchKey(MyTree1.Nodes, firstNode)
                If firstNode IsNot Nothing Then
                    firstNode.EnsureVisible()
                End If
            End If
            _Search = False
            SearchButton.Image = SearchIcons.Images.Item(1)
        End If

    End Sub
    ''' <summary>
    ''' Resets only nodes that are exactly gold, so other back colors set by the host survive.
    ''' </summary>
    Private Sub ClearHighlights(ByVal x As System.Windows.Forms.TreeNodeCollection)
        For Each Node As TreeNode In x
            If Node.BackColor = Color.Gold Then
                Node.BackColor = Color.Empty
            End If
            If Node.Nodes.Count > 0 Then
                ClearHighlights(Node.Nodes)
            End If
        Next
    End Sub
    Public Function AddNode(ByVal key As String, ByVal text As String, Optional ByVal fkey As String = "", Optional ByVal icon As String = "", Optional ByVal selectedIcon As String = "", Optional ByVal NoCheckBoxes As Boolean = False, Optional ByVal Expand As Boolean = False, Optional ByVal [checked] As Boolean = False, Optional ByVal insIdx As Integer = -1) As System.Windows.Forms.TreeNode
        ' The extra Nothing fills an argument of MyTree1.AddNode that this wrapper does not
        ' expose.
        Return MyTree1.AddNode(key, text, fkey, icon, selectedIcon, NoCheckBoxes, Expand, [checked], Nothing, insIdx)
    End Function
    Public Function AddNode(ByVal node As System.Windows.Forms.TreeNode, Optional ByVal fkey As String = "", Optional ByVal noCheckBoxes As Boolean = False, Optional ByVal [checked] As Boolean = False) As Integer
        Return MyTree1.AddNode(node, fkey, noCheckBoxes, [checked])
    End Function
    Public Sub CollapseAll()
        MyTree1.CollapseAll()
    End Sub
    Public Sub ExpandAll()
        MyTree1.ExpandAll()
    End Sub
    ''' <summary>
    ''' Dropping _TempTree discards any originals saved by a filter instead of restoring them. The
    ''' icon index is guarded here because SearchIcons may hold no images.
    ''' </summary>
    Public Sub Clear()
        MyTree1.Clear()
        _TempTree = Nothing
        If Not SearchIcons.Images Is Nothing AndAlso SearchIcons.Images.Count > 0 Then
            SearchButton.Image = SearchIcons.Images.Item(0)
        End If
        _Search = True
        _Filtered = False
        ' Done last, after the state is reset; if the text was not already empty, the TextChanged
        ' it raises finds _TempTree Nothing, so no restore happens.
        txtSearchNode.Text = ""

    End Sub
    Public Function CurrentNode() As System.Windows.Forms.TreeNode
        Return MyTree1.CurrentNode()
    End Function
    Public Function GetNode(ByVal key As String) As System.Windows.Forms.TreeNode
        Return MyTree1.GetNode(key)
    End Function
    Public Function GetNodeAt(ByVal x As Integer, ByVal y As Integer) As System.Windows.Forms.TreeNode
        Return MyTree1.GetNodeAt(x, y)
    End Function
    Public Overloads Sub Remove(ByVal key As String)
        MyTree1.Remove(key)
    End Sub
    Public Overloads Sub RemoveChild(ByVal key As String)
        MyTree1.RemoveChild(key)
    End Sub
    Public Overloads Sub RemoveChild(ByVal node As System.Windows.Forms.TreeNode)
        MyTree1.RemoveChild(node)

    End Sub
    ''' <summary>
    ''' Gives direct access to the inner tree; changes made through it bypass the search state kept
    ''' here.
    ''' </summary>
    Public Function GetTree() As MyTree
        Return MyTree1
    End Function

    Private Sub MyTree1_BeforeExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewCancelEventArgs) Handles MyTree1.BeforeExpand
        RaiseEvent BeforeExpand(sender, e)

    End Sub
    Private Sub MyTree1_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles MyTree1.AfterExpand
        RaiseEvent AfterExpand(sender, e)
    End Sub
    Private Sub MyTree1_AfterCollapse(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles MyTree1.AfterCollapse
        RaiseEvent AfterCollapse(sender, e)
    End Sub
    ''' <summary>
    ''' In filter mode every keystroke restores the originals and filters again from the full set.
    ''' In highlight mode, typing only clears the highlights when the box is emptied; searching
    ''' waits for Enter or the button.
    ''' </summary>
    Private Sub txtSearchNode_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtSearchNode.TextChanged
        If _CreateNewTree Then
            If _TempTree IsNot Nothing Then
                KeepFilteredState(MyTree1.Nodes)
                MyTree1.Clear()
                MyTree1.Visible = True
                If _TempTree.SelectedNode Is Nothing Then
                    _SelectedName = ""
                Else
                    _SelectedName = _TempTree.SelectedNode.Name
                End If
                MoveNodes(_TempTree.Nodes, MyTree1, "")
                MyTree1.SelectedNode = MyTree1.GetNode(_SelectedName)
                _TempTree = Nothing
            End If
            ' Also runs when the text has just been emptied; an empty search string makes InStr
            ' return 1 for every node, so nothing is pruned.
            FilterTree()
            _Search = False
            SearchButton.Image = SearchIcons.Images.Item(1)
        Else
            If txtSearchNode.Text = "" Then
                ClearHighlights(MyTree1.Nodes)
            End If
        End If

        ' Emptied text returns the button to search mode and forgets the restore copy.
        If txtSearchNode.Text = "" Then
            _Search = True
            SearchButton.Image = SearchIcons.Images.Item(0)
            _TempTree = Nothing
        End If
        ' Re-arms Enter after any edit; FilterTree's own True is overwritten here.
        _Filtered = False
    End Sub
    Private Sub MyTree1_NodeMouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles MyTree1.NodeMouseDoubleClick
        RaiseEvent NodeMouseDoubleClick(sender, e)
    End Sub
    Private Sub MyTree1_NodeCheckChanged(ByVal node As TreeNode) Handles MyTree1.NodeCheckChanged
        RaiseEvent NodeCheckChanged(node)
    End Sub
    ''' <summary>
    ''' Builds the filtered tree from clones. newTree gets clones of the top-level nodes,
    ''' resultTree gets them re-keyed by Name, and RemoveUnusedNodes prunes resultTree. On the first
    ''' filter the live nodes are moved into _TempTree as the restore copy, which empties MyTree1.
    ''' If nothing matched, MyTree1 stays empty. Otherwise it receives the clones, so node objects
    ''' the host held before filtering are no longer in the tree.
    ''' </summary>
    Private Sub FilterTree()
        Dim newTree As MyTree = New MyTree
        Dim resultTree As MyTree = New MyTree

        ' TreeNode.Clone copies each node's whole subtree, so only the top-level nodes need
        ' cloning.
        CopyNode(MyTree1.Nodes, newTree)
        ' Re-adding through MoveNodes registers every clone under its parent's Name, so
        ' resultTree.GetNode can find any of them by Name.
        MoveNodes(newTree.Nodes, resultTree, "")
        ' Reads the match text from the live nodes but prunes the clones in resultTree, matched by
        ' Name.
        RemoveUnusedNodes(MyTree1.Nodes, resultTree)
        If Me._TempTree Is Nothing Then
            _TempTree = New MyTree
            If MyTree1.SelectedNode Is Nothing Then
                _SelectedName = ""
            Else
                _SelectedName = MyTree1.SelectedNode.Name
            End If
            MoveNodes(MyTree1.Nodes, _TempTree, "")
            _TempTree.SelectedNode = _TempTree.GetNode(_SelectedName)
        End If

        ' RemoveUnusedNodes sets a selection at the first match, so a selected node here means at
        ' least one node matched.
        If resultTree.SelectedNode IsNot Nothing Then
            _SelectedName = resultTree.SelectedNode.Name
            MoveNodes(resultTree.Nodes, MyTree1, "")
            MyTree1.SelectedNode = MyTree1.GetNode(_SelectedName)
            MyTree1.ExpandAll()
        End If
        _Filtered = True

    End Sub
    ''' <summary>
    ''' Walks the live collection by index; only resultTree is changed, so x keeps its count during
    ''' the loop. A non-matching leaf is removed. A non-matching parent is pruned below first and
    ''' removed only if none of its children remain. A matching node stays, but its children are
    ''' still pruned: for A(match) with children b and c(match), b is removed and c kept.
    ''' </summary>
    Private Sub RemoveUnusedNodes(ByVal x As System.Windows.Forms.TreeNodeCollection, ByVal resultTree As MyTree)
        For i As Integer = 0 To x.Count - 1
            If InStr(UCase(Trim(x.Item(i).Text)), UCase(txtSearchNode.Text)) = 0 Then
                ' Before pruning, the clone has the same number of children as the live node, so
                ' this tests whether the live node is a leaf.
                If resultTree.GetNode(x.Item(i).Name).Nodes.Count = 0 Then
                    resultTree.Remove(x.Item(i).Name)

                Else
                    RemoveUnusedNodes(x.Item(i).Nodes, resultTree)
                    If resultTree.GetNode(x.Item(i).Name).Nodes.Count = 0 Then
                        resultTree.Remove(x.Item(i).Name)
                    End If
                End If
            Else
                ' The first match in pre-order becomes the selection, which FilterTree also reads
                ' as the sign that something matched.
                If resultTree.SelectedNode Is Nothing Then
                    resultTree.SelectedNode = resultTree.GetNode(x.Item(i).Name)
                End If
                If resultTree.GetNode(x.Item(i).Name).Nodes.Count > 0 Then
                    RemoveUnusedNodes(x.Item(i).Nodes, resultTree)
                End If
            End If

        Next
    End Sub
    Private Sub CopyNode(ByVal x As System.Windows.Forms.TreeNodeCollection, ByVal newTree As MyTree)
        For i As Integer = 0 To x.Count - 1
            ' Only the top-level nodes are cloned; each clone carries its own copy of the
            ' children.
            newTree.AddNode(CType(x.Item(i).Clone(), TreeNode), "", False, False)
        Next
    End Sub
    ''' <summary>
    ''' Carries the checks made in the filtered view back to the saved nodes, matched by Name,
    ''' before those are restored.
    ''' </summary>
    Private Sub KeepFilteredState(ByVal x As TreeNodeCollection)
        For Each Node As TreeNode In x
            Dim saved As TreeNode = _TempTree.GetNode(Node.Name)
            If saved IsNot Nothing Then saved.Checked = Node.Checked
            KeepFilteredState(Node.Nodes)
        Next
    End Sub
    ''' <summary>
    ''' Moves every node of x into newTree under the parent key fkey, leaving x empty. The nodes
    ''' are copied to an array first because removing from a collection while walking it would skip
    ''' entries. Each node's children are re-added under its Name, so Names must be unique across
    ''' the tree for the hierarchy to rebuild. An empty x gives a zero-length array and does
    ''' nothing.
    ''' </summary>
    Private Sub MoveNodes(ByVal x As TreeNodeCollection, ByVal newTree As MyTree, Optional ByVal fkey As String = "")
        Dim nodes(x.Count - 1) As TreeNode
        x.CopyTo(nodes, 0)
        For i As Integer = 0 To nodes.Length - 1
            ' A TreeNode cannot belong to two collections at once, so it is taken out of x before
            ' it is added to newTree.
            x.Remove(nodes(i))
            newTree.AddNode(nodes(i), fkey, False, False)
            If nodes(i).Nodes.Count > 0 Then
                MoveNodes(nodes(i).Nodes, newTree, nodes(i).Name)
            End If
        Next
    End Sub
    Private Sub MyNewTree_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Sizes the button to the text box's client height plus 2 and pins it to the right edge;
        ' as a child of the text box it sits inside the box. For example, a client area of 120×20
        ' gives a 25×22 button at x=95, y=-1.
        SearchButton.Size = New System.Drawing.Size(25, txtSearchNode.ClientSize.Height + 2)
        SearchButton.Location = New System.Drawing.Point(txtSearchNode.ClientSize.Width - SearchButton.Width, -1)
        txtSearchNode.Controls.Add(SearchButton)
    End Sub
    Public Sub SetSysStyle(ByVal style As String, Optional ByVal treeStyle As Boolean = False)
        ' A null or empty style is ignored and nothing is passed on.
        If String.IsNullOrEmpty(style) Then
            Return
        End If
        MyTree1.SetSysStyle(style, treeStyle)
    End Sub

    Private Sub MyTree1_NodeMouseClick(sender As Object, e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles MyTree1.NodeMouseClick
        ' A TreeView does not select a node on a right click by itself, so the clicked node is
        ' selected here and handlers that follow act on it.
        If e.Button = Windows.Forms.MouseButtons.Right AndAlso Not e.Node.IsSelected Then
            MyTree1.SelectedNode = e.Node
        End If
    End Sub
End Class
