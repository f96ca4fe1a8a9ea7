' Only exposes one public integer constant, cstControlSpace, set to 5.
Imports System.Windows.Forms

Public Class Pagination
    Public Const cstControlSpace As Integer = 5
End Class
