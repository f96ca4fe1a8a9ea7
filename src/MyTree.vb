' A TreeView subclass that keeps a key-to-node dictionary for lookup, removal and parent
' resolution, and paints a filled ellipse holding the node's numeric Tag. Nodes should be added
' through AddNode so they are registered by Name; Remove, RemoveChild and Clear keep the
' dictionary in step with the tree. With CheckBoxes on, OnBeforeCheck, OnAfterCheck and NodeCheck
' allow either a single checked node, tracked in m_oCheckedNode, or free multi-checking. LeafOnly
' hides parent check boxes by sending item-state messages through NativeMethods. CheckBoxes must
' be True before LeafOnly or MultiSelect are set, because both setters ignore changes otherwise.
Imports System.Runtime.InteropServices
Imports System.Xml
''' <summary>
''' Reuses the standard TreeView toolbox image for this control in the designer.
''' </summary>
<System.Drawing.ToolboxBitmap(GetType(System.Windows.Forms.TreeView))> _
Public Class MyTree
    Inherits TreeView
#Region "Self"
    ''' <summary>
    ''' CheckBoxes为True时，仅在叶子节点上显示复选框（仅内存数据）
    ''' </summary>
    Dim m_bLeafOnly As Boolean
    ''' <summary>
    ''' False means single-check mode, where checking one node unchecks the previous one; changed
    ''' only through MultiSelect, which requires CheckBoxes.
    ''' </summary>
    Dim m_bMultiSelect As Boolean
    Protected m_oCheckedNode As TreeNode            '复选树单一选择模式时，保存最近选择的一个节点的引用
    Public Event NodeCheckChanged(node As TreeNode)    '节点复选框发生改变时触发(仅内存数据)
    ''' <summary>
    ''' 各节点的子节点的节点集合，节点KEY作为键
    ''' </summary>
    Dim m_oChilds As Dictionary(Of String, TreeNode) = New Dictionary(Of String, TreeNode)
    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        ' 23 pixels per row fits the 12-pixel font set below; SetSysStyle keeps the same 23:12
        ' ratio when it enlarges the font.
        ItemHeight = 23 '节点高度
        HideSelection = False   'True该控件'失去焦点’时，'隐藏选择’的节点，False则相反
        FullRowSelect = True    '节点高亮时，True为从整列(全宽度)高亮，False为从'文本开始’处高亮，
        HotTracking = True  '节点字体选择前: True 下划线；False 无下划线（选择后都是高亮）
        ShowLines = False   '是否将'节点'与'节点'之间，用水平线连接起来
        ' This font is sized in pixels, while SetSysStyle later builds its font in points, so
        ' sizes given there are not on the same scale.
        Font = New System.Drawing.Font("微软雅黑", 12, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
    End Sub
    ''' <summary>
    ''' 是否需要重画节点, 默认开启
    ''' </summary>
    Public WriteOnly Property SetDrawNode As Boolean
        Set(value As Boolean)
            ' Controls whether OnDrawNode runs at all; False suppresses both the default owner
            ' draw and every badge.
            NeedDrawNode = value
        End Set
    End Property
    ''' <summary>
    ''' 控件自身重绘(无字体冲突)
    ''' </summary>
    Public WriteOnly Property SetDrawMode As TreeViewDrawMode
        Set(value As TreeViewDrawMode)
            ' Owner drawing, and with it the DrawNode event that paints badges, only happens when
            ' this is set to an owner-draw mode.
            Me.DrawMode = value
        End Set
    End Property
    ''' <summary>
    ''' Gate for DrawAllNumb only; badges drawn from the DrawNode handler ignore it.
    ''' </summary>
    Dim _needDrawNodeCustom As Boolean
    ''' <summary>
    ''' 是否需要重画'选中的节点, 默认不开启
    ''' </summary>
    Public Property NeedDrawNodeCustom As Boolean
        Get
            Return _needDrawNodeCustom
        End Get
        Set(value As Boolean)
            _needDrawNodeCustom = value
        End Set
    End Property
    Dim NeedDrawNode As Boolean = True
#Region "CustomDrawNode"
    ''' <summary>
    ''' Lets the control draw the node normally, then paints the badge on top for nodes whose Tag is
    ''' numeric, e.g. a Tag of 3 or "3"; a Tag of "new" gets no badge.
    ''' </summary>
    Private Sub MyTree_DrawNodeCustom(c As Object, e As DrawTreeNodeEventArgs) Handles Me.DrawNode
        e.DrawDefault = True
        If e.Node.Tag Is Nothing Then Return
        If IsNumeric(e.Node.Tag) = False Then Return
        DrawNumb(e.Graphics, e.Node)
    End Sub
    ''' <summary>
    ''' Uses the current cursor position rather than e's coordinates; hovering the node named "N17"
    ''' repaints the root-level badges.
    ''' </summary>
    Private Sub MyTree_MouseMove(c As Object, e As MouseEventArgs) Handles Me.MouseMove
        Dim Node As TreeNode = GetTreeNodeAtPoint(c)
        If Node Is Nothing Then Return
        If Node.Name = "N17" Then DrawAllNumb()
    End Sub
    Private Sub MyTree_MouseLeave(c As Object, e As EventArgs) Handles Me.MouseLeave
        Dim Node As TreeNode = GetTreeNodeAtPoint(c)
        If Node Is Nothing Then Return
        If Node.Name = "N17" Then DrawAllNumb()
    End Sub
    ''' <summary>
    ''' c receives the event sender as Object and is converted to TreeView on the call, so these
    ''' handlers rely on the sender being a TreeView.
    ''' </summary>
    Private Function GetTreeNodeAtPoint(c As TreeView) As TreeNode
        Dim p As Point = c.PointToClient(MousePosition)
        Return c.GetNodeAt(p)
    End Function
#End Region
    ''' <summary>
    ''' 自身重绘
    ''' </summary>
    Protected Overrides Sub OnDrawNode(e As DrawTreeNodeEventArgs)
        ' Skipping the base call also skips raising DrawNode, so MyTree_DrawNodeCustom does not
        ' run either.
        If Not NeedDrawNode Then
            Return
        End If
        MyBase.OnDrawNode(e)
        ' Runs after every node draw, repainting the badges of all root nodes, not just the one
        ' being drawn.
        DrawAllNumb()
    End Sub
    ''' <summary>
    ''' 主动重画数字
    ''' </summary>
    Private Sub DrawAllNumb()
        ' Only root-level nodes are visited; badges on child nodes come solely from the DrawNode
        ' handler. It draws on its own Graphics from CreateGraphics, so mouse handlers without one
        ' can call it.
        If NeedDrawNodeCustom = False Then Return
        Using g As Graphics = Me.CreateGraphics()
            For Each myNode As TreeNode In Nodes
                If myNode.Tag Is Nothing Then Continue For
                If IsNumeric(myNode.Tag) = False Then Continue For
                DrawNumb(g, myNode)
            Next
        End Using
    End Sub
    ''' <summary>
    ''' ##'画圆数字
    ''' </summary>
    Private Sub DrawNumb(g As Graphics, Node As TreeNode)
        Dim format As StringFormat = New StringFormat()
        format.Alignment = StringAlignment.Center
        ' Spaces on both sides widen the measured text so the ellipse leaves padding around the
        ' number.
        Dim textSize As SizeF = g.MeasureString(" " & Node.Tag & " ", Font)
        ' The node's whole row: the tree's client width at the node's height.
        Dim rowBounds As Rectangle = New Rectangle(0, Node.Bounds.Y, ClientSize.Width, Node.Bounds.Height)
        ' Example: text width 30, client width 200, label at X 20 with width 60, row height 23
        ' gives badgeX = Max(200-30-9, 20+60+4) = 161 and an ellipse 32 by 19 at Y+3. The badge
        ' sits right-aligned with a 9-pixel margin unless the label reaches past that point; in
        ' that case it starts 4 pixels after the label.
        Dim badgeX = Math.Max(rowBounds.Width - textSize.Width - 5 - 4, Node.Bounds.X + Node.Bounds.Width + 4)
        ' Width is at least the height, so a short number gets a circle and a longer one a wider
        ' ellipse.
        Dim badgeBounds As Rectangle = New Rectangle(badgeX, Node.Bounds.Y + 3, Math.Max(rowBounds.Height - 4, textSize.Width + 2), rowBounds.Height - 4)
        g.SmoothingMode = System.Drawing.Drawing2D.SmoothingMode.AntiAlias
        g.PixelOffsetMode = System.Drawing.Drawing2D.PixelOffsetMode.HighQuality
        Using badge As New SolidBrush(ColorTranslator.FromHtml("#f56c6c"))
            g.FillEllipse(badge, badgeBounds)
        End Using
        ' The StringFormat centres the number horizontally in the same rectangle as the ellipse.
        g.DrawString(Node.Tag, Font, Brushes.White, badgeBounds, format)
        format.Dispose()
    End Sub
    Private Declare Unicode Function SetWindowTheme Lib "uxtheme.dll" (ByVal hWnd As IntPtr,
                       ByVal pszSubAppName As String,
                       ByVal pszSubIdList As String) As Int32
    ''' <summary>
    ''' After the native handle exists, the Explorer visual theme is applied to it; a disposed
    ''' control returns without creating a handle.
    ''' </summary>
    Protected Overrides Sub CreateHandle()
        Try
            If IsDisposed Then Return
            MyBase.CreateHandle()
            SetWindowTheme(Handle, "Explorer", Nothing)
        Catch ex As Exception

        End Try

    End Sub
