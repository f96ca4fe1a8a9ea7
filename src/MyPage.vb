' Paging bar control: it shows the record count and page position, lets the user move between
' pages, and raises events for the host to reload data. The host reports each result through
' ShowPageInfo, which recomputes the page count, clamps the page index and enables or disables the
' navigation labels. User actions (navigation labels, the page box, the paging checkbox) change
' mintPageIndex or mintPageSize and raise PageIndexChanged through UpdatePageInfo. Setters that
' show or hide parts of the bar call LayoutSelfPage to re-chain the controls left to right. The
' optional multi-select, statistic and preview checkboxes report changes through their own events.
Imports System.ComponentModel

Public Class MyPage
    Public Sub New()
        ' DesignMode is not yet reliable inside a constructor, so the license usage mode is
        ' captured here for CreateParams, which can be read while the handle is created.
        mblnIsDesignMode = LicenseManager.UsageMode = LicenseUsageMode.Designtime
        InitializeComponent()

        ' mintPageSize stays 0 at this point, which ShowPageInfo treats as a single unpaged page.
        mintPageCount = 1
        mintPageIndex = 1
        mintRecordNum = 0

        ' These setters touch child controls and ByPage runs LayoutSelfPage, so they must come
        ' after InitializeComponent.
        ShowTitle = True
        ByPage = True

        FormResources.SetTheme(Me, False)
    End Sub

