''' <summary>
''' Exercises the custom cell types and editing controls by hand. Each editor is tied to a hosted
''' grid through EditingControlDataGridView, then driven with the calls a DataGridView makes during
''' editing rather than through BeginEdit. RecordingGrid keeps the last flag passed to
''' NotifyCurrentCellDirty, so a test can check when an editor marks the cell dirty. The checkbox
''' header test lets the grid paint first, because it reads the box's position from the header only
''' after painting.
''' </summary>
Public Class GridCellTests
    Private ReadOnly grid As New RecordingGrid With {.Size = New Size(500, 200)}

    ''' <summary>Records what an editor tells the grid: Mono's grid keeps no dirty flag of its own.</summary>
    Private Class RecordingGrid
        Inherits DataGridView
        ''' <summary>
        ''' Last value an editor reported. Tests reset it by hand where they need a fresh start.
        ''' </summary>
        Public Dirty As Boolean

        Public Overrides Sub NotifyCurrentCellDirty(dirty As Boolean)
            Me.Dirty = dirty
            ' Forwarded so the base grid still receives the notification.
            MyBase.NotifyCurrentCellDirty(dirty)
        End Sub
    End Class

    <Fact>
    Public Sub PopButtonColumn_AcceptsOnlyPopButtonCells()
        Dim column As New DataGridViewPopButtonColumn
        ' Any other cell type used as the template must throw InvalidCastException.
        Assert.Throws(Of InvalidCastException)(Sub() column.CellTemplate = New DataGridViewTextBoxCell)
        column.CellTemplate = New DataGridViewPopButtonCell
    End Sub

    <Fact>
    Public Sub PopButtonEditor_RaisesPopupAndReloadsTheCell()
        ' Top 220 puts the editor below the 200-pixel-high grid when both are hosted.
        Dim editor As New DataGridViewPopButtonEditingControl With {.Top = 220}
        Using f = Host(grid, editor)
            grid.Columns.Add(New DataGridViewPopButtonColumn With {.Name = "Who"})
            grid.Rows.Add(2)
            grid.CurrentCell = grid.Rows(1).Cells(0)
            grid.CurrentCell.Value = "Ann"
            editor.EditingControlDataGridView = grid
            ' Loads the current cell's value, Ann, into the editor's text box.
            editor.PrepareEditingControlForEdit(True)
            Dim text As TextBox = Part(editor, "txt")
            Assert.Equal("Ann", text.Text)

            Dim seen As New List(Of String)
            AddHandler editor.Popup, Sub(s, e)
                                         seen.Add("popup " & e.RowIndex & " " & e.ColumnIndex)
                                         ' The handler changes the cell, and the test expects the
                                         ' button click to reload the text box from it.
                                         grid.CurrentCell.Value = "Bob"
                                     End Sub
            AddHandler editor.popClear, Sub(row, col)
                                            seen.Add("clear " & row & " " & col)
                                            grid.CurrentCell.Value = Nothing
                                        End Sub
            Part(editor, "btnPop").PerformClick()
            Assert.Equal("Bob", text.Text)
            Part(editor, "btnClear").PerformClick()
            Assert.Equal("", text.Text)
            ' Both events receive the current cell's row 1 and column 0.
            Assert.Equal({"popup 1 0", "clear 1 0"}, seen)
        End Using
    End Sub

    <Fact>
    Public Sub PopButtonEditor_EnterMarksDirtyOnlyWhenChangedAndDeleteEmpties()
        Dim editor As New DataGridViewPopButtonEditingControl(False)
        Using f = Host(grid)
            grid.Columns.Add(New DataGridViewPopButtonColumn)
            grid.Rows.Add(1)
            grid.CurrentCell = grid.Rows(0).Cells(0)
            grid.CurrentCell.Value = "Ann"
            editor.EditingControlDataGridView = grid
            editor.PrepareEditingControlForEdit(False)
            ' Enter is left to the grid. With the text unchanged, it must not mark the cell dirty.
            Assert.False(editor.EditingControlWantsInputKey(Keys.Enter, True))
            Assert.False(grid.Dirty)
            Assert.True(editor.EditingControlWantsInputKey(Keys.Delete, True))
            ' Delete is taken by the editor and empties its formatted value.
            Assert.Equal("", editor.GetEditingControlFormattedValue(DataGridViewDataErrorContexts.Formatting))
            editor.EditingControlWantsInputKey(Keys.Enter, True)
            Assert.True(editor.EditingControlValueChanged)
            ' Enter after that change marks the editor as changed and the grid as dirty.
            Assert.True(grid.Dirty)
        End Using
    End Sub

    <Fact>
    Public Sub CalendarEditor_ExchangesShortDatesAndMarksDirty()
        Dim editor As New DataGridViewCalendarEditingControl With {.Top = 220}
        Using f = Host(grid, editor)
            grid.Columns.Add("When", "When")
            grid.Rows.Add(1)
            grid.CurrentCell = grid.Rows(0).Cells(0)
            editor.EditingControlDataGridView = grid
            editor.Value = New Date(2024, 3, 5)
            ' Setting Value may already have reported dirty, so the flag is reset to see only what
            ' the next three inputs do.
            grid.Dirty = False
            editor.EditingControlFormattedValue = 5
            editor.EditingControlFormattedValue = ""
            editor.EditingControlFormattedValue = "no date"
            ' An integer, an empty string and unparsable text are all ignored: the date stays and
            ' nothing is marked dirty.
            Assert.Equal(New Date(2024, 3, 5), editor.Value)
            Assert.False(grid.Dirty)
            ' Both sides use short-date text in the current culture, so the check holds in any
            ' culture.
            editor.EditingControlFormattedValue = New Date(2025, 12, 31).ToShortDateString()
            Assert.Equal(New Date(2025, 12, 31), editor.Value.Date)
            Assert.Equal(New Date(2025, 12, 31).ToShortDateString(), editor.GetEditingControlFormattedValue(DataGridViewDataErrorContexts.Formatting))
            Assert.True(editor.EditingControlValueChanged)
            Assert.True(grid.Dirty)
        End Using
    End Sub

    <Fact>
    Public Sub CheckBoxHeader_TogglesOnAClickInsideItsBox()
        Dim header As New DataGridViewCheckBoxHeaderCell
        Using f = Host(grid)
            grid.Columns.Add("A", "")
            grid.Columns.Add(New DataGridViewCheckBoxColumn With {.HeaderCell = header})
            grid.Refresh()
            ' Lets the paint run so the header has a box location and size to read.
            Application.DoEvents()
            Dim clicks As New List(Of String)
            AddHandler header.OnCheckBoxHeaderClicked, Sub(s, e) clicks.Add(e.CheckState & " " & e.ColumnIndex)
            Dim box As Point = Part(header, "checkBoxLocation")
            Dim cell As Point = Part(header, "cellLocation")
            Assert.NotEqual(Size.Empty, Part(header, "checkBoxSize"))
            ' Column 1 and row -1 address the header cell. x and y are relative to that cell.
            Dim click = Sub(x As Integer, y As Integer) Invoke(header, "OnMouseClick", New DataGridViewCellMouseEventArgs(1, -1, x, y, New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0)))
            ' Two pixels inside the box, using the box's offset within the cell.
            click(box.X - cell.X + 2, box.Y - cell.Y + 2)
            click(box.X - cell.X + 2, box.Y - cell.Y + 2)
            click(0, 0)
            ' The two clicks on the box toggle to True and then False. The click at the cell's
            ' corner raises nothing.
            Assert.Equal({"True 1", "False 1"}, clicks)
        End Using
    End Sub
End Class
