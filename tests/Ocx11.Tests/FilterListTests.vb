Imports System.Collections.Specialized

Public Class FilterListTests
    Private ReadOnly filterList As New FilterListControl
    ''' <summary>
    ''' Each OkClicked is recorded as filter|selected.
    ''' </summary>
    Private ReadOnly results As New List(Of String)

    Public Sub New()
        AddHandler filterList.OkClicked, Sub(filter, selected) results.Add(filter & "|" & selected)
    End Sub

    Private Function List() As CheckedListBox
        Return Part(filterList, "FilterCheckList")
    End Function

    Private Sub Init(blanks As Boolean, selected As String)
        ' The dictionary's order becomes the list's order.
        Dim values As New OrderedDictionary From {{"ab", "ab"}, {"O'Brien", "O'Brien"}, {"abc", "abc"}}
        filterList.Init("Name", values, blanks, selected, 200, 300)
    End Sub

    ''' <summary>A mouse press and release on the filter link's text.</summary>
    Private Sub PressFilter()
        Dim link As LinkLabel = Part(filterList, "FilterLink")
        ' Press and release land on the same point, 5,8 from the link's corner, as a real click on
        ' its text would.
        Dim at As New MouseEventArgs(MouseButtons.Left, 1, 5, 8, 0)
        Invoke(link, "OnMouseDown", at)
        Invoke(link, "OnMouseUp", at)
    End Sub

    <Fact>
    Public Sub FilterLink_RaisesRowFilterOfCheckedValues()
        Using f = Host(filterList)
            Init(True, "")
            ' The all entry comes first. With blanks on, the blank and non-blank entries come
            ' last.
            Assert.Equal({" (全部) ", "ab", "O'Brien", "abc", " (空白) ", " (非空白) "}, List.Items.Cast(Of String))
            List.SetItemChecked(1, True)
            List.SetItemChecked(2, True)
            PressFilter()
            ' Each checked value becomes an = clause, joined by OR, with the apostrophe doubled.
            ' The selection string joins the raw values with the %^&* separator.
            Assert.Equal({"([Name]='ab' OR [Name]='O''Brien')|ab%^&*O'Brien"}, results)
        End Using
    End Sub

    <Fact>
    Public Sub All_ChecksEveryEntryIncludingBlankClauses()
        Using f = Host(filterList)
            Init(True, "")
            List.SetItemChecked(0, True)
            ' Checking the all entry checks all six entries.
            Assert.Equal(6, List.CheckedItems.Count)
            List.SetItemChecked(1, False)
            List.SetItemChecked(2, False)
            List.SetItemChecked(3, False)
            PressFilter()
            ' With only the blank and non-blank entries left checked, each becomes a length test
            ' on the value converted to text. ISNULL turns null into an empty string, so null
            ' counts as blank.
            Assert.Equal("(LEN(ISNULL(CONVERT([Name],'System.String'),''))=0 OR LEN(ISNULL(CONVERT([Name],'System.String'),''))>0)", results.Single().Split("|"c)(0))
            List.SetItemChecked(0, False)
            PressFilter()
            ' Unchecking the all entry clears everything, so both the filter and the selection
            ' come out empty.
            Assert.Equal("|", results.Last())
        End Using
    End Sub

    <Fact>
    Public Sub SavedSelection_ChecksWholeValuesOnly()
        Using f = Host(filterList)
            Init(False, " (全部) %^&*ab")
            ' The saved all entry checks nothing by itself, and the saved ab does not check abc.
            Assert.Equal({"ab"}, List.CheckedItems.Cast(Of String))
        End Using
    End Sub

    <Fact>
    Public Sub Search_NarrowsTheListAndKeepsSpecialEntries()
        Using f = Host(filterList)
            Init(True, "")
            Part(filterList, "txtContent").Text = "ABC"
            Part(filterList, "SearchButton").PerformClick()
            ' Search matches values by substring, ignoring case. The special entries stay while at
            ' least one value matches, and no match empties the list completely.
            Assert.Equal({" (全部) ", "abc", " (空白) ", " (非空白) "}, List.Items.Cast(Of String))
            Part(filterList, "txtContent").Text = "zz"
            Part(filterList, "SearchButton").PerformClick()
            Assert.Empty(List.Items)
        End Using
    End Sub

    <Fact>
    Public Sub CustomLink_RaisesCustomFilterClicked()
        Using f = Host(filterList)
            Dim clicked As Boolean
            AddHandler filterList.CustomFilterClicked, Sub() clicked = True
            ' Calls the link's handler directly, with no sender or args.
            Invoke(filterList, "CustomFilterLink_LinkClicked", Nothing, Nothing)
            Assert.True(clicked)
        End Using
    End Sub
End Class
