''' <summary>
''' Checks MyPage both through its public calls and through its inner controls. ShowPageInfo sets
''' the counts and the page state. The navigation links and typed page numbers raise
''' PageIndexChanged with the page index and size, and SetPageInfo and ByPage switch paging, with
''' size 0 meaning off. raised records every PageIndexChanged as index,size, so the assertions also
''' prove when no event fires. TypePage types into the page box and invokes its KeyDown handler with
''' Enter.
''' </summary>
Public Class PagerTests
    Private ReadOnly pager As New MyPage
    Private ReadOnly raised As New List(Of String)

    Public Sub New()
        AddHandler pager.PageIndexChanged, Sub(index, size) raised.Add(index & "," & size)
    End Sub

    Private Sub TypePage(text As String)
        Dim box As TextBox = Part(pager, "txtPage")
        box.Text = text
        Invoke(pager, "txtPage_KeyDown", box, New KeyEventArgs(Keys.Enter))
    End Sub

    <Fact>
    Public Sub ShowPageInfo_ShowsCountPagesAndTranslatedLabels()
        Using f = Host(pager)
            pager.ShowPageInfo("Orders", 20, 45, 1)
            Assert.Equal("45", Part(pager, "lblRecNum").Text)
            ' 45 rows at 20 per page round up to 3 pages.
            Assert.Equal("1/3", Part(pager, "lblPageNum").Text)
            ' These labels read the same whatever caption is passed.
            Assert.Equal({"共", "条", "页", "分页"}, {"Label1", "Label3", "Label5", "chkByPage"}.Select(Function(n) CStr(Part(pager, n).Text)))
            Assert.False(Part(pager, "lblFirst").Enabled)
            Assert.False(Part(pager, "lblPrev").Enabled)
            Assert.True(Part(pager, "lblLast").Enabled)
            Part(pager, "lblNext").PerformClick()
            Part(pager, "lblLast").PerformClick()
            TypePage("2")
            ' Next goes to page 2, Last to page 3, and typing 2 goes back. Each move raises with
            ' size 20.
            Assert.Equal({"2,20", "3,20", "2,20"}, raised)
        End Using
    End Sub

    <Fact>
    Public Sub TypedPages_AreClampedRevertedAndRaiseOnlyOnChange()
        Using f = Host(pager)
            pager.ShowPageInfo("", 20, 40, 5)
            ' Index 5 is clamped to the last page, since 40 rows at 20 per page make 2 pages.
            Assert.Equal("2/2", Part(pager, "lblPageNum").Text)
            TypePage("abc")
            Assert.Equal("2", Part(pager, "txtPage").Text)
            TypePage("9")
            ' Non-numbers revert to the current page, and 9 is clamped to 2. Neither raises,
            ' because the page did not change.
            Assert.Equal("2", Part(pager, "txtPage").Text)
            Assert.Empty(raised)
            TypePage("-3")
            ' -3 is clamped to 1, which is a change, so it raises.
            Assert.Equal({"1,20"}, raised)
            pager.ShowPageInfo("", 20, 0, 1)
            ' No rows still shows one page.
            Assert.Equal("1/1", Part(pager, "lblPageNum").Text)
            TypePage("7")
            Assert.Equal("1", Part(pager, "txtPage").Text)
            Assert.Single(raised)
        End Using
    End Sub

    <Fact>
    Public Sub Paging_TurnsOffAndOnWithPageSizeRestored()
        Using f = Host(pager)
            pager.SetPageInfo(True, 20)
            pager.SetPageInfo(False, 20)
            pager.SetPageInfo(True, 30)
            ' Turning paging on from its starting state raises nothing. Turning it off raises page
            ' 1 with size 0, and turning it on again raises the new size.
            Assert.Equal({"1,0", "1,30"}, raised)
            pager.ShowPageInfo("", 0, 45, 3)
            ' Size 0 shows every row as a single page.
            Assert.Equal("1/1", Part(pager, "lblPageNum").Text)
            pager.ByPage = False
            Assert.False(Part(pager, "chkByPage").Visible)
            ' Setting ByPage off hides the checkbox and raises 1,0 again.
            Assert.Equal("1,0", raised.Last())
        End Using
    End Sub

    <Fact>
    Public Sub OptionBoxes_RaiseTheirEvents()
        Using f = Host(pager)
            Dim seen As New List(Of String)
            AddHandler pager.MultiChanged, Sub(c) seen.Add("multi " & c)
            AddHandler pager.StatisticChanged, Sub(c) seen.Add("statistic " & c)
            AddHandler pager.PreviewChanged, Sub(c) seen.Add("preview " & c)
            AddHandler pager.PageFilterChecked, Sub(c, i, s) seen.Add("filter " & c & " " & i & " " & s)
            pager.MultiSelect = True
            pager.StatisticSelect = True
            pager.PreviewSelect = True
            pager.ShowFilter = True
            pager.ShowPageInfo("", 10, 30, 2)
            Part(pager, "chkMulti").Checked = True
            Part(pager, "chkStatistic").Checked = True
            Part(pager, "chkPreview").Checked = True
            Part(pager, "FilterCheck").Checked = True
            Invoke(pager, "FilterCheck_Click", Nothing, EventArgs.Empty)
            ' FilterCheck reports its state together with the current page 2 and size 10.
            Assert.Equal({"multi True", "statistic True", "preview True", "filter True 2 10"}, seen)
            Assert.True(pager.StatisticValue)
            pager.StatisticSelect = False
            Assert.Equal("statistic False", seen.Last())
            ' Turning StatisticSelect off raises False and clears StatisticValue.
            Assert.False(pager.StatisticValue)
        End Using
    End Sub
End Class
