''' <summary>
''' Checks the search built into MyNewTree in both of its modes. By default, typing in txtSearchNode
''' and clicking the private search button highlights matches in gold and expands their parents.
''' With CreateNewTree set, typing alone filters the tree down to matches and their ancestors, and
''' clearing the text brings the full tree back. The last test confirms that select, expand and
''' check events, and the keyed node methods, pass through the wrapper; mode flags are set before
''' Host.
''' </summary>
Public Class SearchTreeTests
    Private ReadOnly tree As New MyNewTree With {.ShowSearch = True}

    ''' <summary>Reports ─ Sales report, Stock; Orders</summary>
    Private Sub Fill()
        tree.AddNode("rep", "Reports")
        tree.AddNode("sales", "Sales report", "rep")
        tree.AddNode("stock", "Stock", "rep")
        tree.AddNode("ord", "Orders")
    End Sub

    Private Sub Search(text As String)
        tree.txtSearchNode.Text = text
        Part(tree, "SearchButton").PerformClick()
    End Sub

    <Fact>
    Public Sub Search_HighlightsMatchesAndExpandsTheirParents()
        Using f = Host(tree)
            Fill()
            Assert.True(tree.txtSearchNode.Visible)
            ' Matching ignores case, so REPORT hits Reports and Sales report but not Stock. The
            ' parent Reports is expanded so that its matching child is visible.
            Search("REPORT")
            Assert.Equal(Color.Gold, tree.GetNode("rep").BackColor)
            Assert.Equal(Color.Gold, tree.GetNode("sales").BackColor)
            Assert.Equal(Color.Empty, tree.GetNode("stock").BackColor)
            Assert.True(tree.GetNode("rep").IsExpanded)
            ' Searching with empty text clears the box and removes every gold highlight.
            Search("")
            Assert.Equal("", tree.txtSearchNode.Text)
            Assert.Equal(Color.Empty, tree.GetNode("sales").BackColor)
        End Using
    End Sub

    <Fact>
    Public Sub FilterMode_ShowsMatchesWithAncestorsAndRestoresWhenCleared()
        tree.CreateNewTree = True
        Using f = Host(tree)
            Fill()
            ' In filter mode the text change alone refilters: sto keeps only Stock and its
            ' ancestor Reports, drops Sales report and Orders, and selects the match.
            tree.txtSearchNode.Text = "sto"
            Assert.Equal({"rep"}, tree.Nodes.Cast(Of TreeNode).Select(Function(n) n.Name))
            Assert.Equal({"stock"}, tree.GetNode("rep").Nodes.Cast(Of TreeNode).Select(Function(n) n.Name))
            Assert.Same(tree.GetNode("stock"), tree.GetTree().SelectedNode)
            ' A term with no match leaves the tree with no nodes at all.
            tree.txtSearchNode.Text = "zz"
            Assert.Empty(tree.Nodes)
            tree.txtSearchNode.Text = ""
            Assert.Equal({"rep", "ord"}, tree.Nodes.Cast(Of TreeNode).Select(Function(n) n.Name))
            Assert.Equal(2, tree.GetNode("rep").Nodes.Count)
        End Using
    End Sub

    <Fact>
    Public Sub FilterMode_KeepsChecksMadeInTheFilteredView()
        tree.CreateNewTree = True
        tree.CheckBoxes = True
        tree.MultiSelect = True
        Using f = Host(tree)
            Fill()
            ' o matches every node here, ignoring case, so Orders stays visible and can be checked
            ' in the filtered view.
            tree.txtSearchNode.Text = "o"
            tree.GetNode("ord").Checked = True
            ' Clearing rebuilds the full tree, and the check made while filtered must still show
            ' on Orders.
            tree.txtSearchNode.Text = ""
            Assert.True(tree.GetNode("ord").Checked)
        End Using
    End Sub

    <Fact>
    Public Sub EventsAndTreeMethods_PassThrough()
        tree.CheckBoxes = True
        Using f = Host(tree)
            Fill()
            Dim seen As New List(Of String)
            AddHandler tree.AfterSelect, Sub(s, e) seen.Add("select " & e.Node.Name)
            AddHandler tree.AfterExpand, Sub(s, e) seen.Add("expand " & e.Node.Name)
            AddHandler tree.NodeCheckChanged, Sub(n) seen.Add("check " & n.Name)
            tree.SelectedNode = tree.GetNode("ord")
            tree.GetNode("rep").Expand()
            tree.GetNode("stock").Checked = True
            ' Checking Stock also selects it, so a select event comes before its check event.
            Assert.Equal({"select ord", "expand rep", "select stock", "check stock"}, seen)
            Assert.Same(tree.GetNode("stock"), tree.CheckedNode)
            ' RemoveChild drops the children, and the keys of the removed nodes stop resolving.
            tree.RemoveChild("rep")
            Assert.Null(tree.GetNode("sales"))
            tree.Remove("ord")
            Assert.Null(tree.GetNode("ord"))
            tree.Clear()
            Assert.Empty(tree.Nodes)
        End Using
    End Sub
End Class
