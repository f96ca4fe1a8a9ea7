<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SearchBoxControl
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
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SearchBoxControl))
        Me.LeftLabel = New MetroFramework.Controls.MetroLabel()
        Me.ResultLabel = New MetroFramework.Controls.MetroLabel()
        Me.UpButton = New System.Windows.Forms.Button()
        Me.DownButton = New System.Windows.Forms.Button()
        Me.ClearButton = New System.Windows.Forms.Button()
        Me.ContentTextBox = New System.Windows.Forms.TextBox()
        Me.ButtonImages = New System.Windows.Forms.ImageList(Me.components)
        Me.SuspendLayout()
        '
        'LeftLabel
        '
        Me.LeftLabel.Dock = System.Windows.Forms.DockStyle.Left
        Me.LeftLabel.Location = New System.Drawing.Point(0, 0)
        Me.LeftLabel.Name = "Label1"
        Me.LeftLabel.Size = New System.Drawing.Size(0, 22)
        Me.LeftLabel.TabIndex = 1
        Me.LeftLabel.Text = "Label1"
        '
        'ResultLabel
        '
        Me.ResultLabel.BackColor = System.Drawing.Color.LightGray
        Me.ResultLabel.Dock = System.Windows.Forms.DockStyle.Right
        Me.ResultLabel.FontSize = MetroFramework.MetroLabelSize.Small
        Me.ResultLabel.Location = New System.Drawing.Point(111, 0)
        Me.ResultLabel.MaximumSize = New System.Drawing.Size(300, 22)
        Me.ResultLabel.Name = "lblResult"
        Me.ResultLabel.Size = New System.Drawing.Size(150, 22)
        Me.ResultLabel.TabIndex = 3
        Me.ResultLabel.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'UpButton
        '
        Me.UpButton.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.UpButton.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.UpButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.UpButton.Dock = System.Windows.Forms.DockStyle.Right
        Me.UpButton.FlatAppearance.BorderSize = 0
        Me.UpButton.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.UpButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.UpButton.Image = CType(resources.GetObject("btnUp.Image"), System.Drawing.Image)
        Me.UpButton.Location = New System.Drawing.Point(261, 0)
        Me.UpButton.Margin = New System.Windows.Forms.Padding(0)
        Me.UpButton.MaximumSize = New System.Drawing.Size(35, 22)
        Me.UpButton.MinimumSize = New System.Drawing.Size(22, 22)
        Me.UpButton.Name = "btnUp"
        Me.UpButton.Size = New System.Drawing.Size(28, 22)
        Me.UpButton.TabIndex = 2
        Me.UpButton.UseVisualStyleBackColor = False
        '
        'DownButton
        '
        Me.DownButton.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.DownButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.DownButton.Dock = System.Windows.Forms.DockStyle.Right
        Me.DownButton.FlatAppearance.BorderSize = 0
        Me.DownButton.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.DownButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.DownButton.Image = CType(resources.GetObject("btnDown.Image"), System.Drawing.Image)
        Me.DownButton.Location = New System.Drawing.Point(289, 0)
        Me.DownButton.Margin = New System.Windows.Forms.Padding(0)
        Me.DownButton.MaximumSize = New System.Drawing.Size(35, 22)
        Me.DownButton.MinimumSize = New System.Drawing.Size(22, 22)
        Me.DownButton.Name = "btnDown"
        Me.DownButton.Size = New System.Drawing.Size(28, 22)
        Me.DownButton.TabIndex = 1
        Me.DownButton.UseVisualStyleBackColor = False
        '
        'ClearButton
        '
        Me.ClearButton.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.ClearButton.Cursor = System.Windows.Forms.Cursors.Hand
        Me.ClearButton.Dock = System.Windows.Forms.DockStyle.Right
        Me.ClearButton.FlatAppearance.BorderSize = 0
        Me.ClearButton.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.ClearButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.ClearButton.Image = CType(resources.GetObject("btnClear.Image"), System.Drawing.Image)
        Me.ClearButton.Location = New System.Drawing.Point(317, 0)
        Me.ClearButton.Margin = New System.Windows.Forms.Padding(0)
        Me.ClearButton.MaximumSize = New System.Drawing.Size(35, 22)
        Me.ClearButton.MinimumSize = New System.Drawing.Size(22, 22)
        Me.ClearButton.Name = "btnClear"
        Me.ClearButton.Size = New System.Drawing.Size(28, 22)
        Me.ClearButton.TabIndex = 0
        Me.ClearButton.UseVisualStyleBackColor = False
        '
        'ContentTextBox
        '
        Me.ContentTextBox.Cursor = System.Windows.Forms.Cursors.Default
        Me.ContentTextBox.Dock = System.Windows.Forms.DockStyle.Left
        Me.ContentTextBox.Location = New System.Drawing.Point(0, 0)
        Me.ContentTextBox.Name = "txtContent"
        Me.ContentTextBox.Size = New System.Drawing.Size(90, 21)
        Me.ContentTextBox.TabIndex = 5
        '
        'ButtonImages
        '
        Me.ButtonImages.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ButtonImages.TransparentColor = System.Drawing.Color.Transparent
        Me.ButtonImages.Images.SetKeyName(0, "search-line.png")
        Me.ButtonImages.Images.SetKeyName(1, "close-line-black.png")
        '
        'SearchBoxControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoValidate = System.Windows.Forms.AutoValidate.EnableAllowFocusChange
        Me.Controls.Add(Me.ContentTextBox)
        Me.Controls.Add(Me.ResultLabel)
        Me.Controls.Add(Me.UpButton)
        Me.Controls.Add(Me.DownButton)
        Me.Controls.Add(Me.ClearButton)
        Me.Controls.Add(Me.LeftLabel)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "SearchBoxControl"
        Me.Size = New System.Drawing.Size(345, 22)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LeftLabel As MetroFramework.Controls.MetroLabel
    Friend WithEvents ClearButton As System.Windows.Forms.Button
    Friend WithEvents DownButton As System.Windows.Forms.Button
    Friend WithEvents UpButton As System.Windows.Forms.Button
    Friend WithEvents ResultLabel As MetroFramework.Controls.MetroLabel
    Friend WithEvents ContentTextBox As System.Windows.Forms.TextBox
    Friend WithEvents ButtonImages As System.Windows.Forms.ImageList

End Class