#Region "公开变量的定义"
    ''' <summary>添加双缓冲处理，可以消除闪烁</summary>
    Protected Overrides ReadOnly Property CreateParams() As System.Windows.Forms.CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' The check uses both flags because either one alone can miss the designer case.
            If (Not DesignMode) And (Not mblnIsDesignMode) Then
                ' 在窗体设计器中绘制时会造成异常，故添加DesignMode的判断
                cp.ExStyle = cp.ExStyle Or &H2000000
            End If
            Return cp
        End Get
    End Property


    ''' <summary>每页记录行数</summary>
    Public ReadOnly Property PageSize() As Integer
        Get
            Return mintPageSize
        End Get

    End Property
    ''' <summary>当前页索引，页面的序号</summary>
    Public Property CurrentPageIndex() As Integer
        Get
            Return mintPageIndex
        End Get
        Set(ByVal Value As Integer)
            ' Zero and negative values are ignored; there is no upper bound check, and no event is
            ' raised.
            If Value <= 0 Then Return
            mintPageIndex = Value
        End Set
    End Property

    ''' <summary>总页数</summary>
    Public ReadOnly Property PageCount() As Integer
        Get
            Return mintPageCount
        End Get

    End Property

    ''' <summary>是否显示标题信息。标题信息包括模块名和记录数</summary>
    Public Property ShowTitle() As Boolean
        Get
            Return mblnShowTitle
        End Get
        Set(ByVal Value As Boolean)
            mblnShowTitle = Value
            ' No relayout here; LayoutSelfPage reads mblnShowTitle the next time it runs.
            lblName.Visible = Value
            lblPoint.Visible = Value
        End Set
    End Property

    ''' <summary>是否设定是分页查询</summary>
    Public Property ByPage() As Boolean
        Get
            Return mblnByPage
        End Get
        Set(ByVal Value As Boolean)
            mblnByPage = Value
            ' Unticking chkByPage fires chkByPage_CheckedChanged, which resets to page 1 with page
            ' size 0 and raises PageIndexChanged.
            If Not Value Then
                chkByPage.Checked = False
            End If
            chkByPage.Visible = Value
            LayoutSelfPage()
        End Set
    End Property

    Private mblnMultiSelect As Boolean
    ''' <summary> 表格是否可多选，控制包括多选的 </summary>
    Public Property MultiSelect() As Boolean
        Get
            Return mblnMultiSelect
        End Get
        Set(ByVal Value As Boolean)
            ' The early exit needs both the flag and the box visibility to match, so a box whose
            ' visibility drifted is still resynced.
            If mblnMultiSelect = Value AndAlso chkMulti.Visible = Value Then Exit Property

            mblnMultiSelect = Value
            ' The box is unticked while still visible, so chkMulti_CheckedChanged reports
            ' MultiChanged(False) before the box is hidden.
            If Not Value Then
                chkMulti.Checked = False
            End If
            chkMulti.Visible = Value
            LayoutSelfPage()
        End Set
    End Property

    ''' <summary> 表格是否可多选，控制包括多选的 </summary>
    Public Property MultiEnabled() As Boolean
        Get
            Return chkMulti.Enabled
        End Get
        Set(ByVal Value As Boolean)
            If chkMulti.Enabled = Value Then Exit Property
            chkMulti.Enabled = Value
        End Set
    End Property

    Public Property MultiValue() As Boolean
        Get
            ' With multi-select off this reports False whatever the hidden box holds.
            If Not mblnMultiSelect Then Return False
            Return chkMulti.Checked
        End Get
        Set(ByVal Value As Boolean)
            If Not mblnMultiSelect Then Exit Property
            If chkMulti.Checked = Value Then Exit Property
            chkMulti.Checked = Value
            ' A visible box reports the change from its CheckedChanged handler.
            If Not chkMulti.Visible Then RaiseEvent MultiChanged(Value)
        End Set
    End Property

    Private mblnStatisticSelect As Boolean
    ''' <summary> 是否可选择统计，适用于列表选择 </summary>
    Public Property StatisticSelect() As Boolean
        Get
            Return mblnStatisticSelect
        End Get
        Set(ByVal Value As Boolean)
            ' Unlike MultiSelect, this setter does not relayout, so chkPreview and FilterCheck
            ' move only at the next LayoutSelfPage.
            If mblnStatisticSelect = Value Then Exit Property

            mblnStatisticSelect = Value
            ' As with MultiSelect, unticking before hiding lets the handler raise
            ' StatisticChanged(False).
            If Not Value Then
                chkStatistic.Checked = False
            End If
            chkStatistic.Visible = Value
        End Set
    End Property

    ''' <summary> 是否选择了统计 </summary>
    Public Property StatisticValue() As Boolean
        Get
            If Not mblnStatisticSelect Then Return False
            Return chkStatistic.Checked
        End Get
        Set(ByVal Value As Boolean)
            If Not mblnStatisticSelect Then Exit Property
            If chkStatistic.Checked = Value Then Exit Property
            chkStatistic.Checked = Value
            ' A visible box raises StatisticChanged from its CheckedChanged handler, so the event
            ' is raised here only when the box is hidden.
            If Not chkStatistic.Visible Then RaiseEvent StatisticChanged(Value)
        End Set
    End Property

    Private mblnPreviewSelect As Boolean
    ''' <summary> 是否可选择图片预览，适用于列表选择 </summary>
    Public Property PreviewSelect() As Boolean
        Get
            Return mblnPreviewSelect
        End Get
        Set(ByVal Value As Boolean)
            If mblnPreviewSelect = Value Then Exit Property

            mblnPreviewSelect = Value
            ' Unticking while still visible lets chkPreview_CheckedChanged raise
            ' PreviewChanged(False).
            If Not Value Then
                chkPreview.Checked = False
            End If
            chkPreview.Visible = Value
        End Set
    End Property

    ''' <summary> 是否选择图片预览 </summary>
    Public Property PreviewChecked() As Boolean
        Get
            If Not mblnPreviewSelect Then Return False
            Return chkPreview.Checked
        End Get
        Set(ByVal Value As Boolean)
            If Not mblnPreviewSelect Then Exit Property
            If chkPreview.Checked = Value Then Exit Property
            chkPreview.Checked = Value
            If Not chkPreview.Visible Then RaiseEvent PreviewChanged(Value)
        End Set
    End Property

    ''' <summary>是否应用查询条件进行分页查询</summary>
    Public Property ShowFilter() As Boolean
        Get
            Return FilterCheck.Visible
        End Get
        Set(ByVal Value As Boolean)
            FilterCheck.Visible = Value
            LayoutSelfPage()
        End Set
    End Property

    ''' <summary>是否应用查询条件进行分页查询</summary>
    Public Property FilterChecked() As Boolean
        Get
            Return FilterCheck.Checked
        End Get
        Set(ByVal Value As Boolean)
            ' Setting Checked in code does not raise Click, so PageFilterChecked is not raised by
            ' this setter.
            FilterCheck.Checked = Value
        End Set
    End Property
