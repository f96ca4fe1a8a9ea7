''' <summary>
''' Highlights, in an attached grid, each visible column header and cell whose displayed text
''' contains the typed text, ignoring case and surrounding spaces, and lets the user step through
''' the matches with the up and down buttons. Matches are numbered from 1: headers left to right
''' first, then cells row by row. m_iSelectedIndex picks the one that gets the orange style and is
''' scrolled into view. Each text change, index change or button press runs SearchGrid before
''' ControlStatus, because ControlStatus reads the totalFound that SearchGrid sets. The control can
''' also collapse to the width of its clear button while its right edge stays against its parent's.
''' </summary>
Public Class SearchBoxControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Once HideResult sets this, ControlStatus stops writing the result label; nothing shown here
    ''' sets it back.
    ''' </summary>
    Private bIsHidden As Boolean = False

    Public Sub New()
        MyBase.New()

        'Designer Support
        Me.InitializeComponent()

        MatchStyle.BackColor = Color.Yellow
        SelectedMatchStyle.BackColor = Color.Orange

        '取得DPI
        MetroFramework.DpiHelper.GetDpi(Me)
        ' Recomputed after the DPI is read; for example, a rate of 1.5 gives a 225-pixel label.
        resultLabelWidth = 150 * FormResources.DPIRate

        Reset()

        ' Taken after Reset has sized the text box; CollapseExpand restores this width when
        ' expanding.
        originalWidth = Width
    End Sub

#Region "Component Designer"

    ''' <summary>
    ''' Declared WithEvents so the grid's DataChanged event can reset the search.
    ''' </summary>
    Dim WithEvents m_oGrid As MyGrid

    Public Property Grid() As MyGrid
        Get
            Return m_oGrid
        End Get
        Set(ByVal value As MyGrid)
            m_oGrid = value
        End Set
    End Property

    Public Sub HideResult()
        bIsHidden = True
        ResultLabel.Text = ""
        ResultLabel.Width = 0
        SetTextBoxWidth()
    End Sub

    ''' <summary>
    ''' Setting non-empty text to "" raises TextChanged, which already searches once with empty
    ''' text.
    ''' </summary>
    Public Sub Reset()
        ContentTextBox.Text = ""

        ResultLabel.Text = ""
        ResultLabel.Width = 0
        SetTextBoxWidth()

        ' Match numbering is 1-based, so 1 means the first match.
        m_iSelectedIndex = 1
        totalFound = 0
    End Sub

    Private MatchStyle As New DataGridViewCellStyle
    Private SelectedMatchStyle As New DataGridViewCellStyle
    Private m_iSelectedIndex As Integer = 1
    Private totalFound As Integer = 0
    Private resultLabelWidth As Integer = 150 * FormResources.DPIRate

    Private Sub txtContent_TextChanged(sender As Object, e As EventArgs) Handles ContentTextBox.TextChanged
        ' New text numbers its matches afresh, from the first.
        m_iSelectedIndex = 1
        SearchGrid()
        ControlStatus()

        ' Whitespace-only text still clears every highlight, because it trims to empty, but it
        ' raises no ClearSearch.
        If ContentTextBox.Text = "" Then
            RaiseEvent ClearSearch()
        End If
    End Sub

#End Region

