<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MyNewTree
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

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。  
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Public Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MyNewTree))
        Me.SearchButton = New System.Windows.Forms.Button()
        Me.txtSearchNode = New System.Windows.Forms.TextBox()
        Me.SearchIcons = New System.Windows.Forms.ImageList(Me.components)
        Me.TopPanel = New System.Windows.Forms.Panel()
        Me.TreePanel = New System.Windows.Forms.Panel()
        Me.MyTree1 = New Ocx11.MyTree()
        Me.TopPanel.SuspendLayout()
        Me.TreePanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'SearchButton
        '
        Me.SearchButton.BackColor = System.Drawing.Color.Transparent
        Me.SearchButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.SearchButton.Dock = System.Windows.Forms.DockStyle.Right
        Me.SearchButton.FlatAppearance.BorderSize = 0
        Me.SearchButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SearchButton.Image = CType(resources.GetObject("btnSearchNode.Image"), System.Drawing.Image)
        Me.SearchButton.Location = New System.Drawing.Point(370, 0)
        Me.SearchButton.Name = "btnSearchNode"
        Me.SearchButton.Size = New System.Drawing.Size(25, 24)
        Me.SearchButton.TabIndex = 0
        Me.SearchButton.UseVisualStyleBackColor = False
        '
        'txtSearchNode
        '
        Me.txtSearchNode.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtSearchNode.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.txtSearchNode.Location = New System.Drawing.Point(0, 0)
        Me.txtSearchNode.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.txtSearchNode.Name = "txtSearchNode"
        Me.txtSearchNode.Size = New System.Drawing.Size(395, 23)
        Me.txtSearchNode.TabIndex = 1
        '
        'SearchIcons
        '
        Me.SearchIcons.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.SearchIcons.TransparentColor = System.Drawing.Color.Transparent
        Me.SearchIcons.Images.SetKeyName(0, "search-line.png")
        Me.SearchIcons.Images.SetKeyName(1, "close-line-black.png")
        '
        'TopPanel
        '
        Me.TopPanel.Controls.Add(Me.SearchButton)
        Me.TopPanel.Controls.Add(Me.txtSearchNode)
        Me.TopPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopPanel.Name = "pnlTop"
        Me.TopPanel.Padding = New System.Windows.Forms.Padding(0, 0, 0, 3)
        Me.TopPanel.Size = New System.Drawing.Size(395, 27)
        Me.TopPanel.TabIndex = 2
        '
        'TreePanel
        '
        Me.TreePanel.Controls.Add(Me.MyTree1)
        Me.TreePanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreePanel.Location = New System.Drawing.Point(0, 27)
        Me.TreePanel.Margin = New System.Windows.Forms.Padding(3, 6, 3, 3)
        Me.TreePanel.Name = "pnlTv"
        Me.TreePanel.Padding = New System.Windows.Forms.Padding(1)
        Me.TreePanel.Size = New System.Drawing.Size(395, 565)
        Me.TreePanel.TabIndex = 3
        '
        'MyTree1
        '
        Me.MyTree1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.MyTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MyTree1.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.MyTree1.FullRowSelect = True
        Me.MyTree1.HideSelection = False
        Me.MyTree1.HotTracking = True
        Me.MyTree1.ItemHeight = 23
        Me.MyTree1.LeafOnly = False
        Me.MyTree1.Location = New System.Drawing.Point(1, 1)
        Me.MyTree1.MultiSelect = False
        Me.MyTree1.Name = "MyTree1"
        Me.MyTree1.Scrollable = False
        Me.MyTree1.ShowLines = False
        Me.MyTree1.Size = New System.Drawing.Size(393, 563)
        Me.MyTree1.TabIndex = 0
        '
        'MyNewTree
        '
        Me.Controls.Add(Me.TreePanel)
        Me.Controls.Add(Me.TopPanel)
        Me.Name = "MyNewTree"
        Me.Size = New System.Drawing.Size(395, 592)
        Me.TopPanel.ResumeLayout(False)
        Me.TopPanel.PerformLayout()
        Me.TreePanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SearchButton As System.Windows.Forms.Button
    Public WithEvents MyTree1 As Ocx11.MyTree
    Friend WithEvents SearchIcons As System.Windows.Forms.ImageList
    Friend WithEvents TopPanel As System.Windows.Forms.Panel
    Friend WithEvents TreePanel As System.Windows.Forms.Panel
    Public WithEvents txtSearchNode As System.Windows.Forms.TextBox

End Class
