''' <summary>
''' Exercises MyTree's keyed node store and its check rules on a shown form. Fill builds a small
''' keyed hierarchy through both AddNode overloads. The tests then find and remove nodes by key,
''' check nodes in single mode (one checked node at a time), multi mode and leaf-only mode, apply a
''' style from XML, and read owner-drawn pixels off the screen. Each test sets CheckBoxes,
''' MultiSelect or draw options before Host, and xUnit gives each test a fresh tree.
''' </summary>
Public Class TreeTests
    Private ReadOnly tree As New MyTree With {.Size = New Size(300, 300)}

    ''' <summary>root ─ a ─ a1, a2; root ─ b</summary>
    Private Sub Fill()
        tree.AddNode("root", "Root")
        tree.AddNode("a", "A", "root")
        tree.AddNode("a1", "A1", "a")
        tree.AddNode("a2", "A2", "a")
        tree.AddNode(New TreeNode("B") With {.Name = "b"}, "root")
    End Sub

    <Fact>
    Public Sub KeyedNodes_AreFoundRemovedAndPurged()
        Using f = Host(tree)
            Fill()
            Assert.Equal("A", tree.GetNode("a1").Parent.Text)
            Assert.Equal("b", tree.GetKeyByNode(tree.GetNode("root").Nodes(1)))
            ' An unknown parent key doesn't fail; the node is added at root level, after root.
            tree.AddNode("x", "X", "nowhere")
            Assert.Same(tree.GetNode("x"), tree.Nodes(1))
            ' RemoveChild removes a1 and a2 and purges their keys, while a itself stays.
            tree.RemoveChild("a")
            Assert.Null(tree.GetNode("a1"))
            Assert.NotNull(tree.GetNode("a"))
            ' Removing a node purges the keys of its whole subtree, which leaves x as the only
            ' root.
            tree.Remove("root")
            Assert.Null(tree.GetNode("a"))
            Assert.Null(tree.GetNode("b"))
            Assert.Equal(1, tree.Nodes.Count)
            tree.Clear()
            Assert.Null(tree.GetNode("x"))
            ' A node with no key yields an empty string rather than Nothing.
            Assert.Equal("", tree.GetKeyByNode(New TreeNode))
        End Using
    End Sub

    <Fact>
    Public Sub SingleMode_KeepsOneCheckedNode()
        tree.CheckBoxes = True
        Using f = Host(tree)
            Fill()
            Dim changes As New List(Of String)
            AddHandler tree.NodeCheckChanged, Sub(n) changes.Add(n.Name & " " & n.Checked)
            tree.GetNode("a1").Checked = True
            ' Checking b in single mode unchecks a1 first, which is why the event list shows a1
            ' False before b True.
            tree.GetNode("b").Checked = True
            Assert.False(tree.GetNode("a1").Checked)
            Assert.Same(tree.GetNode("b"), tree.CheckedNode)
            Assert.Equal({tree.GetNode("b")}, tree.CheckedNodes())
            Assert.Equal({"a1 True", "a1 False", "b True"}, changes)
            tree.Remove("b")
            ' With nothing checked, CheckedNodes returns Nothing, not an empty array.
            Assert.Null(tree.CheckedNodes())
            tree.GetNode("a1").Checked = True
            ' Removing the parent of a checked node also clears CheckedNode.
            tree.Remove("a")
            Assert.Null(tree.CheckedNode)
            ' Nodes added straight to Nodes, bypassing AddNode, still obey the single-check rule.
            Dim p = tree.Nodes.Add("P"), q = tree.Nodes.Add("Q")
            p.Checked = True
            q.Checked = True
            Assert.False(p.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub MultiMode_ChecksAllRootsOrChildren()
        tree.CheckBoxes = True
        tree.MultiSelect = True
        Using f = Host(tree)
            Fill()
            tree.AddNode("c", "C")
            ' CheckedAllNodes touches only root nodes. CheckedAllChildNodes checks the children of
            ' a but not a itself, and CheckedNodes returns results in tree order.
            tree.CheckedAllNodes(True)
            Assert.Equal({"root", "c"}, tree.CheckedNodes().Select(Function(n) n.Name))
            tree.CheckedAllChildNodes(tree.GetNode("a"), True)
            Assert.Equal({"root", "a1", "a2", "c"}, tree.CheckedNodes().Select(Function(n) n.Name))
            ' Unchecking all roots leaves checked the children that were checked earlier.
            tree.CheckedAllNodes(False)
            Assert.Equal({"a1", "a2"}, tree.CheckedNodes().Select(Function(n) n.Name))
        End Using
    End Sub

    <Fact>
    Public Sub LeafOnly_NeverChecksParents()
        tree.CheckBoxes = True
        tree.MultiSelect = True
        Using f = Host(tree)
            Fill()
            ' With LeafOnly on, checking a and checking all roots both do nothing, since those
            ' nodes have children; only the leaf a2 takes the check.
            tree.LeafOnly = True
            tree.GetNode("a").Checked = True
            tree.CheckedAllNodes(True)
            tree.GetNode("a2").Checked = True
            Assert.Equal({"a2"}, tree.CheckedNodes().Select(Function(n) n.Name))
        End Using
    End Sub

    <Fact>
    Public Sub SetSysStyle_SetsBackColorAndScalesRows()
        Using f = Host(tree)
            tree.SetSysStyle("<root><sys bgc=""-1""/><tree size=""18""/></root>", True)
            ' Colors are compared by ARGB because a named Color never equals one built from a
            ' number.
            Assert.Equal(Color.White.ToArgb(), tree.BackColor.ToArgb())
            Assert.Equal(18, tree.Font.Size)
            ' At size 18 the rows become 34 pixels high; the second call, with size 9, shows that
            ' a smaller font doesn't shrink them.
            Assert.Equal(34, tree.ItemHeight)
            tree.SetSysStyle("<root><tree size=""9""/></root>", True)
            Assert.Equal(34, tree.ItemHeight)
        End Using
    End Sub

    <Fact>
    Public Sub OwnerDrawnNumericTags_GetARedBadge()
        tree.SetDrawMode = TreeViewDrawMode.OwnerDrawText
        tree.NeedDrawNodeCustom = True
        Using f = Host(tree)
            ' The test expects the custom drawing to turn this numeric Tag into a badge.
            tree.Nodes.Add(New TreeNode("Inbox") With {.Tag = "5"})
            tree.Refresh()
            Application.DoEvents()
            Dim area = tree.RectangleToScreen(tree.ClientRectangle)
            ' Captures the client area from the screen, so the form must be unobscured; only the
            ' top 23 pixel rows, where the first node sits, are scanned for the badge color.
            Using shot As New Bitmap(area.Width, area.Height), g = Graphics.FromImage(shot)
                g.CopyFromScreen(area.Location, Point.Empty, area.Size)
                Dim badge = ColorTranslator.FromHtml("#f56c6c").ToArgb()
                Dim xs = From x In Enumerable.Range(0, area.Width), y In Enumerable.Range(0, 23)
                         Where shot.GetPixel(x, y).ToArgb() = badge Select x
                Assert.NotEmpty(xs)
                ' Every badge pixel lies right of x = 200 in the 300-pixel-wide tree, so the badge
                ' is drawn toward the right edge, not beside the text.
                Assert.True(xs.Min() > 200)
            End Using
        End Using
    End Sub
End Class
