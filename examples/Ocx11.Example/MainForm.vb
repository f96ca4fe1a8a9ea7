Imports System.Collections.Specialized

''' <summary>One form hosting the library's controls over a small table of orders.</summary>
Public Class MainForm
    Inherits Form

    ''' <summary>
    ''' Orders table behind the grid. Its DefaultView's RowFilter is what the filter list and the
    ''' custom filter dialog change.
    ''' </summary>
    Private ReadOnly table As New DataTable("Orders")
    ''' <summary>
    ''' Read-only and with no add row, so the grid only displays data. ShowPage replaces its
    ''' DataSource for every page.
    ''' </summary>
    Private ReadOnly grid As New MyGrid With {.Location = New Point(10, 40), .Size = New Size(560, 330), .ReadOnly = True, .AllowUserToAddRows = False}
    Private ReadOnly search As New SearchBoxControl With {.Location = New Point(225, 10)}
    Private WithEvents pager As New MyPage With {.Location = New Point(10, 380), .Width = 760}
    Private WithEvents filterList As New FilterListControl
    Private ReadOnly tree As New MyNewTree With {.Location = New Point(580, 210), .Size = New Size(190, 160), .ShowSearch = True}
    Private ReadOnly yesNo As New MyCbo With {.Location = New Point(10, 8), .Width = 100}
    ''' <summary>
    ''' XML conditions passed to the custom filter dialog and back. The next opening of the dialog
    ''' starts from the last accepted set.
    ''' </summary>
    Private conditions As String = ""

    Public Sub New()
        Text = "Ocx11"
        ClientSize = New Size(780, 420)
        table.Columns.Add("Name", GetType(String))
        table.Columns.Add("Qty", GetType(Integer))
        table.Columns.Add("Date", GetType(Date))
        Dim names = {"Apple", "Banana", "Cherry", "Durian", "Elderberry"}
        Dim values As New OrderedDictionary
        For i = 1 To 30
            ' Row i gets names(i Mod 5), so row 1 is Banana and row 5 is Apple. Qty runs from 3 to
            ' 90, and each row is one day later than the one before.
            table.Rows.Add(names(i Mod 5), i * 3, New Date(2024, 1, 1).AddDays(i))
            ' Keyed by name, so repeated names overwrite the same entry. The list ends with five
            ' entries in first-seen order: Banana through Elderberry, then Apple.
            values(names(i Mod 5)) = names(i Mod 5)
        Next
        Controls.AddRange({grid, search, pager, filterList, tree, yesNo})
        search.Grid = grid
        ' True adds the blank and non-blank entries to the list, as FilterListTests shows.
        filterList.Init("Name", values, True, "", 190, 190)
        filterList.Location = New Point(580, 10)
        tree.AddNode("fruit", "Fruit")
        tree.AddNode("apple", "Apple", "fruit")
        tree.AddNode("cherry", "Cherry", "fruit")
        tree.AddNode("veg", "Vegetables")
        tree.AddNode("carrot", "Carrot", "veg")
        tree.ExpandAll()
        ' Value:text pairs. The default "0" selects No.
        yesNo.SetItems("1:Yes,0:No", "0")
        pager.SetPageInfo(True, 10)
        ' Page 1 at 10 per page puts rows 0-9 in the grid, and the pager shows 30 records over 3
        ' pages.
        ShowPage(1, 10)
    End Sub

    ''' <summary>Shows one page of the table's filtered view.</summary>
    Private Sub ShowPage(index As Integer, size As Integer) Handles pager.PageIndexChanged
        ' ToTable copies only the rows that pass the current RowFilter, so the row count and the
        ' pages follow the filter.
        Dim rows = table.DefaultView.ToTable()
        Dim page = rows.Clone()
        ' Size 0 means paging is off and the whole view is shown. Page 2 of 10 gives rows 10 to
        ' 19. Page 4 with 30 rows gives first 30 and last 29, so the loop adds nothing, and an
        ' empty view gives last -1.
        Dim first = If(size = 0, 0, (index - 1) * size)
        Dim last = If(size = 0, rows.Rows.Count, Math.Min(rows.Rows.Count, first + size)) - 1
        For i = first To last
            page.ImportRow(rows.Rows(i))
        Next
        grid.DataSource = page
        pager.ShowPageInfo("订单", size, rows.Rows.Count, index)
    End Sub

    Private Sub ApplyFilter(filter As String, selected As String) Handles filterList.OkClicked
        ' An empty filter, which the filter list raises when nothing is checked, shows all rows.
        ' Paging restarts at page 1 because the old index may lie past the new page count.
        table.DefaultView.RowFilter = filter
        ShowPage(1, pager.PageSize)
    End Sub

    Private Sub CustomFilter() Handles filterList.CustomFilterClicked
        Dim filter As String = ""
        Using dialog As New frm_CustomFilter
            ' The dialog fills conditions and filter only on OK. On Cancel neither the view nor
            ' the saved conditions change, as CustomFilterTests shows.
            If dialog.ShowAndReturn("名称", "Name", conditions, filter, GetType(String)) = DialogResult.OK Then ApplyFilter(filter, "")
        End Using
    End Sub
End Class

Module Program
    <STAThread>
    Sub Main()
        Application.Run(New MainForm)
    End Sub
End Module
