<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class DataGridViewPopButtonEditingControl
    Inherits System.Windows.Forms.UserControl

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DataGridViewPopButtonEditingControl))
        Me.pnl = New System.Windows.Forms.Panel()
        Me.SplitButton = New System.Windows.Forms.Button()
        Me.btnClear = New System.Windows.Forms.Button()
        Me.btnPop = New System.Windows.Forms.Button()
        Me.txt = New System.Windows.Forms.TextBox()
        Me.pnl.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnl
        '
        Me.pnl.BackColor = System.Drawing.Color.Transparent
        Me.pnl.Controls.Add(Me.SplitButton)
        Me.pnl.Controls.Add(Me.btnClear)
        Me.pnl.Controls.Add(Me.btnPop)
        Me.pnl.Controls.Add(Me.txt)
        Me.pnl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnl.Location = New System.Drawing.Point(0, 0)
        Me.pnl.Name = "pnl"
        Me.pnl.Size = New System.Drawing.Size(246, 23)
        Me.pnl.TabIndex = 0
        '
        'SplitButton
        '
        Me.SplitButton.BackColor = System.Drawing.SystemColors.ControlDark
        Me.SplitButton.Dock = System.Windows.Forms.DockStyle.Right
        Me.SplitButton.FlatAppearance.BorderSize = 0
        Me.SplitButton.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.SplitButton.Location = New System.Drawing.Point(197, 0)
        Me.SplitButton.Name = "btnSplit"
        Me.SplitButton.Size = New System.Drawing.Size(1, 23)
        Me.SplitButton.TabIndex = 2
        Me.SplitButton.UseVisualStyleBackColor = False
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnClear.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnClear.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnClear.FlatAppearance.BorderSize = 0
        Me.btnClear.FlatAppearance.MouseDownBackColor = System.Drawing.Color.White
        Me.btnClear.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.btnClear.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnClear.Image = CType(resources.GetObject("btnClear.Image"), System.Drawing.Image)
        Me.btnClear.Location = New System.Drawing.Point(198, 0)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(25, 23)
        Me.btnClear.TabIndex = 0
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'btnPop
        '
        Me.btnPop.BackColor = System.Drawing.SystemColors.ControlLightLight
        Me.btnPop.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btnPop.Dock = System.Windows.Forms.DockStyle.Right
        Me.btnPop.FlatAppearance.BorderSize = 0
        Me.btnPop.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.Control
        Me.btnPop.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnPop.Font = New System.Drawing.Font("SimSun", 5.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.btnPop.Image = CType(resources.GetObject("btnPop.Image"), System.Drawing.Image)
        Me.btnPop.Location = New System.Drawing.Point(223, 0)
        Me.btnPop.Name = "btnPop"
        Me.btnPop.Size = New System.Drawing.Size(23, 23)
        Me.btnPop.TabIndex = 1
        Me.btnPop.UseVisualStyleBackColor = False
        '
        'txt
        '
        Me.txt.BackColor = System.Drawing.SystemColors.Window
        Me.txt.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txt.Font = New System.Drawing.Font("Microsoft YaHei", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Pixel, CType(134, Byte))
        Me.txt.Location = New System.Drawing.Point(0, 0)
        Me.txt.Name = "txt"
        Me.txt.Size = New System.Drawing.Size(246, 23)
        Me.txt.TabIndex = 1
        '
        'DataGridViewPopButtonEditingControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnl)
        Me.Name = "DataGridViewPopButtonEditingControl"
        Me.Size = New System.Drawing.Size(246, 23)
        Me.pnl.ResumeLayout(False)
        Me.pnl.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents btnPop As System.Windows.Forms.Button
    Private WithEvents pnl As System.Windows.Forms.Panel
    Private WithEvents btnClear As System.Windows.Forms.Button
    Private WithEvents txt As System.Windows.Forms.TextBox
    Friend WithEvents SplitButton As System.Windows.Forms.Button

End Class
