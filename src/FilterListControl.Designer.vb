<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FilterListControl
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer
    Friend WithEvents SearchButton As System.Windows.Forms.Button
    Friend WithEvents IconList As System.Windows.Forms.ImageList
    Friend WithEvents FilterCheckList As System.Windows.Forms.CheckedListBox
    Friend WithEvents CustomFilterLink As System.Windows.Forms.LinkLabel
    Friend WithEvents FilterLink As System.Windows.Forms.LinkLabel
    Friend WithEvents SearchPanel As System.Windows.Forms.Panel
    Friend WithEvents FilterPanel As System.Windows.Forms.Panel
    Private WithEvents txtContent As MetroFramework.Controls.MetroTextBox

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FilterListControl))
        Me.SearchButton = New System.Windows.Forms.Button()
        Me.IconList = New System.Windows.Forms.ImageList(Me.components)
        Me.txtContent = New MetroFramework.Controls.MetroTextBox()
        Me.FilterCheckList = New System.Windows.Forms.CheckedListBox()
        Me.CustomFilterLink = New System.Windows.Forms.LinkLabel()
        Me.FilterLink = New System.Windows.Forms.LinkLabel()
        Me.SearchPanel = New System.Windows.Forms.Panel()
        Me.FilterPanel = New System.Windows.Forms.Panel()
        Me.SearchPanel.SuspendLayout()
        Me.FilterPanel.SuspendLayout()
        Me.SuspendLayout()
        'SearchButton
        Me.SearchButton.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchButton.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.SearchButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SearchButton.FlatAppearance.BorderSize = 0
        Me.SearchButton.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.SearchButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SearchButton.Image = CType(resources.GetObject("btnSearch.Image"), System.Drawing.Image)
        Me.SearchButton.Location = New System.Drawing.Point(135, 1)
        Me.SearchButton.Margin = New System.Windows.Forms.Padding(0)
        Me.SearchButton.MaximumSize = New System.Drawing.Size(35, 25)
        Me.SearchButton.MinimumSize = New System.Drawing.Size(22, 25)
        Me.SearchButton.Name = "btnSearch"
        Me.SearchButton.Size = New System.Drawing.Size(28, 25)
        Me.SearchButton.TabIndex = 1
        Me.SearchButton.UseVisualStyleBackColor = False
        'IconList
        Me.IconList.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.IconList.TransparentColor = System.Drawing.Color.Transparent
        Me.IconList.Images.SetKeyName(0, "search-line.png")
        'txtContent
        Me.txtContent.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.txtContent.CustomButton.Image = Nothing
        Me.txtContent.CustomButton.Location = New System.Drawing.Point(109, 1)
        Me.txtContent.CustomButton.Name = ""
        Me.txtContent.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtContent.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtContent.CustomButton.TabIndex = 1
        Me.txtContent.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtContent.CustomButton.UseSelectable = True
        Me.txtContent.CustomButton.Visible = False
        Me.txtContent.Lines = New String(-1) {}
        Me.txtContent.Location = New System.Drawing.Point(1, 1)
        Me.txtContent.MaxLength = 32767
        Me.txtContent.MinimumSize = New System.Drawing.Size(129, 25)
        Me.txtContent.Name = "txtContent"
        Me.txtContent.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtContent.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtContent.SelectedText = ""
        Me.txtContent.SelectionLength = 0
        Me.txtContent.SelectionStart = 0
        Me.txtContent.ShortcutsEnabled = True
        Me.txtContent.Size = New System.Drawing.Size(133, 25)
        Me.txtContent.TabIndex = 0
        Me.txtContent.UseSelectable = True
        Me.txtContent.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtContent.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtContent.WordWrap = True
        'FilterCheckList
        Me.FilterCheckList.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilterCheckList.CheckOnClick = True
        Me.FilterCheckList.FormattingEnabled = True
        Me.FilterCheckList.HorizontalScrollbar = True
        Me.FilterCheckList.IntegralHeight = False
        Me.FilterCheckList.Items.AddRange(New Object() {"a", "b", "c"})
        Me.FilterCheckList.Location = New System.Drawing.Point(1, 28)
        Me.FilterCheckList.MinimumSize = New System.Drawing.Size(162, 52)
        Me.FilterCheckList.Name = "clbList"
        Me.FilterCheckList.Size = New System.Drawing.Size(162, 52)
        Me.FilterCheckList.TabIndex = 2
        'CustomFilterLink
        Me.CustomFilterLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.CustomFilterLink.AutoSize = True
        Me.CustomFilterLink.DisabledLinkColor = System.Drawing.Color.FromArgb(CType(CType(133, Byte), Integer), CType(CType(133, Byte), Integer), CType(CType(133, Byte), Integer))
        Me.CustomFilterLink.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.CustomFilterLink.LinkColor = System.Drawing.Color.Black
        Me.CustomFilterLink.Location = New System.Drawing.Point(3, 7)
        Me.CustomFilterLink.MinimumSize = New System.Drawing.Size(59, 12)
        Me.CustomFilterLink.Name = "lnkCustomFilter"
        Me.CustomFilterLink.Size = New System.Drawing.Size(59, 12)
        Me.CustomFilterLink.TabIndex = 3
        Me.CustomFilterLink.TabStop = True
        Me.CustomFilterLink.Tag = "40502"
        Me.CustomFilterLink.Text = "自定义..."
        Me.CustomFilterLink.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.CustomFilterLink.VisitedLinkColor = System.Drawing.Color.DimGray
        'FilterLink
        Me.FilterLink.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilterLink.ForeColor = System.Drawing.SystemColors.ControlText
        Me.FilterLink.LinkBehavior = System.Windows.Forms.LinkBehavior.NeverUnderline
        Me.FilterLink.LinkColor = System.Drawing.Color.Black
        Me.FilterLink.Location = New System.Drawing.Point(112, 7)
        Me.FilterLink.MinimumSize = New System.Drawing.Size(29, 12)
        Me.FilterLink.Name = "lnkFilter"
        Me.FilterLink.Size = New System.Drawing.Size(49, 19)
        Me.FilterLink.TabIndex = 4
        Me.FilterLink.TabStop = True
        Me.FilterLink.Tag = "40522"
        Me.FilterLink.Text = "筛选"
        Me.FilterLink.TextAlign = System.Drawing.ContentAlignment.TopLeft
        Me.FilterLink.VisitedLinkColor = System.Drawing.Color.DimGray
        'SearchPanel
        Me.SearchPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SearchPanel.Controls.Add(Me.txtContent)
        Me.SearchPanel.Controls.Add(Me.SearchButton)
        Me.SearchPanel.Location = New System.Drawing.Point(0, 0)
        Me.SearchPanel.Name = "pnlSearch"
        Me.SearchPanel.Size = New System.Drawing.Size(164, 28)
        Me.SearchPanel.TabIndex = 5
        'FilterPanel
        Me.FilterPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.FilterPanel.Controls.Add(Me.CustomFilterLink)
        Me.FilterPanel.Controls.Add(Me.FilterLink)
        Me.FilterPanel.Location = New System.Drawing.Point(0, 80)
        Me.FilterPanel.Name = "pnlFilter"
        Me.FilterPanel.Size = New System.Drawing.Size(164, 26)
        Me.FilterPanel.TabIndex = 6
        'FilterListControl
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.None
        Me.Controls.Add(Me.FilterPanel)
        Me.Controls.Add(Me.SearchPanel)
        Me.Controls.Add(Me.FilterCheckList)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.MinimumSize = New System.Drawing.Size(164, 106)
        Me.Name = "FilterListControl"
        Me.Size = New System.Drawing.Size(164, 106)
        Me.SearchPanel.ResumeLayout(False)
        Me.FilterPanel.ResumeLayout(False)
        Me.FilterPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
