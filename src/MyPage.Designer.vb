<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), _
 System.Drawing.ToolboxBitmap(GetType(HScrollBar))> _
Partial Class MyPage
    Inherits System.Windows.Forms.UserControl

    'UserControl 重写 Dispose，以清理组件列表。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Windows 窗体设计器所必需的
    Private components As System.ComponentModel.IContainer

    '注意: 以下过程是 Windows 窗体设计器所必需的
    '可以使用 Windows 窗体设计器修改它。
    '不要使用代码编辑器修改它。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.MainPanel = New System.Windows.Forms.Panel()
        Me.lblPoint = New MetroFramework.Controls.MetroLabel()
        Me.FilterCheck = New MetroFramework.Controls.MetroCheckBox()
        Me.chkPreview = New MetroFramework.Controls.MetroCheckBox()
        Me.chkStatistic = New MetroFramework.Controls.MetroCheckBox()
        Me.chkByPage = New MetroFramework.Controls.MetroCheckBox()
        Me.Label2 = New MetroFramework.Controls.MetroLabel()
        Me.Label1 = New MetroFramework.Controls.MetroLabel()
        Me.lblLast = New MetroFramework.Controls.MetroLink()
        Me.lblNext = New MetroFramework.Controls.MetroLink()
        Me.lblPrev = New MetroFramework.Controls.MetroLink()
        Me.lblFirst = New MetroFramework.Controls.MetroLink()
        Me.chkMulti = New MetroFramework.Controls.MetroCheckBox()
        Me.lblPageNum = New MetroFramework.Controls.MetroLabel()
        Me.Label5 = New MetroFramework.Controls.MetroLabel()
        Me.txtPage = New MetroFramework.Controls.MetroTextBox()
        Me.Label4 = New MetroFramework.Controls.MetroLabel()
        Me.Label3 = New MetroFramework.Controls.MetroLabel()
        Me.lblRecNum = New MetroFramework.Controls.MetroLabel()
        Me.lblName = New MetroFramework.Controls.MetroLabel()
        Me.MainPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'MainPanel
        '
        Me.MainPanel.BackColor = System.Drawing.SystemColors.Control
        Me.MainPanel.Controls.Add(Me.lblPoint)
        Me.MainPanel.Controls.Add(Me.FilterCheck)
        Me.MainPanel.Controls.Add(Me.chkPreview)
        Me.MainPanel.Controls.Add(Me.chkStatistic)
        Me.MainPanel.Controls.Add(Me.chkByPage)
        Me.MainPanel.Controls.Add(Me.Label2)
        Me.MainPanel.Controls.Add(Me.Label1)
        Me.MainPanel.Controls.Add(Me.lblLast)
        Me.MainPanel.Controls.Add(Me.lblNext)
        Me.MainPanel.Controls.Add(Me.lblPrev)
        Me.MainPanel.Controls.Add(Me.lblFirst)
        Me.MainPanel.Controls.Add(Me.chkMulti)
        Me.MainPanel.Controls.Add(Me.lblPageNum)
        Me.MainPanel.Controls.Add(Me.Label5)
        Me.MainPanel.Controls.Add(Me.txtPage)
        Me.MainPanel.Controls.Add(Me.Label4)
        Me.MainPanel.Controls.Add(Me.Label3)
        Me.MainPanel.Controls.Add(Me.lblRecNum)
        Me.MainPanel.Controls.Add(Me.lblName)
        Me.MainPanel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.MainPanel.Location = New System.Drawing.Point(0, 0)
        Me.MainPanel.Name = "pnlMain"
        Me.MainPanel.Size = New System.Drawing.Size(841, 31)
        Me.MainPanel.TabIndex = 0
        '
        'lblPoint
        '
        Me.lblPoint.FontSize = MetroFramework.MetroLabelSize.Small
        Me.lblPoint.ForeColor = System.Drawing.Color.Navy
        Me.lblPoint.Location = New System.Drawing.Point(41, 6)
        Me.lblPoint.Name = "lblPoint"
        Me.lblPoint.Size = New System.Drawing.Size(6, 20)
        Me.lblPoint.TabIndex = 0
        Me.lblPoint.Text = ","
        Me.lblPoint.UseCustomForeColor = True
        '
        'FilterCheck
        '
        Me.FilterCheck.AutoSize = True
        Me.FilterCheck.BackColor = System.Drawing.Color.Transparent
        Me.FilterCheck.Location = New System.Drawing.Point(660, 6)
        Me.FilterCheck.Name = "chkFilter"
        Me.FilterCheck.Size = New System.Drawing.Size(96, 17)
        Me.FilterCheck.TabIndex = 1
        Me.FilterCheck.Tag = "58909"
        Me.FilterCheck.Text = "应用查询"
        Me.FilterCheck.UseSelectable = True
        Me.FilterCheck.Visible = False
        '
        'chkPreview
        '
        Me.chkPreview.AutoSize = True
        Me.chkPreview.BackColor = System.Drawing.Color.Transparent
        Me.chkPreview.Location = New System.Drawing.Point(575, 6)
        Me.chkPreview.Name = "chkPreview"
        Me.chkPreview.Size = New System.Drawing.Size(72, 17)
        Me.chkPreview.TabIndex = 2
        Me.chkPreview.Tag = "58908"
        Me.chkPreview.Text = "图片预览"
        Me.chkPreview.UseSelectable = True
        Me.chkPreview.Visible = False
        '
        'chkStatistic
        '
        Me.chkStatistic.AutoSize = True
        Me.chkStatistic.BackColor = System.Drawing.Color.Transparent
        Me.chkStatistic.Location = New System.Drawing.Point(515, 6)
        Me.chkStatistic.Name = "chkStatistic"
        Me.chkStatistic.Size = New System.Drawing.Size(48, 17)
        Me.chkStatistic.TabIndex = 3
        Me.chkStatistic.Tag = "58907"
        Me.chkStatistic.Text = "统计"
        Me.chkStatistic.UseSelectable = True
        Me.chkStatistic.Visible = False
        '
        'chkByPage
        '
        Me.chkByPage.AutoSize = True
        Me.chkByPage.BackColor = System.Drawing.Color.Transparent
        Me.chkByPage.Checked = True
        Me.chkByPage.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkByPage.Location = New System.Drawing.Point(383, 6)
        Me.chkByPage.Name = "chkByPage"
        Me.chkByPage.Size = New System.Drawing.Size(48, 17)
        Me.chkByPage.TabIndex = 4
        Me.chkByPage.Tag = "58905"
        Me.chkByPage.Text = "分页"
        Me.chkByPage.UseSelectable = True
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.FontSize = MetroFramework.MetroLabelSize.Small
        Me.Label2.ForeColor = System.Drawing.Color.Navy
        Me.Label2.Location = New System.Drawing.Point(206, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 17)
        Me.Label2.TabIndex = 5
        Me.Label2.Tag = "58902"
        Me.Label2.Text = "页次:"
        Me.Label2.UseCustomForeColor = True
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.FontSize = MetroFramework.MetroLabelSize.Small
        Me.Label1.ForeColor = System.Drawing.Color.Navy
        Me.Label1.Location = New System.Drawing.Point(55, 6)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(20, 17)
        Me.Label1.TabIndex = 6
        Me.Label1.Tag = "58900"
        Me.Label1.Text = "共"
        Me.Label1.UseCustomForeColor = True
        '
        'lblLast
        '
        Me.lblLast.BackColor = System.Drawing.Color.Transparent
        Me.lblLast.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblLast.Enabled = False
        Me.lblLast.FontWeight = MetroFramework.MetroLinkWeight.Bold
        Me.lblLast.ForeColor = System.Drawing.Color.Navy
        Me.lblLast.Location = New System.Drawing.Point(182, 6)
        Me.lblLast.Name = "lblLast"
        Me.lblLast.Size = New System.Drawing.Size(17, 17)
        Me.lblLast.TabIndex = 7
        Me.lblLast.Text = ">|"
        Me.lblLast.UseCustomBackColor = True
        Me.lblLast.UseSelectable = True
        Me.lblLast.UseStyleColors = True
        '
        'lblNext
        '
        Me.lblNext.BackColor = System.Drawing.Color.Transparent
        Me.lblNext.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblNext.Enabled = False
        Me.lblNext.FontWeight = MetroFramework.MetroLinkWeight.Bold
        Me.lblNext.ForeColor = System.Drawing.Color.Navy
        Me.lblNext.Location = New System.Drawing.Point(162, 6)
        Me.lblNext.Name = "lblNext"
        Me.lblNext.Size = New System.Drawing.Size(17, 17)
        Me.lblNext.TabIndex = 8
        Me.lblNext.Text = ">"
        Me.lblNext.UseCustomBackColor = True
        Me.lblNext.UseSelectable = True
        Me.lblNext.UseStyleColors = True
        '
        'lblPrev
        '
        Me.lblPrev.BackColor = System.Drawing.Color.Transparent
        Me.lblPrev.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblPrev.Enabled = False
        Me.lblPrev.FontWeight = MetroFramework.MetroLinkWeight.Bold
        Me.lblPrev.ForeColor = System.Drawing.Color.Navy
        Me.lblPrev.Location = New System.Drawing.Point(142, 6)
        Me.lblPrev.Name = "lblPrev"
        Me.lblPrev.Size = New System.Drawing.Size(17, 17)
        Me.lblPrev.TabIndex = 9
        Me.lblPrev.Text = "<"
        Me.lblPrev.UseCustomBackColor = True
        Me.lblPrev.UseSelectable = True
        Me.lblPrev.UseStyleColors = True
        '
        'lblFirst
        '
        Me.lblFirst.BackColor = System.Drawing.Color.Transparent
        Me.lblFirst.Cursor = System.Windows.Forms.Cursors.Hand
        Me.lblFirst.Enabled = False
        Me.lblFirst.FontWeight = MetroFramework.MetroLinkWeight.Bold
        Me.lblFirst.ForeColor = System.Drawing.Color.Navy
        Me.lblFirst.Location = New System.Drawing.Point(117, 6)
        Me.lblFirst.Name = "lblFirst"
        Me.lblFirst.Size = New System.Drawing.Size(23, 17)
        Me.lblFirst.TabIndex = 10
        Me.lblFirst.Text = "|<"
        Me.lblFirst.UseCustomBackColor = True
        Me.lblFirst.UseSelectable = True
        Me.lblFirst.UseStyleColors = True
        '
        'chkMulti
        '
        Me.chkMulti.AutoSize = True
        Me.chkMulti.BackColor = System.Drawing.Color.Transparent
        Me.chkMulti.Location = New System.Drawing.Point(443, 6)
        Me.chkMulti.Name = "chkMulti"
        Me.chkMulti.Size = New System.Drawing.Size(60, 17)
        Me.chkMulti.TabIndex = 11
        Me.chkMulti.Tag = "58906"
        Me.chkMulti.Text = "可多选"
        Me.chkMulti.UseSelectable = True
        '
        'lblPageNum
        '
        Me.lblPageNum.AutoSize = True
        Me.lblPageNum.BackColor = System.Drawing.Color.Transparent
        Me.lblPageNum.FontSize = MetroFramework.MetroLabelSize.Small
        Me.lblPageNum.ForeColor = System.Drawing.Color.Red
        Me.lblPageNum.Location = New System.Drawing.Point(258, 6)
        Me.lblPageNum.Name = "lblPageNum"
        Me.lblPageNum.Size = New System.Drawing.Size(15, 17)
        Me.lblPageNum.TabIndex = 12
        Me.lblPageNum.Text = "1"
        Me.lblPageNum.UseCustomForeColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.FontSize = MetroFramework.MetroLabelSize.Small
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(360, 6)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(43, 17)
        Me.Label5.TabIndex = 13
        Me.Label5.Tag = "58904"
        Me.Label5.Text = "58904"
        Me.Label5.UseCustomForeColor = True
        '
        'txtPage
        '
        '
        '
        '
        Me.txtPage.CustomButton.Image = Nothing
        Me.txtPage.CustomButton.Location = New System.Drawing.Point(-4, 1)
        Me.txtPage.CustomButton.Name = ""
        Me.txtPage.CustomButton.Size = New System.Drawing.Size(23, 23)
        Me.txtPage.CustomButton.Style = MetroFramework.MetroColorStyle.Blue
        Me.txtPage.CustomButton.TabIndex = 1
        Me.txtPage.CustomButton.Theme = MetroFramework.MetroThemeStyle.Light
        Me.txtPage.CustomButton.UseSelectable = True
        Me.txtPage.CustomButton.Visible = False
        Me.txtPage.FontSize = MetroFramework.MetroTextBoxSize.Micro
        Me.txtPage.Lines = New String(-1) {}
        Me.txtPage.Location = New System.Drawing.Point(337, 3)
        Me.txtPage.MaxLength = 32767
        Me.txtPage.Name = "txtPage"
        Me.txtPage.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.txtPage.ScrollBars = System.Windows.Forms.ScrollBars.None
        Me.txtPage.SelectedText = ""
        Me.txtPage.SelectionLength = 0
        Me.txtPage.SelectionStart = 0
        Me.txtPage.ShortcutsEnabled = True
        Me.txtPage.Size = New System.Drawing.Size(20, 25)
        Me.txtPage.TabIndex = 14
        Me.txtPage.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtPage.UseCustomForeColor = True
        Me.txtPage.UseSelectable = True
        Me.txtPage.WaterMarkColor = System.Drawing.Color.FromArgb(CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer), CType(CType(109, Byte), Integer))
        Me.txtPage.WaterMarkFont = New System.Drawing.Font("微软雅黑", 12.0!, System.Drawing.FontStyle.Italic, System.Drawing.GraphicsUnit.Pixel)
        Me.txtPage.WordWrap = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.FontSize = MetroFramework.MetroLabelSize.Small
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(301, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(32, 17)
        Me.Label4.TabIndex = 15
        Me.Label4.Tag = "58903"
        Me.Label4.Text = "到第"
        Me.Label4.UseCustomForeColor = True
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.FontSize = MetroFramework.MetroLabelSize.Small
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(96, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(43, 17)
        Me.Label3.TabIndex = 16
        Me.Label3.Tag = "58901"
        Me.Label3.Text = "58901"
        Me.Label3.UseCustomForeColor = True
        '
        'lblRecNum
        '
        Me.lblRecNum.AutoSize = True
        Me.lblRecNum.BackColor = System.Drawing.Color.Transparent
        Me.lblRecNum.FontSize = MetroFramework.MetroLabelSize.Small
        Me.lblRecNum.ForeColor = System.Drawing.Color.Red
        Me.lblRecNum.Location = New System.Drawing.Point(73, 6)
        Me.lblRecNum.Name = "lblRecNum"
        Me.lblRecNum.Size = New System.Drawing.Size(15, 17)
        Me.lblRecNum.TabIndex = 17
        Me.lblRecNum.Text = "0"
        Me.lblRecNum.UseCustomForeColor = True
        '
        'lblName
        '
        Me.lblName.AutoSize = True
        Me.lblName.BackColor = System.Drawing.Color.Transparent
        Me.lblName.FontSize = MetroFramework.MetroLabelSize.Small
        Me.lblName.ForeColor = System.Drawing.Color.Navy
        Me.lblName.Location = New System.Drawing.Point(3, 6)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(57, 17)
        Me.lblName.TabIndex = 18
        Me.lblName.Text = "lblName"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblName.UseCustomForeColor = True
        '
        'MyPage
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.MainPanel)
        Me.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.Name = "MyPage"
        Me.Size = New System.Drawing.Size(841, 31)
        Me.MainPanel.ResumeLayout(False)
        Me.MainPanel.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents lblLast As MetroFramework.Controls.MetroLink
    Private WithEvents lblNext As MetroFramework.Controls.MetroLink
    Private WithEvents lblPrev As MetroFramework.Controls.MetroLink
    Private WithEvents lblFirst As MetroFramework.Controls.MetroLink
    Private WithEvents chkMulti As MetroFramework.Controls.MetroCheckBox
    Private WithEvents lblPageNum As MetroFramework.Controls.MetroLabel
    Private WithEvents Label5 As MetroFramework.Controls.MetroLabel
    Private WithEvents txtPage As MetroFramework.Controls.MetroTextBox
    Private WithEvents Label3 As MetroFramework.Controls.MetroLabel
    Private WithEvents lblRecNum As MetroFramework.Controls.MetroLabel
    Private WithEvents Label1 As MetroFramework.Controls.MetroLabel
    Private WithEvents lblName As MetroFramework.Controls.MetroLabel
    Private WithEvents lblPoint As MetroFramework.Controls.MetroLabel
    Private WithEvents Label2 As MetroFramework.Controls.MetroLabel
    Private WithEvents Label4 As MetroFramework.Controls.MetroLabel
    Private WithEvents chkByPage As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkStatistic As MetroFramework.Controls.MetroCheckBox
    Private WithEvents chkPreview As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents FilterCheck As MetroFramework.Controls.MetroCheckBox
    Friend WithEvents MainPanel As System.Windows.Forms.Panel

End Class