#End Region
#Region "MultiCheck"
    Public Property LeafOnly As Boolean
        Get
            Return m_bLeafOnly
        End Get
        Set(value As Boolean)
            ' Ignored while CheckBoxes is False, so set CheckBoxes first; a real change then hides
            ' or re-shows the boxes on every node that has children.
            If Not CheckBoxes Then Return
            If m_bLeafOnly = value Then Return
            m_bLeafOnly = value
            UpdateParentCheckBoxes()
        End Set
    End Property
    ''' <summary>
    ''' 启用复选框形状，默认为单选
    ''' </summary>
    Public Property MultiSelect As Boolean
        Get
            Return m_bMultiSelect
        End Get
        Set(value As Boolean)
            ' Also ignored while CheckBoxes is False. Turning it on forgets the single checked
            ' node; turning it off does not uncheck nodes that are already checked.
            If Not CheckBoxes Then Return
            If m_bMultiSelect = value Then Return
            m_bMultiSelect = value
            If value Then
                m_oCheckedNode = Nothing
            End If
        End Set
    End Property

    ''' <summary>
    '''  CheckBoxes为True时，父节点是否能选中于此无影响sT
    ''' </summary>
    Private Sub UpdateParentCheckBoxes()
        If Not CheckBoxes Then Return
        If Nodes.Count = 0 Then Return
        ' Starts at the first root; the overload follows NextNode, so every root and its subtree
        ' is covered.
        UpdateParentCheckBoxes(Nodes(0))
    End Sub
    Private Sub UpdateParentCheckBoxes(Node As TreeNode)
        ' Depth-first over the sibling chain: each node with children gets state 0 (box hidden) in
        ' leaf-only mode or 1 otherwise, then its first child's chain is handled the same way;
        ' leaves are untouched.
        Do While Node IsNot Nothing
            If Not Node.FirstNode Is Nothing Then
                SetCheckBoxState(Node, IIf(m_bLeafOnly, 0, 1))
                UpdateParentCheckBoxes(Node.FirstNode)
            End If
            Node = Node.NextNode
        Loop
    End Sub

    ''' <summary>
    ''' 获取'最后选择的节点’（非多选框模式下)
    ''' </summary>
    Public ReadOnly Property CheckedNode As TreeNode
        Get
            Return m_oCheckedNode
        End Get
    End Property

    ''' <summary>
    ''' 获取被勾选的节点集,只能从内存中读取
    ''' </summary>
    Public Function CheckedNodes() As TreeNode()
        Dim Nodes As TreeNode() = Nothing
        ' Returns Nothing when check boxes are off, when no node is checked in single mode, or
        ' when multi mode finds none checked.
        If Not CheckBoxes Then GoTo out
        If m_bMultiSelect Then
            ' Multi mode scans the whole tree, while single mode relies only on m_oCheckedNode.
            GetCheckedNodes(Me.Nodes, Nodes)
        Else
            If m_oCheckedNode Is Nothing Then Return Nothing
            ReDim Nodes(0)
            Nodes(0) = m_oCheckedNode
        End If
