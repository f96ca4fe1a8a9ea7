''' <summary>
''' Carries the grid row and column of a cell whose pop-up button was clicked; the editing control
''' copies both from the grid's current cell before raising Popup.
''' </summary>
Public Class BtnPopupEventArgs
    Inherits EventArgs

    Private mRowIndex As Integer
    Public Property RowIndex As Integer
        Get
            Return mRowIndex
        End Get
        Set(ByVal value As Integer)
            mRowIndex = value
        End Set
    End Property

    Private mColumnIndex As Integer
    Public Property ColumnIndex As Integer
        Get
            Return mColumnIndex
        End Get
        Set(ByVal value As Integer)
            mColumnIndex = value
        End Set
    End Property

End Class