#End Region

#Region "事件定义"
    ''' <summary>是否统计改变</summary>
    ''' <param name="checked">是否统计</param> 
    Public Event StatisticChanged(ByVal [checked] As Boolean)
    ''' <summary>是否预览图片改变</summary>
    ''' <param name="checked">是否预览图片</param> 
    Public Event PreviewChanged(ByVal [checked] As Boolean)
    ''' <summary>是否当前页选择改变</summary>
    ''' <param name="checked">是否可多选</param> 
    Public Event MultiChanged(ByVal [checked] As Boolean)
    ''' <summary>页码或者页记录数改变事件 </summary>
    ''' <param name="pageIndex">当前页索引，页面的序号</param> 
    ''' <param name="pageSize">每页显示的记录条数</param> 
    Public Event PageIndexChanged(ByVal pageIndex As Integer, ByVal pageSize As Integer)
    ''' <summary>应用查询条件查询改变</summary>
    ''' <param name="checked">是否应用查询条件进行分页查询</param> 
    ''' <param name="pageIndex">当前页索引，页面的序号</param> 
    ''' <param name="pageSize">每页显示的记录条数</param> 
    Public Event PageFilterChecked(ByVal [checked] As Boolean, ByVal pageIndex As Integer, ByVal pageSize As Integer)
#End Region

#Region "内部变量"
    ''' <summary>
    ''' Navigation commands handled by NavTo, one per navigation label.
    ''' </summary>
    Private Enum PageCommand
        PageFirst
        PagePrev
        PageNext
        PageLast
    End Enum

    ''' <summary>
    ''' mintOrgPageSize keeps the size passed to SetPageInfo, so paging can be switched back on
    ''' after mintPageSize was zeroed.
    ''' </summary>
    Private mintPageSize, mintPageIndex, mintPageCount, mintRecordNum, mintOrgPageSize As Integer
    ''' <summary>
    ''' Set in KeyDown and read in the following KeyPress to suppress the character.
    ''' </summary>
    Private mblnRejectKey As Boolean = False
    Private mblnShowTitle, mblnByPage As Boolean
    Private mblnIsDesignMode As Boolean
#End Region

    ''' <summary>分页显示的初始状态</summary>

    Public Sub Init()
        ' Resets the display to an empty title, zero records and page 1 while keeping the current
        ' page size.
        ShowPageInfo("", mintPageSize, 0, 1)
    End Sub

    Private Sub MyPage_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.SizeChanged
        Dim sz As Size = Size
        ' The height is pinned to 31; setting Size re-enters this handler, which then finds 31 and
        ' stops.
        If sz.Height <> 31 Then
            sz.Height = 31
            Size = sz
        End If
    End Sub

