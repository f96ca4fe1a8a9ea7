''' <summary>
''' Drives the grid search box end to end. Each test hosts a MyGrid and the box on a shown form,
''' binds a small table, points the box at the grid, and then sets search text or clicks the box's
''' private buttons through Part. Assertions read back the match count, the 1-based position, the
''' result label, and cell or header colors: the current match is orange, other matches are yellow,
''' and unmatched cells keep Color.Empty. xUnit builds a fresh instance for every test, so grid and
''' box never carry state from one test to the next.
''' </summary>
Public Class SearchBoxTests
    Private ReadOnly grid As New MyGrid With {.Top = 30, .Size = New Size(600, 300)}
    Private ReadOnly box As New SearchBoxControl

    ''' <summary>
    ''' Every row gets City Rome, so a term that also matched Rome or the City header would change
    ''' the counts asserted below; the terms used avoid both.
    ''' </summary>
    Private Shared Function Table(ParamArray names() As String) As DataTable
        Dim t As New DataTable
        t.Columns.Add("Name")
        t.Columns.Add("City")
        For Each n In names
            t.Rows.Add(n, "Rome")
        Next
        Return t
    End Function

    Private Function Result() As String
        ' Reads the box's private result label by reflection, because the tests assert on its
        ' exact text.
        Return Part(box, "ResultLabel").Text
    End Function

    Private Function CellColor(row As Integer) As Color
        ' Column 0 is Name, the only column that the test terms can match.
        Return grid.Rows(row).Cells(0).Style.BackColor
    End Function

    <Fact>
    Public Sub Typing_FindsMatchingCellsAndHighlightsTheSelectedOne()
        Using f = Host(grid, box)
            grid.DataSource = Table("Anna", "ab", "Bob", "cab", "Dan")
            box.Grid = grid
            box.SearchTxtContent = "AB"
            ' Matching ignores case: AB finds ab in row 1 and cab in row 3, while Anna, Bob, Dan,
            ' the Rome cells and both headers don't contain it.
            Assert.Equal(2, box.SelectedCount)
            ' The label reads item 1 of 2, so positions are 1-based and a fresh search starts on
            ' the first match.
            Assert.Equal("第 1 项，共 2 项", Result())
            Assert.Equal(Color.Orange, CellColor(1))
            Assert.Equal(Color.Yellow, CellColor(3))
            Assert.Equal(Color.Empty, CellColor(0))
            ' Moving to the second match and then narrowing to a term with one hit checks that a
            ' new search starts again at position 1 and doesn't keep index 2.
            box.SelectedIndex = 2
            box.SearchTxtContent = "cab"
            Assert.Equal("第 1 项，共 1 项", Result())
            Assert.Equal(Color.Orange, CellColor(3))
        End Using
    End Sub

    <Fact>
    Public Sub UpDown_MoveThroughMatchesAndWrapOnlyWhenCircular()
        Using f = Host(grid, box)
            grid.DataSource = Table("ab", "cab", "Name")
            box.Grid = grid
            ' With a there are four matches: the Name column header, then the cells ab, cab and
            ' Name in row order. The header counts first, so it takes the orange current
            ' highlight.
            box.SearchTxtContent = "a"
            Assert.Equal(Color.Orange, grid.ColHeaderStyle(0).BackColor)
            Assert.Equal(4, box.SelectedCount)
            ' Down moves the current match from the header to row 0, which turns the header
            ' yellow.
            Part(box, "DownButton").PerformClick()
            Assert.Equal(Color.Yellow, grid.ColHeaderStyle(0).BackColor)
            Assert.Equal(Color.Orange, CellColor(0))
            ' Two Up clicks go from position 2 to 1, and the second then wraps to the last match,
            ' 4 of 4, because wrapping is still on here.
            Part(box, "UpButton").PerformClick()
            Part(box, "UpButton").PerformClick()
            Assert.Equal("第 4 项，共 4 项", Result())
            Dim edges As New List(Of String)
            ' Subscribed after the wraps so that only the blocked move below is recorded; at 4 of
            ' 4 the handler is expected to get first as False and last as True.
            AddHandler box.SearchBoxControlUpDownClick, Sub(first, last) edges.Add(first & " " & last)
            box.CircularSearch = False
            ' With wrapping off, Down at the last match stays at 4 and raises the up-down event
            ' once.
            Part(box, "DownButton").PerformClick()
            Assert.Equal(4, box.SelectedIndex)
            Assert.Equal({"False True"}, edges)
        End Using
    End Sub

    <Fact>
    Public Sub NoMatch_SaysSoAndDisablesUpDown()
        Using f = Host(grid, box)
            grid.DataSource = Table("ab")
            box.Grid = grid
            box.SearchTxtContent = "zz"
            Assert.Equal("没有找到相关记录", Result())
            Assert.False(Part(box, "UpButton").Enabled)
            Assert.False(Part(box, "DownButton").Enabled)
            ' Once allowed, the buttons work even with zero matches, and Up leaves the 1-based
            ' index at 1.
            box.CanUpDownWhenNoResult = True
            box.SearchTxtContent = "zy"
            Part(box, "UpButton").PerformClick()
            Assert.Equal(1, box.SelectedIndex)
        End Using
    End Sub

    <Fact>
    Public Sub ClearButton_EmptiesTheBoxAndCollapsesWhenAllowed()
        Using f = Host(grid, box)
            grid.DataSource = Table("ab")
            box.Grid = grid
            Dim cleared As Integer
            AddHandler box.ClearSearch, Sub() cleared += 1
            box.SearchTxtContent = "ab"
            Part(box, "ClearButton").PerformClick()
            Assert.Equal("", box.SearchTxtContent)
            Assert.Equal(1, cleared)
            Assert.Equal(Color.Empty, CellColor(0))
            ' Width before collapsing, kept so the test can prove that expanding restores it.
            Dim width = box.Width
            ' With the text just cleared, turning collapse on collapses the box at once to the
            ' clear button's width.
            box.CanCollopse = True
            Assert.True(box.Collopsed)
            Assert.Equal(Part(box, "ClearButton").Width, box.Width)
            ' In the collapsed state, the clear button expands the box instead of clearing it.
            Part(box, "ClearButton").PerformClick()
            Assert.False(box.Collopsed)
            Assert.Equal(width, box.Width)
            ' An unhosted box with no grid collapses as soon as the property is set.
            Assert.True(New SearchBoxControl With {.CanCollopse = True}.Collopsed)
        End Using
    End Sub

    <Fact>
    Public Sub NewGridData_ResetsTheSearch()
        Using f = Host(grid, box)
            grid.DataSource = Table("ab", "abc")
            box.Grid = grid
            box.SearchTxtContent = "ab"
            box.SelectedIndex = 2
            ' Binding new data resets the search: the text, the 1-based index and the count all go
            ' back to their empty values.
            grid.DataSource = Table("xy")
            Assert.Equal("", box.SearchTxtContent)
            Assert.Equal(1, box.SelectedIndex)
            Assert.Equal(0, box.SelectedCount)
        End Using
    End Sub
End Class
