' Group box that paints itself with double buffering, redraws on resize, allows a transparent back
' colour and uses a fixed 14-pixel font.
Imports System.ComponentModel

Public Class MyGroupBox

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New(ByVal InputContainer As IContainer)
        ' Adds itself to the given container, if any, so it is disposed with it.
        MyClass.New()
        If Not (InputContainer Is Nothing) Then
            InputContainer.Add(Me)
        End If
    End Sub

    Public Sub New()
        MyBase.New()

        InitializeComponent()

        Me.SetStyle(ControlStyles.SupportsTransparentBackColor Or _
                    ControlStyles.UserPaint Or _
                    ControlStyles.ResizeRedraw Or _
                    ControlStyles.OptimizedDoubleBuffer _
                   , True)

        MyBase.Font = New Font("微软雅黑", 14, FontStyle.Regular, GraphicsUnit.Pixel, 134)
    End Sub

End Class
