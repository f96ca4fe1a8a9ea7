' Tool strip that, on construction, enables user painting in WM_PAINT with optimized double
' buffering, repaints on resize and raises standard double-click events.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Windows.Forms.VisualStyles

<ToolboxBitmap(GetType(System.Windows.Forms.ToolStrip))> Public Class MyToolStrip

#Region " Constructor "

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        Me.SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        Me.SetStyle(ControlStyles.StandardDoubleClick, True)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.UserPaint, True)

    End Sub

#End Region

End Class