#Region "Private Methods"

    Private Sub chkMulti_CheckedChanged(ByVal sender As Object, _
        ByVal e As System.EventArgs) Handles chkMulti.CheckedChanged
        ' Changes made in code while the box is hidden are reported by the MultiValue setter
        ' instead.
        If Not chkMulti.Visible Then Exit Sub
        RaiseEvent MultiChanged(chkMulti.Checked)
        LayoutSelfPage()
    End Sub

    Private Sub txtPage_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPage.KeyDown
        mblnRejectKey = False
        If e.KeyCode = Keys.Enter Then
            ' Enter commits the typed page number at once instead of waiting for focus to leave.
            NavNum()
        ElseIf e.KeyCode < Keys.D0 OrElse e.KeyCode > Keys.D9 Then
            If e.KeyCode < Keys.NumPad0 OrElse e.KeyCode > Keys.NumPad9 Then
                ' Only the digit row, the numeric keypad and Backspace pass; other keys that
                ' produce characters are flagged and swallowed in KeyPress.
                If e.KeyCode <> Keys.Back Then mblnRejectKey = True
            End If
        End If
    End Sub

    Private Sub txtPage_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtPage.KeyPress
        ' Keys such as arrows and Delete raise no KeyPress, so they keep working.
        If mblnRejectKey Then e.Handled = True
    End Sub

    Private Sub txtPage_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtPage.LostFocus
        ' After Enter this call finds the text equal to mintPageIndex and exits without raising a
        ' second event.
        NavNum()
    End Sub

    Private Sub lblPrev_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPrev.Click
        ' The range is not checked here; ShowPageInfo disables Prev and First on page 1 and Next
        ' and Last on the last page.
        NavTo(PageCommand.PagePrev)
    End Sub

    Private Sub lblNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNext.Click
        NavTo(PageCommand.PageNext)
    End Sub

    Private Sub lblFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblFirst.Click
        NavTo(PageCommand.PageFirst)
    End Sub

    Private Sub lblLast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblLast.Click
        NavTo(PageCommand.PageLast)
    End Sub

    Private Sub chkByPage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkByPage.CheckedChanged
        ' Toggling paging always restarts at page 1; the page size becomes mintOrgPageSize or 0
        ' for no paging.
        mintPageIndex = 1
        UpdatePageSize(chkByPage.Checked)
        UpdatePageInfo()
    End Sub

    Private Sub chkStatistic_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkStatistic.CheckedChanged
        If Not chkStatistic.Visible Then Exit Sub
        RaiseEvent StatisticChanged(chkStatistic.Checked)
    End Sub

    Private Sub chkPreview_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPreview.CheckedChanged
        If Not chkPreview.Visible Then Exit Sub
        RaiseEvent PreviewChanged(chkPreview.Checked)
    End Sub

    Private Sub FilterCheck_Click(ByVal sender As Object, _
    ByVal e As System.EventArgs) Handles FilterCheck.Click
        If Not FilterCheck.Visible Then Exit Sub
        ' The current index and size are passed so the host can requery with or without the
        ' filter.
        RaiseEvent PageFilterChecked(FilterCheck.Checked, mintPageIndex, mintPageSize)
    End Sub
#End Region