#Region "Function"

    Private Sub SearchGrid()
        If m_oGrid Is Nothing Then
            Exit Sub
        End If

        m_oGrid.ClearColHeaderStyle()

        ' Both sides are lowercased, so the match ignores case; an empty trimmed string matches
        ' nothing.
        Dim strAll As String = ContentTextBox.Text.Trim.ToLower
        Dim strContent As String = ""
        Dim iFound As Integer = 0
        Dim tmpCell As DataGridViewCell
        Dim tmpColumn As DataGridViewColumn

        For i = 0 To m_oGrid.Columns.Count - 1
            tmpColumn = m_oGrid.Columns(i)

            If tmpColumn.Visible AndAlso tmpColumn.Width <> 0 Then
                strContent = tmpColumn.HeaderCell.Value.ToString.ToLower

                If Not String.IsNullOrEmpty(strContent) AndAlso Not String.IsNullOrEmpty(strAll) _
                                    AndAlso strContent.Contains(strAll) Then
                    iFound += 1

                    ' Headers are counted before cells, so with two matching headers, index 3
                    ' selects the first matching cell.
                    If iFound = m_iSelectedIndex Then
                        m_oGrid.ColHeaderStyle(i) = SelectedMatchStyle
                        ' A row of -1 skips vertical scrolling and only moves horizontally.
                        ScrollToMatch(-1, i)
                    Else
                        m_oGrid.ColHeaderStyle(i) = MatchStyle
                    End If
                End If
            End If
        Next

        For j = 0 To m_oGrid.RowCount - 1
            For k = 0 To m_oGrid.ColumnCount - 1
                tmpCell = m_oGrid.Rows(j).Cells(k)

                If Not tmpCell.Visible Then
                    Continue For
                End If

                ' Compared by exact type name, so a subclass of the checkbox column is still
                ' searched.
                If tmpCell.OwningColumn.GetType.Name = "DataGridViewCheckBoxColumn" Then
                    Continue For
                End If

                If tmpCell.Value Is Nothing Then
                    strContent = ""
                Else
                    ' The formatted value is used, so matching follows the text the user sees, not
                    ' the raw value.
                    strContent = tmpCell.FormattedValue.ToString.ToLower
                End If

                If Not String.IsNullOrEmpty(strContent) AndAlso Not String.IsNullOrEmpty(strAll) _
                    AndAlso strContent.Contains(strAll) Then
                    iFound += 1

                    If iFound = m_iSelectedIndex Then
                        tmpCell.Style = SelectedMatchStyle
                        ScrollToMatch(j, k)
                    Else
                        tmpCell.Style = MatchStyle
                    End If
                ElseIf tmpCell.HasStyle Then
                    tmpCell.Style = Nothing
                End If
            Next
        Next

        ' An index above this total leaves no match selected or scrolled to.
        totalFound = iFound
        m_oGrid.Refresh()
    End Sub

    Private Sub ScrollToMatch(ByVal rowIndexNum As Integer, columnIndexNum As Integer)
        ' Row 0 also leaves the vertical position unchanged.
        If rowIndexNum > 0 Then
            Dim totalHeight As Integer = m_oGrid.Height
            ' For example, a 300-pixel grid with 30-pixel rows gives 10 visible rows.
            Dim visibleRowCount As Integer = totalHeight / m_oGrid.Rows(0).Height
            Dim iFirstDisplayedRowIndex As Integer

            If rowIndexNum > visibleRowCount Then
                ' With 10 visible rows, row 25 makes row 18 the first displayed row, which puts
                ' the match two rows above the bottom.
                iFirstDisplayedRowIndex = rowIndexNum - visibleRowCount + 3
            Else
                iFirstDisplayedRowIndex = 0
            End If

            m_oGrid.FirstDisplayedScrollingRowIndex = iFirstDisplayedRowIndex
        End If

        Dim iFirstDisplayedColIndex As Integer = -1
        Dim iTotalWidth As Integer
        ' Sums the widths of the columns up to and including the target, hidden ones too, and
        ' notes the first visible, unfrozen column.
        For tmpColumnIndex = 0 To columnIndexNum
            iTotalWidth += m_oGrid.Columns(tmpColumnIndex).Width

            If iFirstDisplayedColIndex = -1 AndAlso _
               m_oGrid.Columns(tmpColumnIndex).Visible AndAlso _
               Not m_oGrid.Columns(tmpColumnIndex).Frozen Then

                iFirstDisplayedColIndex = tmpColumnIndex
            End If
        Next

        Dim iGridWidth As Integer = m_oGrid.Width
        Dim iScrollColIndex As Integer
        ' For example, with 100-pixel columns and a 350-pixel grid, a match in column 3 gives a
        ' total of 400, so column 3 is scrolled to the front; otherwise the view returns to the
        ' first scrollable column.
        If iTotalWidth > iGridWidth Then
            iScrollColIndex = columnIndexNum
        Else
            iScrollColIndex = iFirstDisplayedColIndex
        End If

        ' Stays -1 when no visible, unfrozen column lies up to the target.
        If iScrollColIndex >= 0 Then
            m_oGrid.FirstDisplayedScrollingColumnIndex = iScrollColIndex
        End If
    End Sub

    Private Sub ControlStatus()
        ' The buttons are disabled only when nothing matched and CanUpDownWhenNoResult is off.
        UpButton.Enabled = Not (totalFound <= 0 AndAlso Not CanUpDownWhenNoResult)
        DownButton.Enabled = Not (totalFound <= 0 AndAlso Not CanUpDownWhenNoResult)

        If String.IsNullOrEmpty(ContentTextBox.Text) Then
            ClearButton.Image = ButtonImages.Images(0)
        Else
            ClearButton.Image = ButtonImages.Images(1)
        End If

        If Not bIsHidden Then

            If Not String.IsNullOrEmpty(ContentTextBox.Text.Trim) Then
                If totalFound = 0 Then
                    ResultLabel.Text = FormResources.GetMsgByID("R40519", "没有找到相关记录")
                Else
                    ' Shows the selected position and the total, such as 2 of 7 in the message's
                    ' format.
                    ResultLabel.Text = FormResources.FormatMsg(FormResources.GetMsgByID("R40520"), m_iSelectedIndex.ToString, totalFound)
                End If

                ResultLabel.Width = resultLabelWidth

                SetTextBoxWidth()
            Else
                ResultLabel.Text = ""
                ResultLabel.Width = 0
                SetTextBoxWidth()
            End If
        End If
    End Sub

    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles UpButton.Click
        ' At the first match, or with no matches, the host is told that the user went before the
        ' first match; without CircularSearch nothing else happens.
        If totalFound = 0 OrElse m_iSelectedIndex = 1 Then
            RaiseEvent SearchBoxControlUpDownClick(True, False)

            If Me.CircularSearch = False Then Exit Sub
        End If

        If m_iSelectedIndex > 1 Then
            m_iSelectedIndex -= 1
        ElseIf totalFound > 0 Then
            m_iSelectedIndex = totalFound
        End If

        SearchGrid()
        ControlStatus()
    End Sub

    Private Sub btnDown_Click(sender As Object, e As EventArgs) Handles DownButton.Click
        ' Mirrors the up button: at the last match, or with none, the host hears that the user
        ' went past the last match.
        If totalFound = 0 OrElse m_iSelectedIndex = totalFound Then
            RaiseEvent SearchBoxControlUpDownClick(False, True)

            If Me.CircularSearch = False Then Exit Sub
        End If

        If m_iSelectedIndex < totalFound Then
            m_iSelectedIndex += 1
        Else
            m_iSelectedIndex = 1
        End If

        SearchGrid()
        ControlStatus()
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs) Handles ClearButton.Click
        ' Clicking clear on an empty box toggles the collapsed state when collapsing is allowed.
        If String.IsNullOrEmpty(ContentTextBox.Text) AndAlso CanCollopse = True Then
            CollapseExpand()
        End If

        ContentTextBox.Text = ""

        SearchGrid()
        ControlStatus()
    End Sub

    ''' <summary>
    ''' New grid data invalidates the current matches and count.
    ''' </summary>
    Private Sub m_oGrid_DataChanged() Handles m_oGrid.DataChanged
        Reset()
    End Sub

#Region "set txtBox width"

    Private Sub SetTextBoxWidth()
        ' The text box gets whatever width the three buttons and the result label leave.
        ContentTextBox.Width = Me.Width - ClearButton.Width - DownButton.Width - UpButton.Width - ResultLabel.Width
    End Sub

#End Region

#Region "Collapse or expand"

    Public Event ClearSearch()

    Public Event SearchBoxControlUpDownClick(ByVal previousOfFirst As Boolean, ByVal nextOfLast As Boolean)

#End Region

#End Region

#Region "Property"
    Private m_bCircularSearch As Boolean = True

    Public Property CircularSearch() As Boolean
        Get
            Return m_bCircularSearch
        End Get
        Set(ByVal value As Boolean)
            m_bCircularSearch = value
        End Set
    End Property

    Public Property SearchTxtContent() As String
        Get
            Return ContentTextBox.Text
        End Get
        Set(ByVal value As String)
            ' Assigning text raises TextChanged, which searches from the first match.
            ContentTextBox.Text = value
        End Set
    End Property

    Public ReadOnly Property SelectedCount() As Integer
        Get
            Return totalFound
        End Get
    End Property

    Public Property SelectedIndex() As Integer
        Get
            Return m_iSelectedIndex
        End Get
        Set(ByVal value As Integer)
            ' The setter searches again, so any value outside 1 to the total leaves nothing
            ' selected.
            m_iSelectedIndex = value

            SearchGrid()
            ControlStatus()
        End Set
    End Property

    Private m_bCanUpDownWhenNoResult As Boolean = False

    Public Property CanUpDownWhenNoResult() As Boolean
        Get
            Return m_bCanUpDownWhenNoResult
        End Get
        Set(ByVal value As Boolean)
            m_bCanUpDownWhenNoResult = value
        End Set
    End Property

    Private m_bCanCollapse As Boolean = False

    Public Property CanCollopse() As Boolean
        Get
            Return m_bCanCollapse
        End Get
        Set(ByVal value As Boolean)
            ' Each assignment of True toggles the state through CollapseExpand, and False leaves
            ' the state as it is.
            m_bCanCollapse = value

            If m_bCanCollapse Then
                CollapseExpand()
            End If
        End Set
    End Property

    Private m_bCollapsed As Boolean = False

    Public Property Collopsed() As Boolean
        Get
            Return m_bCollapsed
        End Get
        Set(ByVal value As Boolean)
            ' Toggles only when the requested state differs, so repeated assignments do nothing.
            If m_bCollapsed = value Then Return

            CollapseExpand()
        End Set
    End Property

    Private originalWidth As Integer

    ''' <summary>
    ''' Uses m_bCollapsed to pick the direction, then flips it at the end, so the flag always
    ''' matches the layout just applied.
    ''' </summary>
    Private Sub CollapseExpand()
        If m_bCollapsed Then
            ContentTextBox.Visible = True
            Me.Width = originalWidth

            SetTextBoxWidth()
        Else
            ContentTextBox.Visible = False
            ' When collapsed, only the clear button's width remains, which keeps the button
            ' clickable for expanding.
            Me.Width = ClearButton.Width
        End If

        ' Keeps the right edge against the parent's right edge while the width changes. Before the
        ' control is placed in a parent, the location is left to the host.
        If Me.Parent IsNot Nothing Then Me.Location = New Point(Me.Parent.Width - Me.Width, Me.Location.Y)
        m_bCollapsed = Not m_bCollapsed
    End Sub

#End Region
End Class
