' A wizard control that pairs a side panel of caption labels with a tab control and buttons for
' back, next, OK and cancel. SetTab moves pages in from another TabControl and builds one label
' per page. Each label is tied to its page only by name ("lbl" plus the page Name), so page names
' must be distinct. The SelectedIndexChanged handler highlights the matching label. The buttons
' only raise events, so the host moves pages itself by calling NextTab or PreTab.
Imports MetroFramework
Public Class MyWizardBar
    Inherits UserControl

    ''' <summary>
    ''' Label i is placed at y = 40 * i + 20, so the third label (index 2) sits at y = 100.
    ''' </summary>
    Const heightTab = 40

    Private Const preLabel As String = "lbl"

    Private _labelColor As Color = Color.White
    Private _labelHoverColor As Color = Color.SkyBlue

    Public Delegate Sub cancelEventHandler()
    Public Event cancel As cancelEventHandler

    Public Delegate Sub okEventHandler()
    Public Event ok As okEventHandler

    Public Delegate Sub labelClickEventHandler(idx As Integer)
    Public Event labelClick As labelClickEventHandler


    Public Delegate Sub preClickEventHandler()
    Public Event preClick As preClickEventHandler

    Public Delegate Sub nextClickEventHandler()
    Public Event nextClick As nextClickEventHandler
    Sub New()
        InitializeComponent()
    End Sub

    Public Sub SetLeftBKColor(c As Color)
        LeftPanel.BackColor = c
    End Sub

    ''' <summary>
    ''' Labels that already exist keep their old colour until a selection change, a hover or a mouse
    ''' leave repaints them.
    ''' </summary>
    Public Sub SetLabelColor(c As Color, hoverC As Color)
        _labelColor = c
        _labelHoverColor = hoverC
    End Sub


    ''' <summary>
    ''' The tab control moves right by the change and shrinks by the same amount, so its right edge
    ''' stays put. For example, widening the panel from 150 to 200 shifts the tab control 50 px
    ''' right and makes it 50 px narrower. Existing labels keep their old width.
    ''' </summary>
    Public Sub SetLeftWidth(w As Integer)
        Dim change = w - LeftPanel.Width
        Tab.Width -= change
        Tab.Location = New Point(Tab.Location.X + change, Tab.Location.Y)
        LeftPanel.Width = w
    End Sub

    'dynamic set tabs
    Public Sub SetTab(t As TabControl)
        ' Walking backwards while inserting at 0 keeps the source order and places the new pages
        ' ahead of any pages already present.
        For i = t.TabPages.Count - 1 To 0 Step -1
            Tab.TabPages.Insert(0, t.TabPages(i))
        Next
        ' Captions are made afresh for every page, old and new, in page order.
        LeftPanel.Controls.Clear()
        For i = 0 To Tab.TabPages.Count - 1
            LeftPanel.Controls.Add(createLabel(Tab.TabPages(i).Name, Tab.TabPages(i).Text, i))
        Next
        Tab.SelectedIndex = 0
        toggleBtns()
    End Sub

    Public Sub NextTab()
        Dim idx = Tab.SelectedIndex
        If idx >= Tab.TabPages.Count - 1 Then Return
        Tab.SelectedIndex = idx + 1
        toggleBtns()
    End Sub

    Public Sub PreTab()
        Dim idx = Tab.SelectedIndex
        If idx = 0 Then Return
        Tab.SelectedIndex = idx - 1
        toggleBtns()
    End Sub
    Public Sub OkEnable(enable As Boolean)
        btnOk.Enabled = enable
    End Sub

    Private Function createLabel(pageName As String, caption As String, index As Integer) As Label
        Dim label = New Label
        label.Name = preLabel + pageName
        label.Text = caption
        label.Font = New Font("宋体", 12)
        label.ForeColor = _labelColor
        label.TextAlign = ContentAlignment.MiddleCenter
        label.Size = New Point(LeftPanel.Width, heightTab)
        label.Location = New Point(0, heightTab * index + 20)

        AddHandler label.Click, AddressOf clickLabel
        AddHandler label.MouseHover, AddressOf hoverLabel
        AddHandler label.MouseLeave, AddressOf leaveLabel
        Return label
    End Function


    ''' <summary>
    ''' With 3 pages and index 2, Back is enabled and Next is disabled.
    ''' </summary>
    Private Sub toggleBtns()
        Dim idx = Tab.SelectedIndex
        btnPre.Enabled = idx > 0
        btnNext.Enabled = idx < Tab.TabPages.Count - 1
    End Sub

    Private Sub resetColor()
        ' The loop casts every child to Label, so the panel must hold only the labels built by
        ' SetTab.
        For Each label As Label In LeftPanel.Controls
            label.ForeColor = _labelColor
        Next

    End Sub


    Private Sub tabIdxChanged(sender As Object, e As EventArgs) Handles Tab.SelectedIndexChanged

        resetColor()
        ' The caption is "lbl" plus the page Name. SetTab makes them after moving the pages in, and
        ' a page insert can select a page before then.
        If Not LeftPanel.Controls.ContainsKey(preLabel + Tab.SelectedTab.Name) Then Return
        LeftPanel.Controls(preLabel + Tab.SelectedTab.Name).ForeColor = _labelHoverColor

    End Sub

    ''' <summary>
    ''' Strips "lbl" from the label name to recover the page name it belongs to.
    ''' </summary>
    Private Function isSelectedLabel(labelName As String) As Boolean
        Return Tab.SelectedTab.Name = labelName.Replace(preLabel, "")
    End Function

    Private Sub clickLabel(sender As Object, e As EventArgs)
        ' Selecting a page raises tabIdxChanged, and that handler recolours the labels.
        Tab.SelectTab(DirectCast(sender, Label).Name.Replace(preLabel, ""))
        toggleBtns()
        'only user click will fire the event
        RaiseEvent labelClick(Tab.SelectedIndex)

    End Sub

    Private Sub hoverLabel(sender As Object, e As EventArgs)
        DirectCast(sender, Label).ForeColor = _labelHoverColor
    End Sub

    Private Sub leaveLabel(sender As Object, e As EventArgs)
        ' The selected page's label keeps its highlight colour when the mouse leaves it.
        If isSelectedLabel(DirectCast(sender, Label).Name) Then
            Return
        End If
        DirectCast(sender, Label).ForeColor = _labelColor

    End Sub

    Private Sub btnOk_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        RaiseEvent ok()
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        RaiseEvent cancel()
    End Sub

    Private Sub btnPre_Click(sender As Object, e As EventArgs) Handles btnPre.Click
        RaiseEvent preClick()
    End Sub

    ''' <summary>
    ''' This handler does not change the page. Page changes happen only if a handler calls NextTab.
    ''' </summary>
    Private Sub btnNext_Click(sender As Object, e As EventArgs) Handles btnNext.Click
        RaiseEvent nextClick()
    End Sub
End Class
