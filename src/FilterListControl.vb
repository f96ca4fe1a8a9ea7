' Lets the user pick values of one column as a filter. Init loads the keys of an ordered
' dictionary into a checked list, restores earlier checks and sizes the control. The list starts
' with an All entry and, when blanks are enabled, ends with Blanks and Non-blanks entries. The
' search box narrows the list by substring. The filter link raises OkClicked with a DataColumn
' expression built from the checked entries, plus the checked texts joined by the separator, which
' a later Init can take back as selectedVal. Positions carry meaning: whenever the list is not
' empty, index 0 is All, and with blanks enabled the last two indexes are Blanks and Non-blanks.
Imports System.Windows.Forms
Imports System.Collections.Specialized
Imports System.Drawing
Imports System.Drawing.Text
Imports MetroFramework

Public Class FilterListControl
    Inherits UserControl

#Region "变量定义"
    Public Event CustomFilterClicked()
    Public Event OkClicked(filter As String, selectedVal As String)

    Public Event OnLeaveFilter()

    ''' <summary>
    ''' 全选
    ''' </summary>
    ''' <remarks></remarks>
    Private strShowAll As String = " (" & FormResources.GetMultiLanguage("R4", "全部") & ") "

    ''' <summary>
    ''' 过虑空白
    ''' </summary>
    ''' <remarks></remarks>
    Private strBlanks As String = " (" & FormResources.GetMultiLanguage("R40500", "空白") & ") "

    ''' <summary>
    ''' 过虑非空白
    ''' </summary>
    ''' <remarks></remarks>
    Private strNonBlanks As String = " (" & FormResources.GetMultiLanguage("R40501", "非空白") & ") "
    ''' <summary>
    ''' Joins checked item texts into one string. An item whose text contains this sequence is split
    ''' apart when the string is read back.
    ''' </summary>
    Private Const strSeparator As String = "%^&*"

    ''' <summary>
    ''' Keys are the texts shown in the list; each value is what GetFilter compares the column with.
    ''' </summary>
    Private dsFilters As OrderedDictionary
    Private blnBlanksNonBlanks As Boolean
    Private strColName As String
    Private strSelectedVal As String
#End Region

    Public Sub New()
        InitializeComponent()
        DpiHelper.GetDpi(Me)
    End Sub

    ''' <summary>
    ''' The order of the calls matters: CheckVal needs the list filled, and ReSize measures the
    ''' filled items.
    ''' </summary>
    Public Sub Init(colName As String, dsFilters As OrderedDictionary, blanksNonBlanks As Boolean, selectedVal As String,
                    Optional width As Integer = 0, Optional maxheight As Integer = 0)
        Me.dsFilters = dsFilters
        Me.blnBlanksNonBlanks = blanksNonBlanks
        Me.strSelectedVal = selectedVal
        Me.strColName = colName

        Reset()

        FillList()

        CheckVal()

        ReSize(width, maxheight)
    End Sub

    ''' <summary>
    ''' Shrinks the list and the control to their minimum heights, so ReSize only ever grows them.
    ''' </summary>
    Private Sub Reset()
        Me.txtContent.Text = ""
        Me.Location = New Point(0, 0)
        Me.FilterCheckList.Height = Me.FilterCheckList.MinimumSize.Height
        Me.Height = Me.MinimumSize.Height
    End Sub

    Private Sub FillList()
        Me.FilterCheckList.Items.Clear()

        ' With no values the list stays empty, with no All entry, and every later method exits
        ' early.
        If Me.dsFilters.Count = 0 Then Exit Sub

        Dim items(dsFilters.Count - 1) As String
        dsFilters.Keys.CopyTo(items, 0)

        Me.FilterCheckList.Items.Add(strShowAll)

        For Each str As String In items
            Me.FilterCheckList.Items.Add(str)
        Next
        If Me.blnBlanksNonBlanks Then
            Me.FilterCheckList.Items.Add(strBlanks)
            Me.FilterCheckList.Items.Add(strNonBlanks)
        End If
    End Sub

    ''' <summary>
    ''' Index 0 is skipped and the All text is ignored, so a restore never fires CheckAll. Wrapping
    ''' both sides in separators makes a piece match only a whole item text, not part of one.
    ''' </summary>
    Private Sub CheckVal()
        If String.IsNullOrEmpty(Me.strSelectedVal) Then Exit Sub
        If FilterCheckList.Items.Count = 0 Then Exit Sub

        Dim strSelectedVals() As String
        strSelectedVals = Split(Me.strSelectedVal, strSeparator)

        For i As Integer = 0 To FilterCheckList.Items.Count - 1
            If i = 0 Then Continue For
            For Each s As String In strSelectedVals
                If s = strShowAll Then Continue For
                If (strSeparator & FilterCheckList.Items(i).ToString & strSeparator).Contains(strSeparator & s & strSeparator) Then
                    FilterCheckList.SetItemChecked(i, True)
                End If
            Next
        Next
    End Sub

    Private Sub ReSize(width As Integer, maxheight As Integer)
        If width > 0 Then
            Me.Width = width
        End If

        If Me.FilterCheckList.Items.Count > 0 Then
            Dim itemsHeight As Integer
            ' The list gets whatever height maxheight leaves after the two panels. For example,
            ' maxheight 300 with panels of 40 and 30 leaves 230. With 20-pixel rows, 12 rows sum
            ' to 240, so the height is capped at 230.
            Dim clbheight As Integer = maxheight - (Me.SearchPanel.Height + Me.FilterPanel.Height)
            itemsHeight = 0
            For i As Integer = 0 To Me.FilterCheckList.Items.Count - 1
                itemsHeight += Me.FilterCheckList.GetItemHeight(i)
                If itemsHeight > clbheight Then
                    itemsHeight = clbheight
                    Exit For
                End If
            Next

            ' A maxheight of 0 makes the cap negative, so the list keeps its minimum height.
            If itemsHeight > 0 Then
                Me.FilterCheckList.Height = itemsHeight
            End If

            Me.Height = Me.SearchPanel.Height + Me.FilterCheckList.Height + Me.FilterPanel.Height
        End If
    End Sub

    Private Sub SearchButton_Click(sender As Object, e As EventArgs) Handles SearchButton.Click
        DoSearch()
    End Sub

    Private Sub DoSearch()
        ' Refilling drops every check. An empty search text leaves the full list.
        FillList()
        If FilterCheckList.Items.Count = 0 Then Exit Sub

        Dim c As String = txtContent.Text.ToLower
        If String.IsNullOrEmpty(c) Then
            Exit Sub
        End If
        ' The special entries are taken off before matching so they are never tested against the
        ' text. They are put back only if some value still matches; otherwise the list stays
        ' empty.
        If blnBlanksNonBlanks Then
            FilterCheckList.Items.RemoveAt(FilterCheckList.Items.Count - 1)
            FilterCheckList.Items.RemoveAt(FilterCheckList.Items.Count - 1)
        End If
        FilterCheckList.Items.RemoveAt(0)
        Dim n As Integer = FilterCheckList.Items.Count
        ' Goes backwards so that removing an item does not shift the indexes still to be visited.
        For i As Integer = n - 1 To 0 Step -1
            If Not FilterCheckList.Items(i).ToString().ToLower.Contains(c) Then
                FilterCheckList.Items.RemoveAt(i)
            End If
        Next
        If FilterCheckList.Items.Count = 0 Then
            Exit Sub
        End If

        FilterCheckList.Items.Insert(0, strShowAll)
        If blnBlanksNonBlanks Then
            FilterCheckList.Items.Add(strBlanks)
            FilterCheckList.Items.Add(strNonBlanks)
        End If

    End Sub

    Private Sub FilterLink_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles FilterLink.LinkClicked
        RaiseEvent OkClicked(GetFilter, GetSelectedVal)
    End Sub

    Private Function GetFilter() As String
        If FilterCheckList.Items.Count = 0 Then Return ""
        Dim n As Integer = FilterCheckList.Items.Count

        Dim separator As String = " OR "
        Dim strsearch As String = ""
        Dim str As String = ""
        Dim strfilter As String = ""

        ' Starts at 1 to skip All. Checked entries are ORed and the result is wrapped in
        ' parentheses, so it can be combined with other conditions.
        For i As Integer = 1 To n - 1
            If FilterCheckList.GetItemChecked(i) Then
                If Me.blnBlanksNonBlanks Then
                    If i = n - 2 Then   '空白
                        ' Converting to a string and replacing null with an empty string makes
                        ' both null and empty cells count as blank.
                        strfilter = String.Format("LEN(ISNULL(CONVERT([{0}],'System.String'),''))=0", strColName)
                        str = str & IIf(str.Length > 0, separator, "") & strfilter
                        Continue For
                    ElseIf i = n - 1 Then   '非空白
                        strfilter = String.Format("LEN(ISNULL(CONVERT([{0}],'System.String'),''))>0", strColName)
                        str = str & IIf(str.Length > 0, separator, "") & strfilter
                        Continue For
                    End If
                End If
                ' Compares the dictionary value, not the shown text. Quotes are doubled for the
                ' expression, so O'Neil becomes [col]='O''Neil'.
                strsearch = Replace(Me.dsFilters(FilterCheckList.Items(i)).ToString, "'", "''")
                strfilter = String.Format("[{0}]='{1}'", strColName, strsearch)
                str = str & IIf(str.Length > 0, separator, "") & strfilter
                ''where [编号]='编号0' or [编号]='编号3'
            End If
        Next

        If str.Length > 0 Then
            str = "(" & str & ")"
        End If

        Return str
    End Function

    ''' <summary>
    ''' Joins the checked item texts with strSeparator, including "All" when it is checked. CheckVal
    ''' ignores "All" when it restores the checks.
    ''' </summary>
    Private Function GetSelectedVal() As String
        If FilterCheckList.Items.Count = 0 Then Return ""

        Dim selectedVal As String = ""
        For i As Integer = 0 To FilterCheckList.Items.Count - 1
            If FilterCheckList.GetItemChecked(i) Then
                selectedVal = selectedVal & IIf(selectedVal.Length > 0, strSeparator, "") & FilterCheckList.Items(i).ToString
            End If
        Next
        Return selectedVal
    End Function

    Private Sub CustomFilterLink_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles CustomFilterLink.LinkClicked
        RaiseEvent CustomFilterClicked()
    End Sub

    Private Sub FilterListControl_Leave(sender As Object, e As EventArgs) Handles Me.Leave
        RaiseEvent OnLeaveFilter()
    End Sub

    Private Sub FilterCheckList_ItemCheck(sender As Object, e As ItemCheckEventArgs) Handles FilterCheckList.ItemCheck
        ' Only the All entry cascades. Unchecking a single value leaves All as it is.
        If e.Index = 0 Then CheckAll(e.NewValue)
    End Sub

    Private Sub CheckAll(checkState As Boolean)
        ' With fewer than two items there is nothing under All to set.
        If FilterCheckList.Items.Count < 2 Then Exit Sub
        For i As Integer = 1 To FilterCheckList.Items.Count - 1
            FilterCheckList.SetItemChecked(i, checkState)
        Next
    End Sub

End Class