out:
        Return Nodes
    End Function

    '添加一个节点树中子节点的，被勾选的节点数组
    Private Sub GetCheckedNodes(ByVal Nodes As TreeNodeCollection, ByRef CheckedNodes As TreeNode())
        Dim oNode As TreeNode
        For Each oNode In Nodes
            If oNode.Checked Then
                If CheckedNodes Is Nothing Then
                    ReDim CheckedNodes(0)
                Else
                    ReDim Preserve CheckedNodes(UBound(CheckedNodes) + 1)
                End If
                CheckedNodes(UBound(CheckedNodes)) = oNode
            End If
            If oNode.Nodes.Count > 0 Then
                GetCheckedNodes(oNode.Nodes, CheckedNodes)
            End If
        Next
    End Sub

    ''' <summary>
    ''' 设置节点复选框的显示状态，0为隐藏
    ''' </summary>
    Private Shared Sub SetCheckBoxState(ByVal node As TreeNode, ByVal state As Integer)
        Dim item As NativeMethods.TreeItemInfo
        item = Nothing
        ' The node and its tree need native handles, since both are used in messages sent to the
        ' tree window.
        item.ItemHandle = node.Handle
        item.Mask = NativeMethods.TVIF_STATE Or NativeMethods.TVIF_HANDLE
        ' Only the state-image bits are written; other state bits of the item keep their values.
        item.StateMask = NativeMethods.StateImageMask
        If state > 0 Then
            ' A positive state first reads the item with a get message, then writes a fixed state
            ' value in place of what was read.
            NativeMethods.SendMessageA(node.TreeView.Handle, NativeMethods.GetItemMessage, 0, item)
            item.State = 4192UI
        Else
            ' State 0 shifts to 0, which clears the state-image bits and so hides the box.
            item.State = NativeMethods.ShiftToStateIndex(state)
        End If
        NativeMethods.SendMessageA(node.TreeView.Handle, NativeMethods.SetItemMessage, 0, item)
    End Sub

    ''' <summary>
    ''' 单击节点文本时切换勾选，右键单击时选中节点
    ''' </summary>
    Protected Overrides Sub OnNodeMouseClick(e As TreeNodeMouseClickEventArgs)
        MyBase.OnNodeMouseClick(e)
        ' A right click selects the node, so selection-based calls such as CurrentNode see it.
        If e.Button = MouseButtons.Right AndAlso Not e.Node.IsSelected Then
            SelectedNode = e.Node
        End If
        If Not CheckBoxes Then Return
        If (m_bLeafOnly And e.Node.FirstNode Is Nothing) Or Not m_bLeafOnly Then
            ' Bounds covers the label, not the check box, so clicks on the box are left to the
            ' native toggle and only text clicks toggle here; in leaf-only mode parents are
            ' skipped.
            If e.Node.Bounds.Contains(e.X, e.Y) Then
                e.Node.Checked = Not e.Node.Checked
            End If
        End If
    End Sub

    ''' <summary>
    ''' 取消或全选树中的所有节点，CheckBoxes节点有效
    ''' </summary>
    Public Sub CheckedAllNodes(ByVal Checked As Boolean)
        ' Requires both check boxes and multi-select, and changes only root-level nodes, not their
        ' descendants. Each assignment goes through OnBeforeCheck and OnAfterCheck, so
        ' NodeCheckChanged can fire for each node set here.
        If Not CheckBoxes Then Return
        If Not m_bMultiSelect Then Return
        If GetNodeCount(False) = 0 Then Return
        Dim bCheckeds As Boolean
        Dim bChild As Boolean
        For Each oNode As TreeNode In Nodes
            bChild = oNode.GetNodeCount(False) > 0
            ' The Integer 0 or 1 becomes False or True; in leaf-only mode roots with children are
            ' skipped.
            bCheckeds = If(m_bLeafOnly And bChild, 0, 1)
            If bCheckeds <> 0 Then oNode.Checked = Checked
        Next
    End Sub

    ''' <summary>
    ''' 取消或全选子节点中的所有节点，CheckBoxes节点有效
    ''' </summary>
    Public Sub CheckedAllChildNodes(ByVal node As TreeNode, ByVal Checked As Boolean)
        If Not CheckBoxes Then Return
        If Not m_bMultiSelect Then Return
        ' Same preconditions as CheckedAllNodes, plus the node must have children; only direct
        ' children change, and leaf-only mode skips those with children of their own.
        Dim bChild As Boolean = node.GetNodeCount(False) > 0
        If Not bChild Then Return
        Dim bCheckeds As Boolean
        For Each oNode As TreeNode In node.Nodes
            bChild = oNode.GetNodeCount(False) > 0
            bCheckeds = If(m_bLeafOnly And bChild, 0, 1)
            If bCheckeds <> 0 Then oNode.Checked = Checked
        Next
    End Sub
    ''' <summary>
    ''' 添加节点
    ''' </summary>
    Public Function AddNode(ByVal node As TreeNode, Optional ByVal fkey As String = "", Optional ByVal noCheckBoxes As Boolean = False, Optional ByVal checked As Boolean = False) As Integer
        ' An unknown or empty fkey adds the node at root level.
        Dim Nodes As TreeNodeCollection = GetChildren(fkey)
        AddNode = Nodes.Add(node)
        Dim key As String = node.Name
        ' A duplicate Name replaces the map entry; the earlier node stays in the tree but GetNode
        ' no longer returns it. Only this node is registered, not children it already carries.
        If m_oChilds.ContainsKey(key) Then
            m_oChilds(key) = node
        Else
            m_oChilds.Add(key, node)
        End If
        ' CheckBoxes must already be on for the checked and noCheckBoxes arguments to take effect.
        If CheckBoxes Then
            NodeSetting(node, noCheckBoxes, checked)
        End If
    End Function
    ''' <summary>
    ''' 获取指定节点的子节点集
    ''' </summary>
    Private Function GetChildren(ByVal fkey As String) As TreeNodeCollection
        '设置新节点的父节点
        Dim foNode As TreeNode = Nothing
        ' Parent lookup goes through m_oChilds, not a tree search, so the parent must itself have
        ' been added through AddNode.
        If Not String.IsNullOrEmpty(fkey) Then
            If m_oChilds.ContainsKey(fkey) Then foNode = m_oChilds(fkey)
        End If

        If foNode Is Nothing Then
            GetChildren = Nodes
        Else
            GetChildren = foNode.Nodes
        End If
    End Function
    ''' <summary>
    ''' 创建新节点
    ''' </summary>
    ''' <param name="insIdx">在节点集合中插入的位置，-1则为末端增加</param>
    Private Function NewNode(ByVal key As String, ByVal text As String, ByVal Nodes As TreeNodeCollection, Optional ByVal icon As String = "", Optional ByVal selectedIcon As String = "", Optional ByVal noCheckBoxes As Boolean = False, Optional ByVal Expand As Boolean = False, Optional ByVal checked As Boolean = False, Optional ByVal color As Color = Nothing, Optional ByVal insIdx As Integer = -1) As TreeNode
        '创建新节点
        If insIdx > -1 Then
            ' icon picks the overload: empty means no image, a numeric string like "2" is an
            ' ImageList index, other text is an ImageList key; an empty selectedIcon reuses icon.
            If Len(icon) = 0 Then
                NewNode = Nodes.Insert(insIdx, key, text)
            ElseIf IsNumeric(icon) Then
                NewNode = Nodes.Insert(insIdx, key, text, CInt(icon), CInt(IIf(selectedIcon = "", icon, selectedIcon)))
            Else
                NewNode = Nodes.Insert(insIdx, key, text, icon, CStr(IIf(selectedIcon = "", icon, selectedIcon)))
            End If
        Else
            If Len(icon) = 0 Then
                NewNode = Nodes.Add(key, text)
            ElseIf IsNumeric(icon) Then
                NewNode = Nodes.Add(key, text, CInt(icon), CInt(IIf(selectedIcon = "", icon, selectedIcon)))
            Else
                NewNode = Nodes.Add(key, text, icon, CStr(IIf(selectedIcon = "", icon, selectedIcon)))
            End If
        End If
        ' The tooltip repeats the text, and the key is registered after insertion, replacing any
        ' earlier node under the same key.
        NewNode.ToolTipText = text
        '保存节点'引用
        If m_oChilds.ContainsKey(key) Then
            m_oChilds(key) = NewNode
        Else
            m_oChilds.Add(key, NewNode)
        End If
        ' Nothing for Color is Color.Empty, so the default leaves ForeColor unchanged.
        If color <> Nothing Then NewNode.ForeColor = color
        If Expand Then NewNode.Expand()

        '复选框模式
        If CheckBoxes Then
            NodeSetting(NewNode, noCheckBoxes, checked)
        End If
    End Function
    ''' <summary>
    ''' 扩展：创建新节点
    ''' </summary>
    Public Function AddNode(ByVal key As String, ByVal text As String, Optional ByVal fkey As String = "", Optional ByVal icon As String = "", Optional ByVal selectedIcon As String = "", Optional ByVal NoCheckBoxes As Boolean = False, Optional ByVal Expand As Boolean = False, Optional ByVal checked As Boolean = False, Optional ByVal color As Color = Nothing, Optional ByVal insIdx As Integer = -1) As TreeNode
        ' Same parent resolution as the other overload, but returns the created node rather than
        ' an index.
        Dim Nodes As TreeNodeCollection = GetChildren(fkey)
        AddNode = NewNode(key, text, Nodes, icon, selectedIcon, NoCheckBoxes, Expand, checked, color, insIdx)
    End Function
    ''' <summary>
    ''' 初始节点设置
    ''' </summary>
    Private Sub NodeSetting(ByRef node As TreeNode, Optional noCheckBoxes As Boolean = False, Optional ByVal checked As Boolean = False)
        '操作父子节点的Checked属性
        If checked Then
            ' Checking a new node also expands its ancestors and selects it; in leaf-only mode a
            ' node added with noCheckBoxes is not checked.
            ExpandAllParent(node)
            SelectedNode = node
            If (m_bLeafOnly And Not noCheckBoxes) Or Not m_bLeafOnly Then node.Checked = checked
        End If
        ' In leaf-only mode a node without a box has it hidden, and a node with a box hides the
        ' boxes of all its ancestors, since they now have a child.
        If m_bLeafOnly Then
            If noCheckBoxes Then
                ''隐藏节点上的复选框，且可以取消选中
                SetCheckBoxState(node, 0)
            Else
                '显示节点上的复选框；只需要将父节点中选中节点取消选中
                CancelAllChecked(node)
            End If
        End If
    End Sub
    ''' <summary>
    ''' 设置节点父节点的勾选样式为隐藏模式
    ''' </summary>
    Private Sub CancelAllChecked(node As TreeNode)
        ' Hides rather than unchecks: every ancestor up to the root gets state 0.
        If node Is Nothing Then Return
        If Not m_bLeafOnly Then Return
        Dim Parent = node.Parent
        Do While Not Parent Is Nothing
            SetCheckBoxState(Parent, 0)
            Parent = Parent.Parent
        Loop
    End Sub
    ''' <summary>
    ''' 展开指定节点的所有父节点
    ''' </summary>
    Public Sub ExpandAllParent(ByVal Node As TreeNode)
        '展开所有父节点
        '获取节点的父节点
        Dim nodParent As TreeNode = Node.Parent
        ' Walks up to the root, expanding only collapsed ancestors; the node itself is not
        ' expanded.
        Do While Not nodParent Is Nothing
            If Not nodParent.IsExpanded Then
                nodParent.Expand()
            End If
            nodParent = nodParent.Parent
        Loop
    End Sub
    ''' <summary>
    ''' 添加前验证
    ''' </summary>
    Protected Overrides Sub OnBeforeCheck(e As TreeViewCancelEventArgs)
        MyBase.OnBeforeCheck(e)
        If Not CheckBoxes Then Return
        ' Blocks checking or unchecking any node with children in leaf-only mode, whether by
        ' click, by code or from CheckedAllNodes.
        If m_bLeafOnly And Not e.Node.FirstNode Is Nothing Then
            e.Cancel = True
            Return
        End If
    End Sub
    ''' <summary>
    ''' 添加后验证
    ''' </summary>
    Protected Overrides Sub OnAfterCheck(e As TreeViewEventArgs)
        MyBase.OnAfterCheck(e)
        If Not CheckBoxes Then Return
        ' Example in single mode: A is checked and B gets checked. NodeCheck(B) sets A.Checked to
        ' False, which re-enters here for A, clears m_oCheckedNode, selects A and raises the event
        ' for A. Back in NodeCheck(B), m_oCheckedNode becomes B, then B is selected and its event
        ' raised.
        If Not m_bMultiSelect Then
            '只能选择一个节点，级联删除已选择的节点
            NodeCheck(e.Node)
        End If
        ' Every check change, in either mode, moves the selection to the changed node.
        SelectedNode = e.Node
        RaiseEvent NodeCheckChanged(e.Node)
    End Sub

    ''' <summary>
    ''' 设置哪个节点为单选(Checked = True)
    ''' </summary>
    Private Sub NodeCheck(ByVal node As TreeNode)
        '使父节点能被选中
        If node.Checked Then
            '取消前一个Checked = True节点的状态
            If Not m_oCheckedNode Is Nothing AndAlso m_oCheckedNode IsNot node Then m_oCheckedNode.Checked = False
            ' Assigned after unchecking the previous node, because that unchecking re-enters
            ' NodeCheck and sets this field to Nothing.
            m_oCheckedNode = node
        Else
            ' Unchecking the current node leaves no checked node in single mode.
            m_oCheckedNode = Nothing
        End If
    End Sub
    ''' <summary>
    ''' 获取指定节点
    ''' </summary>
    Public Function GetNode(ByVal key As String) As TreeNode
        ' Unknown keys give Nothing rather than an exception.
        If Not m_oChilds.ContainsKey(key) Then Return Nothing
        Return m_oChilds(key)
    End Function
    ''' <summary>
    ''' 删除指定节点
    ''' </summary>
    Public Overloads Sub Remove(ByVal key As String)
        '删除菜单
        Dim oNode As TreeNode = GetNode(key)
        If Not oNode Is Nothing Then
            If oNode.Parent Is Nothing Then
                ' Root nodes are removed from Nodes and others from their parent's collection;
                ' then the node and all its descendants are unregistered.
                Nodes.Remove(oNode)
            Else
                oNode.Parent.Nodes.Remove(oNode)
            End If
            RemoveNodes(oNode)
        End If
        If m_oCheckedNode Is Nothing Then Return
        ' The checked reference is cleared by key even when the key was not registered, and when
        ' the checked node went out of the tree with a removed ancestor.
        If m_oCheckedNode.Name = key OrElse m_oCheckedNode.TreeView IsNot Me Then
            m_oCheckedNode = Nothing
        End If
    End Sub
    ''' <summary>
    ''' 当某子节点Remove时，对树进行级联删除
    ''' </summary>
    Private Sub RemoveNodes(ByVal oNode As TreeNode)
        ' Pre-order: the node's key is dropped first, then each child's subtree.
        m_oChilds.Remove(oNode.Name)
        If Not oNode.Nodes Is Nothing Then
            For Each oChild As TreeNode In oNode.Nodes
                RemoveNodes(oChild)
            Next
        End If
    End Sub
    ''' <summary>
    ''' 移除节点的所有子节点
    ''' </summary>
    Public Overloads Sub RemoveChild(ByVal key As String)
        ' Unknown keys are ignored.
        Dim node As TreeNode = GetNode(key)
        If node Is Nothing Then
            Exit Sub
        Else
            Call RemoveChild(node)
        End If
    End Sub
    ''' <summary>
    ''' 移除节点的所有子节点
    ''' </summary>
    Public Overloads Sub RemoveChild(ByVal node As TreeNode)
        ' Keys are unregistered before Clear, while the children can still be enumerated; the node
        ' itself stays registered.
        If node.Nodes.Count <= 0 Then Exit Sub '无节点
        Call RemoveChildNodes(node)
        Call node.Nodes.Clear()
    End Sub
    ''' <summary>
    ''' 子节点删除时，同时递归删除其下所有子节点的'key’
    ''' </summary>
    Private Sub RemoveChildNodes(ByVal Node As TreeNode)
        '级连删除子节点
        If Node.Nodes.Count <= 0 Then Exit Sub
        ' Post-order: a child's descendants are unregistered before the child itself.
        For Each Child As TreeNode In Node.Nodes
            If Child.Nodes.Count > 0 Then
                '递归删除子节点的子节点
                Call RemoveChildNodes(Child)
            End If
            m_oChilds.Remove(Child.Name)
        Next
    End Sub
    ''' <summary>
    ''' 清除节点
    ''' </summary>
    Public Overloads Sub Clear()
        ' Resets the map and the single-mode checked node together with the tree.
        m_oChilds.Clear()
        Nodes.Clear()
        m_oCheckedNode = Nothing
    End Sub

    ''' <summary>
    ''' 当前选中的节点
    ''' </summary>
    Public Function CurrentNode() As TreeNode
        CurrentNode = SelectedNode
    End Function
    ''' <summary>
    ''' 获取节点的'Key’
    ''' </summary>
    Public Function GetKeyByNode(Optional ByRef tn As TreeNode = Nothing) As String
        ' tn is ByRef, so a variable passed in as Nothing receives the selected node. The search
        ' is linear over the map, and an unregistered node gives an empty string.
        If tn Is Nothing Then tn = CurrentNode()
        For Each I In m_oChilds.Keys
            Dim ntn = m_oChilds(I)
            If ntn Is tn Then
                Return I
            End If
        Next
        Return ""
    End Function
    ''' <summary>
    ''' 树的样式设置,此方法不够好
    ''' </summary>
    Public Sub SetSysStyle(ByVal style As String, Optional ByVal treeStyle As Boolean = False)
        ' The style is XML: root/sys@bgc sets BackColor, and root/tree@size sets the font size
        ' only when treeStyle is True.
        If String.IsNullOrEmpty(style) Then Return
        Dim XML As New XmlDocument()
        ' With no resolver, external references in the document are not fetched while loading.
        XML.XmlResolver = Nothing
        XML.LoadXml(style)
        Dim T As XmlElement = XML.SelectSingleNode("root/sys")
        If Not T Is Nothing AndAlso T.HasAttribute("bgc") Then
            ' bgc must be a signed ARGB integer in text, e.g. "-1" gives opaque white; a
            ' non-numeric value throws on conversion.
            BackColor = Color.FromArgb(T.GetAttribute("bgc"))
        End If
        If Not treeStyle Then Return
        Dim T2 As XmlElement = XML.SelectSingleNode("root/tree")
        If Not T2 Is Nothing AndAlso T2.HasAttribute("size") Then
            ' The size is in points and keeps the font family; at 16 or more the row height
            ' follows the 23:12 ratio, e.g. size 24 gives ItemHeight 46, and smaller sizes keep
            ' the current height.
            Font = New Font(Font.FontFamily, Int32.Parse(T2.GetAttribute("size")))
            If Font.Size >= 16 Then
                ItemHeight = Font.Size * 23 / 12
            End If
        End If
    End Sub
#End Region
End Class
''' <summary>
''' Win32 constants, the ANSI SendMessage import and the item structure used by SetCheckBoxState;
''' the private constructor keeps the class from being instantiated.
''' </summary>
Friend Class NativeMethods
    Public Const GetItemMessage As Integer = 4364
    Public Const SetItemMessage As Integer = 4365
    Public Const TVIF_STATE As UInteger = 8UI
    Public Const TVIF_HANDLE As UInteger = 16UI
    Public Const ItemStateBitTwoFiftySix As UInteger = 256UI
    Public Const StateImageMask As Integer = 61440
    Public Const ItemStateBitTwo As Integer = 2

    ''' <summary>
    ''' lParam is ByRef, so a get message can fill the structure in place before it is sent back
    ''' with a set message.
    ''' </summary>
    <DllImport("user32", CharSet:=CharSet.Ansi, SetLastError:=True, ExactSpelling:=True)>
    Public Shared Function SendMessageA(hwnd As IntPtr, wMsg As UInteger, wParam As Integer,
        ByRef lParam As TreeItemInfo) As Integer
    End Function

    Private Sub New()
    End Sub

    ''' <summary>
    ''' Moves an index into the state-image bits covered by StateImageMask, e.g. 1 gives 4096 and 0
    ''' gives 0.
    ''' </summary>
    Public Shared Function ShiftToStateIndex(iIndex As Integer) As UInteger
        Return CUInt(iIndex) << 12
    End Function

    ''' <summary>
    ''' Fields are marshalled in declaration order; SetCheckBoxState fills only Mask, ItemHandle,
    ''' State and StateMask and leaves the rest zero.
    ''' </summary>
    Public Structure TreeItemInfo
        Public Mask As UInteger
        Public ItemHandle As IntPtr
        Public State As UInteger
        Public StateMask As UInteger
        Public Text As IntPtr
        Public TextMaxLength As Integer
        Public ImageIndex As Integer
        Public SelectedImageIndex As Integer
        Public ChildCount As Integer
        Public Param As IntPtr
        Public IntegralSize As Integer
        Public ExtendedState As UInteger
        Public WindowHandle As IntPtr
        Public ExpandedImageIndex As Integer
    End Structure
End Class
