''' <summary>
''' Extends Panel so that scrolling and resizing are raised as custom events. WndProc lets the base
''' panel process each message, then raises Scroll with a direction for horizontal or vertical
''' scroll messages. OnResize raises beforeResize ahead of the base resize handling. The constructor
''' turns on double-buffered, user-painted styles.
''' </summary>
<System.Drawing.ToolboxBitmap(GetType(System.Windows.Forms.Panel))> _
Public Class ScrollPanel
    Inherits Panel

    Private Const WM_HScroll As Integer = &H114
    Private Const WM_VScroll As Integer = &H115

    Public Enum ScrollDirection
        Horizontal
        Vertical
    End Enum
    ''' <summary>Scroll事件的變更（多載）</summary>
    ''' <param name="sender"></param>
    ''' <param name="scrollDirection"></param>
    ''' <remarks></remarks>
    Public Delegate Sub ScrollEventHandler(ByVal sender As Object, ByVal scrollDirection As ScrollDirection)
    ''' <summary>Scroll事件名稱變更</summary>
    ''' <remarks></remarks>
    Public Shadows Event Scroll As ScrollEventHandler

    ''' <summary>Resize前事件的變更（多載）</summary>
    ''' <param name="eventargs"></param>
    ''' <remarks></remarks>
    Public Delegate Sub beforeResizeEventHandler(ByVal eventargs As EventArgs)
    ''' <summary>Resize前事件名稱變更</summary>
    ''' <remarks></remarks>
    Public Shadows Event beforeResize As beforeResizeEventHandler

    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        ' Base processing runs first, so Scroll handlers run only after the panel has handled the
        ' scroll message.
        MyBase.WndProc(m)
        If m.Msg = WM_HScroll Then
            RaiseEvent Scroll(Me, ScrollDirection.Horizontal)
        ElseIf m.Msg = WM_VScroll Then
            RaiseEvent Scroll(Me, ScrollDirection.Vertical)
        End If
    End Sub

    Protected Overrides Sub OnResize(ByVal eventargs As EventArgs)
        ' This is raised before MyBase.OnResize, so its handlers run ahead of the standard Resize
        ' event.
        RaiseEvent beforeResize(eventargs)
        MyBase.OnResize(eventargs)
    End Sub

    Public Sub New()

        ' 此為設計工具所需的呼叫。
        InitializeComponent()

        ' 在 InitializeComponent() 呼叫之後加入任何初始設定。
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        ' Together with AllPaintingInWmPaint and UserPaint, this paints through an off-screen
        ' buffer to reduce flicker.
        SetStyle(ControlStyles.OptimizedDoubleBuffer, True)
        SetStyle(ControlStyles.StandardDoubleClick, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
        SetStyle(ControlStyles.UserPaint, True)

    End Sub

End Class