#Region "将其他程序与用户界面隔离"

    ''' <summary>对数据分页的信息根据数据库返回的分页记录进行设置</summary>
    ''' <param name="byPage">是否分页信息</param>
    ''' <param name="pageSize">每页记录行数</param>
    Public Sub SetPageInfo(ByVal byPage As Boolean, ByVal pageSize As Integer)
        ' The size is stored first: if the check state actually changes, chkByPage_CheckedChanged
        ' runs here and raises PageIndexChanged with it.
        mintOrgPageSize = pageSize
        chkByPage.Checked = byPage
        ' Needed when the check state is unchanged: no handler runs then, yet a new size must
        ' still apply, for example a box already ticked and a new size of 50.
        UpdatePageSize(byPage)
    End Sub


    Private Sub UpdatePageSize(ByVal byPage As Boolean)
        ' A size of 0 means paging is off; ShowPageInfo then shows a single page.
        If byPage Then mintPageSize = mintOrgPageSize Else mintPageSize = 0
    End Sub

    ''' <summary>根据按钮的名称进行不同的处理</summary>
    ''' <param name="eNavInstr">导航器的类型（First、 Prev、 Next、Last）</param>
    Private Sub NavTo(ByVal eNavInstr As PageCommand)

        Select Case eNavInstr
            Case PageCommand.PageFirst
                mintPageIndex = 1
            Case PageCommand.PagePrev
                ' The result is not clamped; this relies on the labels being disabled at the ends.
                mintPageIndex -= 1
            Case PageCommand.PageNext
                mintPageIndex += 1
            Case PageCommand.PageLast
                mintPageIndex = mintPageCount
        End Select
        UpdatePageInfo()
    End Sub

    Private Sub UpdatePageInfo()

        ' Subscribers run synchronously between these lines, so the wait cursor shows for the
        ' whole reload.
        UseWaitCursor = True
        Cursor = Cursors.WaitCursor

        ' pageSize is 0 when paging is off.
        RaiseEvent PageIndexChanged(mintPageIndex, mintPageSize)

        Cursor = Cursors.Default
        UseWaitCursor = False

    End Sub

    ''' <summary>对数据分页的信息根据数据库返回的分页记录进行设置并显示</summary>
    ''' <param name="tabName">显示表的标题信息</param>
    ''' <param name="pageSize">每页记录行数</param>
    ''' <param name="recordNum">总共记录行数</param>
    ''' <param name="pageIndex">当前页</param>
    Public Sub ShowPageInfo(ByVal tabName As String, ByVal pageSize As Integer, _
        ByVal recordNum As Integer, ByVal pageIndex As Integer)

        mintRecordNum = recordNum
        mintPageIndex = pageIndex
        mintPageSize = pageSize

        If mintPageSize = 0 Then
            mintPageIndex = 1
            mintPageCount = 1
        Else
            ' Ceiling division, for example 45 records at 20 per page: 45 \ 20 = 2, remainder 5
            ' adds one, giving 3 pages.
            mintPageCount = mintRecordNum \ mintPageSize
            If mintRecordNum Mod mintPageSize > 0 Then
                mintPageCount = mintPageCount + 1
            End If
            ' Zero records give 0 pages, which is raised to 1 so the bar always shows at least
            ' "1/1".
            If mintPageCount < 1 Then
                mintPageCount = 1
            End If
            ' A requested page past the end is pulled back, for example page 5 of 3 becomes 3.
            If mintPageIndex > mintPageCount Then
                mintPageIndex = mintPageCount
            End If
        End If
        lblRecNum.Text = CStr(mintRecordNum)
        lblPageNum.Text = CurrentPageIndex & "/" & mintPageCount
        txtPage.Text = CStr(mintPageIndex)
        ' The page box is disabled when there is only one page.
        txtPage.Enabled = (mintPageCount > 1)
        lblName.Text = tabName
        ' These enabled states keep NavTo in range, since NavTo does no bounds checks of its own.
        lblFirst.Enabled = (mintPageIndex > 1)
        lblPrev.Enabled = (mintPageIndex > 1)
        lblNext.Enabled = (mintPageIndex < mintPageCount)
        lblLast.Enabled = (mintPageIndex < mintPageCount)

        LayoutSelfPage()

    End Sub
#End Region

