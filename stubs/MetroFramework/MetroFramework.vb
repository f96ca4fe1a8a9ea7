' Stand-in for MetroFramework (no package registry serves it): the enums and DpiHelper that Ocx11 uses.

Public Enum MetroColorStyle
    Blue
End Enum

Public Enum MetroThemeStyle
    Light
End Enum

Public Enum MetroLabelSize
    Small
End Enum

Public Enum MetroLinkWeight
    Bold
End Enum

Public Enum MetroTextBoxSize
    Micro
End Enum

Public NotInheritable Class DpiHelper
    ''' <summary>The DPI that GetDpi last measured; 96 until then.</summary>
    Public Shared Property Dpi As Single = 96

    Public Shared Function GetDpi(control As Control) As Single
        Using g As Graphics = If(control.IsHandleCreated, control.CreateGraphics(), Graphics.FromHwnd(IntPtr.Zero))
            Dpi = g.DpiX
        End Using
        Return Dpi
    End Function
End Class
