''' <summary>
''' Defines a grid column whose cells edit their text through DataGridViewPopButtonEditingControl.
''' The column constructor supplies a pop-button cell as the template, and the CellTemplate setter
''' throws InvalidCastException for any other cell type. While a cell is in edit mode, its preferred
''' size is the size of a private editing-control instance the cell holds. Otherwise, or if that
''' path throws, normal text-box-cell sizing applies.
''' </summary>
Public Class DataGridViewPopButtonColumn
    Inherits DataGridViewColumn
    Public Sub New()
        MyBase.New(New DataGridViewPopButtonCell)
    End Sub

    Public Overrides Property CellTemplate() As DataGridViewCell
        Get
            Return MyBase.CellTemplate
        End Get
        Set(ByVal value As DataGridViewCell)
            If Not TypeOf value Is DataGridViewPopButtonCell Then
                Throw New InvalidCastException("指定CellTemplate必须是DataGridViewPopButtonCell。")
            End If
            MyBase.CellTemplate = value
        End Set
    End Property

End Class

Public Class DataGridViewPopButtonCell
    Inherits DataGridViewTextBoxCell

    Public Sub New()
        MyBase.New()
    End Sub
    Private popBtn As New DataGridViewPopButtonEditingControl
    Public Overrides ReadOnly Property EditType() As Type
        Get
            Return GetType(DataGridViewPopButtonEditingControl)
        End Get
    End Property

    Protected Overrides Function GetPreferredSize(ByVal graphics As System.Drawing.Graphics, ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle, ByVal rowIndex As Integer, ByVal constraintSize As System.Drawing.Size) As System.Drawing.Size
        Try
            If Me.IsInEditMode Then
                Return popBtn.Size
            Else
                Return MyBase.GetPreferredSize(graphics, cellStyle, rowIndex, constraintSize)
            End If
        Catch ex As Exception
            Return MyBase.GetPreferredSize(graphics, cellStyle, rowIndex, constraintSize)
        End Try
    End Function
End Class
