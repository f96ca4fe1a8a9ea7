<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MyWizardBar
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LeftPanel = New System.Windows.Forms.Panel()
        Me.btnCancel = New MetroFramework.Controls.MetroButton()
        Me.btnPre = New MetroFramework.Controls.MetroButton()
        Me.btnNext = New MetroFramework.Controls.MetroButton()
        Me.btnOk = New MetroFramework.Controls.MetroButton()
        Me.Tab = New Ocx11.MyTab()
        Me.SuspendLayout()
        '
        'LeftPanel
        '
        Me.LeftPanel.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.LeftPanel.BackColor = System.Drawing.Color.Gray
        Me.LeftPanel.Location = New System.Drawing.Point(0, 0)
        Me.LeftPanel.Name = "pnlLeft"
        Me.LeftPanel.Size = New System.Drawing.Size(100, 560)
        Me.LeftPanel.TabIndex = 0
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.BackColor = System.Drawing.SystemColors.Control
        Me.btnCancel.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnCancel.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnCancel.Location = New System.Drawing.Point(605, 525)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(85, 25)
        Me.btnCancel.TabIndex = 8
        Me.btnCancel.Tag = "2"
        Me.btnCancel.Text = "取消"
        Me.btnCancel.UseSelectable = True
        '
        'btnPre
        '
        Me.btnPre.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnPre.BackColor = System.Drawing.SystemColors.Control
        Me.btnPre.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnPre.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnPre.Location = New System.Drawing.Point(332, 525)
        Me.btnPre.Name = "btnPre"
        Me.btnPre.Size = New System.Drawing.Size(85, 25)
        Me.btnPre.TabIndex = 9
        Me.btnPre.Tag = "40523"
        Me.btnPre.Text = "上一步"
        Me.btnPre.UseSelectable = True
        '
        'btnNext
        '
        Me.btnNext.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnNext.BackColor = System.Drawing.SystemColors.Control
        Me.btnNext.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnNext.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnNext.Location = New System.Drawing.Point(423, 525)
        Me.btnNext.Name = "btnNext"
        Me.btnNext.Size = New System.Drawing.Size(85, 25)
        Me.btnNext.TabIndex = 10
        Me.btnNext.Tag = "40524"
        Me.btnNext.Text = "下一步"
        Me.btnNext.UseSelectable = True
        '
        'btnOk
        '
        Me.btnOk.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOk.BackColor = System.Drawing.SystemColors.Control
        Me.btnOk.Cursor = System.Windows.Forms.Cursors.Default
        Me.btnOk.ForeColor = System.Drawing.SystemColors.ControlText
        Me.btnOk.Location = New System.Drawing.Point(514, 525)
        Me.btnOk.Name = "btnOk"
        Me.btnOk.Size = New System.Drawing.Size(85, 25)
        Me.btnOk.TabIndex = 11
        Me.btnOk.Tag = "1"
        Me.btnOk.Text = "确定"
        Me.btnOk.UseSelectable = True
        '
        'Tab
        '
        Me.Tab.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Tab.Location = New System.Drawing.Point(97, -26)
        Me.Tab.Name = "tab"
        Me.Tab.SelectedIndex = 0
        Me.Tab.Size = New System.Drawing.Size(606, 550)
        Me.Tab.TabIndex = 14
        '
        'MyWizardBar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LeftPanel)
        Me.Controls.Add(Me.Tab)
        Me.Controls.Add(Me.btnOk)
        Me.Controls.Add(Me.btnNext)
        Me.Controls.Add(Me.btnPre)
        Me.Controls.Add(Me.btnCancel)
        Me.Name = "MyWizardBar"
        Me.Size = New System.Drawing.Size(700, 560)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents LeftPanel As System.Windows.Forms.Panel
    Private WithEvents btnCancel As MetroFramework.Controls.MetroButton
    Private WithEvents btnPre As MetroFramework.Controls.MetroButton
    Private WithEvents btnNext As MetroFramework.Controls.MetroButton
    Private WithEvents btnOk As MetroFramework.Controls.MetroButton
    Friend WithEvents Tab As MyTab

End Class
