Public Class PagerTests
    <Fact>
    Public Sub ShowPageInfo_ShowsCountPagesAndTranslatedLabels()
        Dim pager As New MyPage
        Using f = Host(pager)
            Dim raised As New List(Of String)
            AddHandler pager.PageIndexChanged, Sub(index, size) raised.Add(index & "," & size)
            pager.ShowPageInfo("Orders", 20, 45, 1)
            Assert.Equal("45", Part(pager, "lblRecNum").Text)
            Assert.Equal("1/3", Part(pager, "lblPageNum").Text)
            Assert.Equal("条", Part(pager, "Label3").Text)
            Assert.Equal("页", Part(pager, "Label5").Text)
            Assert.False(Part(pager, "lblPrev").Enabled)
            Assert.True(Part(pager, "lblNext").Enabled)
            Part(pager, "lblNext").PerformClick()
            Assert.Equal({"2,20"}, raised)
        End Using
    End Sub
End Class
