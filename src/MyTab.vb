' Tab control that, on construction, switches to user painting, with all painting done during
' WM_PAINT and optimized double buffering to reduce flicker.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Runtime.InteropServices
Imports MetroFramework
Imports MetroFramework.Drawing
Imports MetroFramework.Controls


<ToolboxBitmap(GetType(System.Windows.Forms.TabControl))> _
Public Class MyTab

#Region " Constructor "

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.UserPaint, True)

    End Sub

#End Region

End Class
