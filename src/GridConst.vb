''' <summary>
''' Shared default pixel widths for grid checkbox and popup-button columns.
''' </summary>
Public Class GridConst
    Public Shared cstColWidthChkBox As Integer = 30
    Public Shared cstColWidthPopButton As Integer = 100
End Class
