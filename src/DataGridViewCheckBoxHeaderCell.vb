' Draws a check box in a column header and toggles it on click, reporting the new state through
' OnCheckBoxHeaderClicked. Paint computes and stores where the glyph was drawn, and OnMouseClick
' hit-tests the click against those stored values. A click therefore only counts after the cell
' has been painted at least once. The Checked setter lets outside code set the state to match, and
' the new state shows at the next paint. The event argument class also has a ChangedRows string
' that the header cell leaves empty.
Imports System.Windows.Forms
Imports System.Windows.Forms.VisualStyles
Imports System.Drawing

Public Class DataGridViewCheckBoxHeaderEventArgs

    Inherits System.EventArgs

    Private _checked As Boolean = False
    Private _columnIndex As Integer = 0
    Private _changedRows As String = ""

    Public Property CheckState() As Boolean
        Get
            Return Me._checked
        End Get
        Set(ByVal Value As Boolean)
            Me._checked = Value
        End Set
    End Property

    Public Property ColumnIndex() As Integer
        Get
            Return Me._columnIndex
        End Get
        Set(ByVal Value As Integer)
            Me._columnIndex = Value
        End Set
    End Property

    Public Property ChangedRows() As String
        Get
            Return Me._changedRows
        End Get
        Set(ByVal Value As String)
            Me._changedRows = Value
        End Set
    End Property

End Class

''' <summary>
''' Handler signature for the header's click event; the sender it receives is not the header cell.
''' </summary>
Public Delegate Sub DataGridViewCheckBoxHeaderEventHander(ByVal sender As Object, ByVal eventArgs As DataGridViewCheckBoxHeaderEventArgs)

Public Class DataGridViewCheckBoxHeaderCell
    Inherits DataGridViewColumnHeaderCell

    Public Event OnCheckBoxHeaderClicked As DataGridViewCheckBoxHeaderEventHander

    Private checkBoxLocation As Point
    Private checkBoxSize As Size
    Private _checked As Boolean = False
    Private cellLocation As System.Drawing.Point = New Point()
    Private cState As System.Windows.Forms.VisualStyles.CheckBoxState = System.Windows.Forms.VisualStyles.CheckBoxState.UncheckedNormal

    ''' <summary>
    ''' The setter does not invalidate the cell, so the drawn box changes only when the header is
    ''' next repainted.
    ''' </summary>
    Public WriteOnly Property [Checked]() As Boolean
        Set(ByVal Value As Boolean)
            Me._checked = Value
        End Set
    End Property

    Protected Overloads Overrides Sub Paint(ByVal graphics As System.Drawing.Graphics, ByVal clipBounds As System.Drawing.Rectangle, ByVal cellBounds As System.Drawing.Rectangle, ByVal rowIndex As Integer, ByVal dataGridViewElementState As System.Windows.Forms.DataGridViewElementStates, ByVal value As Object, ByVal formattedValue As Object, ByVal errorText As String, ByVal cellStyle As System.Windows.Forms.DataGridViewCellStyle, ByVal advancedBorderStyle As System.Windows.Forms.DataGridViewAdvancedBorderStyle, ByVal paintParts As System.Windows.Forms.DataGridViewPaintParts)
        MyBase.Paint(graphics, clipBounds, cellBounds, rowIndex, dataGridViewElementState, value, formattedValue, errorText, cellStyle, advancedBorderStyle, paintParts)

        Dim pos As Point = New Point()
        Dim glyphSize As Size = CheckBoxRenderer.GetGlyphSize(graphics, CheckBoxState.UncheckedNormal)

        ' CStr of Nothing or an empty header text both take the first branch, which centres the
        ' glyph, shifted one pixel left. Example: X 100, width 80, glyph width 13 gives 100 + 40 -
        ' 6.5 - 1 = 132.5, and CInt rounds this to 132.
        If String.IsNullOrEmpty(CStr(formattedValue)) Then
            pos.X = CInt(cellBounds.Location.X + (cellBounds.Width / 2) - (glyphSize.Width / 2) - 1)
        Else
            ' With header text, the box's left edge is placed where the centred text would start.
            ' Example: X 100, width 80, text width 50 gives 100 + 40 - 25 = 115.
            pos.X = CInt(cellBounds.Location.X + (cellBounds.Width / 2) - (TextRenderer.MeasureText(CStr(formattedValue), cellStyle.Font).Width / 2))
        End If
        ' Centres the glyph vertically in the cell.
        pos.Y = CInt(cellBounds.Location.Y + cellBounds.Height / 2 - glyphSize.Height / 2)

        ' Saved so OnMouseClick can turn cell-relative mouse coordinates into the same space as
        ' checkBoxLocation.
        Me.cellLocation = cellBounds.Location

        Me.checkBoxLocation = pos
        Me.checkBoxSize = glyphSize

        If (Me._checked = True) Then
            Me.cState = CheckBoxState.CheckedNormal
        Else
            Me.cState = CheckBoxState.UncheckedNormal
        End If

        CheckBoxRenderer.DrawCheckBox(graphics, Me.checkBoxLocation, Me.cState)
    End Sub

    Protected Overrides Sub OnMouseClick(ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        ' Example: cell at (100, 0), click at (35, 10) becomes (135, 10), which lies inside a
        ' 13-pixel glyph at X 132 to 145.
        Dim p As Point = New Point(e.X + Me.cellLocation.X, e.Y + Me.cellLocation.Y)
        ' The bounds are inclusive on every side, so a click on the glyph's far edge still
        ' toggles.
        If p.X >= Me.checkBoxLocation.X AndAlso p.X <= Me.checkBoxLocation.X + Me.checkBoxSize.Width AndAlso p.Y >= Me.checkBoxLocation.Y AndAlso p.Y <= Me.checkBoxLocation.Y + Me.checkBoxSize.Height Then
            Me._checked = Not Me._checked
            Dim ea As DataGridViewCheckBoxHeaderEventArgs = New DataGridViewCheckBoxHeaderEventArgs()
            ea.CheckState = Me._checked
            ea.ColumnIndex = e.ColumnIndex
            ' The sender is a new plain object, so handlers should use ColumnIndex to tell which
            ' header was clicked.
            Dim s As Object = New Object()
            RaiseEvent OnCheckBoxHeaderClicked(s, ea)

            ' Forces a repaint so Paint draws the toggled state.
            Me.DataGridView.InvalidateCell(Me)
        End If
        MyBase.OnMouseClick(e)
    End Sub

End Class
