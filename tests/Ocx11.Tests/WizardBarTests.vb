''' <summary>
''' Checks how MyWizardBar takes pages from another TabControl and drives them. SetTab moves the
''' source's pages into the bar's private Tab and adds one label per page to LeftPanel, named lbl
''' plus the page name and captioned with the page text. NextTab, PreTab and label clicks then
''' change the selected page, the enabled state of the Pre and Next buttons, and the label colors.
''' Private controls are reached by name through Part.
''' </summary>
Public Class WizardBarTests
    Private ReadOnly bar As New MyWizardBar

    Private Shared Function Pages() As TabControl
        Dim source As New TabControl
        For Each name In {"one", "two", "three"}
            ' Add(key, text) gives each page the lower-case name and the upper-case text, which
            ' the captions asserted below rely on.
            source.TabPages.Add(name, name.ToUpper())
        Next
        Return source
    End Function

    Private Function Tab() As TabControl
        Return Part(bar, "Tab")
    End Function

    Private Function LeftPanel() As Panel
        Return Part(bar, "LeftPanel")
    End Function

    Private Function Captions() As IEnumerable(Of String)
        Return LeftPanel().Controls.Cast(Of Control).Select(Function(c) c.Name & "=" & c.Text)
    End Function

    Private Sub AssertPagesMovedIn()
        Assert.Equal({"one", "two", "three"}, Tab().TabPages.Cast(Of TabPage).Select(Function(p) p.Name))
        ' Labels follow page order, and the bar starts on page 0 with Pre disabled.
        Assert.Equal({"lblone=ONE", "lbltwo=TWO", "lblthree=THREE"}, Captions())
        Assert.Equal(0, Tab().SelectedIndex)
        Assert.False(Part(bar, "btnPre").Enabled)
        Assert.True(Part(bar, "btnNext").Enabled)
    End Sub

    <Fact>
    Public Sub SetTab_MovesPagesInWithACaptionEach()
        bar.SetTab(Pages())
        Using f = Host(bar)
            AssertPagesMovedIn()
        End Using
    End Sub

    <Fact>
    Public Sub SetTab_AfterShowMovesAllPages()
        Using f = Host(bar)
            ' Calling SetTab after the bar is shown must give the same result as calling it
            ' before.
            bar.SetTab(Pages())
            AssertPagesMovedIn()
            Dim more As New TabControl
            more.TabPages.Add("zero", "ZERO")
            bar.SetTab(more)
            ' A second SetTab puts its page and label before the existing ones and doesn't replace
            ' them.
            Assert.Equal({"lblzero=ZERO", "lblone=ONE", "lbltwo=TWO", "lblthree=THREE"}, Captions())
        End Using
    End Sub

    <Fact>
    Public Sub NextPreAndCaptions_MovePagesAndSetButtons()
        Using f = Host(bar)
            ' Set before any pages arrive, the colors still apply: white for labels and red for
            ' the selected page's label.
            bar.SetLabelColor(Color.White, Color.Red)
            bar.SetTab(Pages())
            bar.NextTab()
            bar.NextTab()
            ' The third NextTab stays on the last page instead of wrapping, and Next is disabled
            ' there.
            bar.NextTab()
            Assert.Equal(2, Tab().SelectedIndex)
            Assert.False(Part(bar, "btnNext").Enabled)
            Assert.Equal(Color.Red, LeftPanel().Controls("lblthree").ForeColor)
            Assert.Equal(Color.White, LeftPanel().Controls("lblone").ForeColor)
            bar.PreTab()
            Assert.Equal(1, Tab().SelectedIndex)
            Assert.True(Part(bar, "btnPre").Enabled)
            Dim clicked As New List(Of Integer)
            AddHandler bar.labelClick, Sub(i) clicked.Add(i)
            ' Clicking a label selects its page and raises labelClick with the 0-based index.
            Invoke(LeftPanel().Controls("lblone"), "OnClick", EventArgs.Empty)
            Assert.Equal(0, Tab().SelectedIndex)
            Assert.Equal({0}, clicked)
            ' PreTab on the first page stays on it.
            bar.PreTab()
            Assert.Equal(0, Tab().SelectedIndex)
        End Using
    End Sub

    <Fact>
    Public Sub Buttons_RaiseTheirEventsAndLayoutIsSet()
        Using f = Host(bar)
            Dim seen As New List(Of String)
            AddHandler bar.ok, Sub() seen.Add("ok")
            AddHandler bar.cancel, Sub() seen.Add("cancel")
            AddHandler bar.preClick, Sub() seen.Add("pre")
            AddHandler bar.nextClick, Sub() seen.Add("next")
            ' Each button raises its own event even with no pages loaded.
            For Each name In {"btnOk", "btnCancel", "btnPre", "btnNext"}
                Part(bar, name).PerformClick()
            Next
            Assert.Equal({"ok", "cancel", "pre", "next"}, seen)
            bar.OkEnable(False)
            Assert.False(Part(bar, "btnOk").Enabled)
            Dim left = Tab().Left, right = Tab().Right
            ' Widening the left panel by 50 moves the tab's left edge by 50 while its right edge
            ' stays put, so the tab shrinks.
            bar.SetLeftWidth(LeftPanel().Width + 50)
            bar.SetLeftBKColor(Color.Navy)
            Assert.Equal(left + 50, Tab().Left)
            Assert.Equal(right, Tab().Right)
            Assert.Equal(Color.Navy, LeftPanel().BackColor)
        End Using
    End Sub
End Class
