' Lets a DateTimePicker act as the editor for a DataGridView cell, passing its date to and from
' the grid as short-date text. The grid assigns the owning grid and row index, reads the text
' through the formatted-value members, and writes text back through the formatted-value setter.
' Every change of the picker's date, whether made by the user or through that setter, goes through
' OnValueChanged. That method flags the change and marks the grid's current cell dirty so the grid
' commits it. EditingControlDataGridView must therefore be set before any date change happens.
Imports System.Windows.Forms

Public Class DataGridViewCalendarEditingControl
    Inherits DateTimePicker
    Implements IDataGridViewEditingControl

    Private dataGridView As DataGridView

    Private valueIsChanged As Boolean = False

    Private rowIndex As Integer

    Public Sub New()
        MyBase.New()
        ' The short format shows only the date part, which matches the ToShortDateString text
        ' reported to the grid.
        Me.Format = DateTimePickerFormat.[Short]
    End Sub
    Public Property EditingControlFormattedValue() As [Object] Implements IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            Return Me.Value.ToShortDateString()
        End Get
        Set(ByVal value As [Object])
            ' Values that are not strings, empty strings, or text that is not a date, leave the
            ' picker's date unchanged.
            If TypeOf value Is String AndAlso Not String.IsNullOrEmpty(CStr(value)) Then
                Dim text As String = CStr(value)
                Dim dt As Date = Me.Value
                ' When parsing succeeds, the assignment raises OnValueChanged, which marks the
                ' cell dirty just as a user edit would.
                If Date.TryParse(text, dt) Then Me.Value = dt
            End If
        End Set
    End Property


    Public Function GetEditingControlFormattedValue(ByVal context As DataGridViewDataErrorContexts) As [Object] Implements IDataGridViewEditingControl.GetEditingControlFormattedValue
        ' Returns the same text as the property getter, whatever the error context.
        Return Me.Value.ToShortDateString()
    End Function

    Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As DataGridViewCellStyle) Implements IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        ' Only the calendar drop-down takes the style's colours; the font applies to the whole
        ' picker.
        Me.Font = dataGridViewCellStyle.Font
        Me.CalendarForeColor = dataGridViewCellStyle.ForeColor
        Me.CalendarMonthBackground = dataGridViewCellStyle.BackColor
    End Sub

    Public Property EditingControlRowIndex() As Integer Implements IDataGridViewEditingControl.EditingControlRowIndex
        Get
            Return rowIndex
        End Get
        Set(ByVal value As Integer)
            rowIndex = value
        End Set
    End Property

    Public Function EditingControlWantsInputKey(ByVal key As Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements IDataGridViewEditingControl.EditingControlWantsInputKey
        ' Masking with KeyCode drops the modifier bits, so Shift+Left still matches Left. The
        ' picker keeps these navigation keys for moving between date fields. Every other key
        ' returns False and is left to the grid, for example Tab or Enter.
        Select Case key And Keys.KeyCode
            Case Keys.Left, Keys.Up, Keys.Down, Keys.Right, Keys.Home, Keys.[End], Keys.PageDown, Keys.PageUp
                Return True
            Case Else
                Return False
        End Select
    End Function

    ''' <summary>
    ''' Nothing to prepare: the picker keeps the date it already holds.
    ''' </summary>
    Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements IDataGridViewEditingControl.PrepareEditingControlForEdit

    End Sub

    Public ReadOnly Property RepositionEditingControlOnValueChange() As Boolean Implements IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            Return False
        End Get
    End Property

    Public Property EditingControlDataGridView() As DataGridView Implements IDataGridViewEditingControl.EditingControlDataGridView
        Get
            Return dataGridView
        End Get
        Set(ByVal value As DataGridView)
            Me.dataGridView = value
        End Set
    End Property

    Public Property EditingControlValueChanged() As Boolean Implements IDataGridViewEditingControl.EditingControlValueChanged
        Get
            Return valueIsChanged
        End Get
        Set(ByVal value As Boolean)
            valueIsChanged = value
        End Set
    End Property

    Public ReadOnly Property EditingPanelCursor() As Cursor Implements IDataGridViewEditingControl.EditingPanelCursor
        Get
            ' Uses the picker's own cursor over the editing panel.
            Return MyBase.Cursor
        End Get
    End Property

    Protected Overrides Sub OnValueChanged(ByVal eventargs As EventArgs)
        ' Notify the DataGridView that the contents of the cell have changed.
        valueIsChanged = True
        ' Throws if the grid reference was never assigned, so the grid must set it before the date
        ' changes.
        Me.EditingControlDataGridView.NotifyCurrentCellDirty(True)
        MyBase.OnValueChanged(eventargs)
    End Sub

End Class
