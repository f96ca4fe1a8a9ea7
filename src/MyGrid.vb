''' <summary>
''' The library's grid. Header styles can be set per column and cleared together, and DataChanged
''' is raised whenever the grid gets new data through its DataSource.
''' </summary>
Public Class MyGrid
    Inherits DataGridView

    Public Event DataChanged()

    Public Sub New()
        ' Header cell colours only show with visual styles off.
        EnableHeadersVisualStyles = False
    End Sub

    ''' <summary>The header cell style of column i.</summary>
    Public Property ColHeaderStyle(i As Integer) As DataGridViewCellStyle
        Get
            Return Columns(i).HeaderCell.Style
        End Get
        Set(value As DataGridViewCellStyle)
            Columns(i).HeaderCell.Style = value
        End Set
    End Property

    ''' <summary>Puts every column header back to the default style.</summary>
    Public Sub ClearColHeaderStyle()
        For Each column As DataGridViewColumn In Columns
            column.HeaderCell.Style = Nothing
        Next
    End Sub

    Protected Overrides Sub OnDataSourceChanged(e As EventArgs)
        MyBase.OnDataSourceChanged(e)
        RaiseEvent DataChanged()
    End Sub
End Class