#Region "Window控件大小设置"

    ''' <summary>
    ''' Each control is placed at the right edge of the one before it plus
    ''' Pagination.cstControlSpace, so a width change upstream shifts everything after it.
    ''' </summary>
    Private Sub LayoutSelfPage()

        MainPanel.SuspendLayout()
        SuspendLayout()

        '设置'txtPage' 控件
        txtPage.Width = lblPageNum.Width

        'update label positions
        If mblnShowTitle Then
            lblPoint.Left = lblName.Left + lblName.Width
            ' With the title hidden the chain starts at the left edge instead.
            Label1.Left = lblPoint.Left + lblPoint.Width + 2.5
        Else
            Label1.Left = 3
        End If
        lblRecNum.Left = Label1.Left + Label1.Width + Pagination.cstControlSpace
        Label3.Left = lblRecNum.Left + lblRecNum.Width + Pagination.cstControlSpace
        lblFirst.Left = Label3.Left + Label3.Width + Pagination.cstControlSpace
        lblPrev.Left = lblFirst.Left + lblFirst.Width + Pagination.cstControlSpace
        lblNext.Left = lblPrev.Left + lblPrev.Width + Pagination.cstControlSpace
        lblLast.Left = lblNext.Left + lblNext.Width + Pagination.cstControlSpace
        Label2.Left = lblLast.Left + lblLast.Width + Pagination.cstControlSpace
        lblPageNum.Left = Label2.Left + Label2.Width + Pagination.cstControlSpace
        Label4.Left = lblPageNum.Left + lblPageNum.Width + Pagination.cstControlSpace
        txtPage.Left = Label4.Left + Label4.Width + Pagination.cstControlSpace
        Label5.Left = txtPage.Left + txtPage.Width + Pagination.cstControlSpace
        chkByPage.Left = Label5.Left + Label5.Width + Pagination.cstControlSpace
        ' chkMulti gets an extra 80 beyond the normal spacing.
        chkMulti.Left = chkByPage.Left + chkByPage.Width + 80 + Pagination.cstControlSpace
        chkStatistic.Left = chkMulti.Left + chkMulti.Width + Pagination.cstControlSpace

        ' chkPreview follows the last visible of chkByPage, chkMulti and chkStatistic.
        If Not chkMulti.Visible Then
            chkPreview.Left = chkByPage.Left + chkByPage.Width + Pagination.cstControlSpace
        ElseIf Not chkStatistic.Visible Then
            chkPreview.Left = chkMulti.Left + chkMulti.Width + Pagination.cstControlSpace
        Else
            chkPreview.Left = chkStatistic.Left + chkStatistic.Width + Pagination.cstControlSpace
        End If

        ' FilterCheck adds only the widths of visible boxes; for example, with only chkStatistic
        ' visible it sits one statistic width plus two spacings past chkByPage's right edge.
        FilterCheck.Left = chkByPage.Left + chkByPage.Width + Pagination.cstControlSpace + _
            IIf(chkMulti.Visible, chkMulti.Width + Pagination.cstControlSpace, 0) + _
            IIf(chkStatistic.Visible, chkStatistic.Width + Pagination.cstControlSpace, 0) + _
            IIf(chkPreview.Visible, chkPreview.Width + Pagination.cstControlSpace, 0)

        MainPanel.ResumeLayout(False)
        MainPanel.PerformLayout()
        ResumeLayout(False)
    End Sub
#End Region

#Region "页码或者分页 TextBox获得失去焦点时的处理"
    ''' <summary>用户进行页码或者分页 TextBox获得失去焦点时的验证</summary>
    Private Sub NavNum()
        ' With no records there is nothing to navigate, so any typed text is reverted.
        If mintRecordNum = 0 Then
            txtPage.Text = CStr(mintPageIndex)
            Exit Sub
        Else
            ' Bad input is corrected in the box, not rejected: with 3 pages, "7" becomes "3", "0"
            ' becomes "1" and "abc" reverts to the current page.
            If Not IsNumeric(txtPage.Text) Then
                txtPage.Text = mintPageIndex.ToString
            ElseIf CDbl(txtPage.Text) > mintPageCount Then
                txtPage.Text = mintPageCount.ToString
            ElseIf CDbl(txtPage.Text) < 1 Then
                txtPage.Text = CStr(1)
            End If
        End If
        ' CInt rounds fractional input, so "2.6" goes to page 3; an unchanged page raises no
        ' event.
        If CInt(txtPage.Text) = mintPageIndex Then Exit Sub
        mintPageIndex = CInt(txtPage.Text)

        UpdatePageInfo()
    End Sub

#End Region

End Class
