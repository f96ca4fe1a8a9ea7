' Acts as a DataGridView cell editor made of the text box txt, with SplitButton, btnClear and
' btnPop placed inside it. It does not change cell values itself. btnPop raises Popup, btnClear
' raises popClear, and txt's KeyDown is forwarded as TxtKeyDown. After each button click,
' DisplayText reloads txt from the grid's current cell, so handlers are expected to write any
' result into that cell. PrepareEditingControlForEdit saves a snapshot of the text, and pressing
' Enter compares against it to decide whether to mark the cell dirty. The grid and its current
' cell must be set before any of these run.
Imports System.ComponentModel

Public Class DataGridViewPopButtonEditingControl
    Implements IDataGridViewEditingControl

    Public Event popClear(ByVal rowIndex As Integer, ByVal columnIndex As Integer)
    Public Event Popup(ByVal sender As Object, ByVal e As BtnPopupEventArgs)
    Public Event TxtKeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    ''' <summary>
    ''' True when the control is created by the designer; CreateParams then leaves out the
    ''' composited style.
    ''' </summary>
    Private DisplayInDesigner As Boolean = LicenseManager.UsageMode = LicenseUsageMode.Designtime
    Public Sub New()
        ' By default the text box is read-only and the clear button is visible.
        Me.New(True, False)
    End Sub
    Public Sub New(ByVal ReadOnlyTxt As Boolean, ByVal mSinglePopUp As Boolean)
        Me.InitializeComponent()
        ' These styles turn on double-buffered user painting, together with the composited window
        ' style set in CreateParams.
        MyBase.SetStyle(ControlStyles.UserPaint, True)
        MyBase.SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        MyBase.SetStyle(ControlStyles.DoubleBuffer, True)

        ' The buttons become children of the text box, so they are drawn inside its area.
        Me.txt.Controls.Add(Me.SplitButton)
        Me.txt.Controls.Add(Me.btnClear)
        Me.txt.Controls.Add(Me.btnPop)
        ' These setters touch txt and btnClear, so they must run after InitializeComponent has
        ' created those controls.
        Me.TxtReadOnly = ReadOnlyTxt
        Me.SinglePopUp = mSinglePopUp
    End Sub
    Public Sub New(ByVal ReadOnlyTxt As Boolean)
        Me.New(ReadOnlyTxt, False)
    End Sub

    Protected Overrides ReadOnly Property CreateParams() As CreateParams
        Get
            Dim cp As CreateParams = MyBase.CreateParams
            ' &H2000000 is WS_EX_COMPOSITED, applied only at run time, never in the designer.
            If (Not Me.DesignMode) And (Not Me.DisplayInDesigner) Then
                cp.ExStyle = (cp.ExStyle Or &H2000000)
            End If
            Return cp
        End Get
    End Property

    Private mSinglePopUp As Boolean = False
    Public Property SinglePopUp As Boolean
        Get
            Return mSinglePopUp
        End Get
        Set(ByVal value As Boolean)
            mSinglePopUp = value
            ' In single pop-up mode the clear button is hidden, so the user cannot raise popClear.
            Me.btnClear.Visible = Not value
        End Set
    End Property

    Private mTxtReadOnly As Boolean = True
    Public Property TxtReadOnly As Boolean
        Get
            Return mTxtReadOnly
        End Get
        Set(ByVal value As Boolean)
            mTxtReadOnly = value
            Me.txt.ReadOnly = value
        End Set
    End Property

    Public Sub ApplyCellStyleToEditingControl(ByVal dataGridViewCellStyle As System.Windows.Forms.DataGridViewCellStyle) Implements System.Windows.Forms.IDataGridViewEditingControl.ApplyCellStyleToEditingControl
        ' The style goes to both the container and the inner text box, because the text box shows
        ' the text.
        Me.Font = dataGridViewCellStyle.Font
        Me.ForeColor = dataGridViewCellStyle.ForeColor
        Me.BackColor = dataGridViewCellStyle.BackColor
        Me.txt.Font = dataGridViewCellStyle.Font
        Me.txt.ForeColor = dataGridViewCellStyle.ForeColor
        Me.txt.BackColor = dataGridViewCellStyle.BackColor
    End Sub

    Private mEditingControlDataGridView As System.Windows.Forms.DataGridView = Nothing
    Public Property EditingControlDataGridView() As System.Windows.Forms.DataGridView Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlDataGridView
        Get
            Return mEditingControlDataGridView
        End Get
        Set(ByVal value As System.Windows.Forms.DataGridView)
            mEditingControlDataGridView = value
        End Set
    End Property

    Public Property EditingControlFormattedValue() As Object Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlFormattedValue
        Get
            Return Me.txt.Text
        End Get
        Set(ByVal value As Object)
            ' Expects a value that is not Nothing; its ToString becomes the text shown.
            Me.txt.Text = value.ToString
        End Set
    End Property
    Private mEditingControlRowIndex As Integer = 0
    Public Property EditingControlRowIndex() As Integer Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlRowIndex
        Get
            Return mEditingControlRowIndex
        End Get
        Set(ByVal value As Integer)
            mEditingControlRowIndex = value
        End Set
    End Property
    Private mEditingControlValueChanged As Boolean = False
    Public Property EditingControlValueChanged() As Boolean Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlValueChanged
        Get
            Return mEditingControlValueChanged
        End Get
        Set(ByVal value As Boolean)
            mEditingControlValueChanged = value
        End Set
    End Property

    Public Function EditingControlWantsInputKey(ByVal keyData As System.Windows.Forms.Keys, ByVal dataGridViewWantsInputKey As Boolean) As Boolean Implements System.Windows.Forms.IDataGridViewEditingControl.EditingControlWantsInputKey
        ' Home and End have empty branches, and VB does not fall through, so they leave the Select
        ' and return the default False, passing the key to the grid.
        Select Case keyData And Keys.KeyCode
            Case Keys.Tab
                Return True
            Case Keys.Home
            Case Keys.End
            Case Keys.Left
                ' Left stays in the text box unless all of its text is selected. Example: "abc"
                ' with 3 characters selected returns False, and the grid moves to the previous
                ' cell. Empty text with nothing selected also returns False.
                If Me.txt.SelectionLength = Me.txt.Text.Length Then
                    Return False
                Else
                    Return True
                End If
            Case Keys.Right
                Return True
            Case Keys.Delete
                ' Delete clears the whole text rather than one character, and the text box keeps
                ' the key. The cell is only marked dirty later, when Enter runs
                ' MarkDirtyIfChanged.
                Me.txt.Text = ""
                Return True
            Case Keys.Enter
                ' Records any change before the grid handles Enter and ends the edit.
                Me.MarkDirtyIfChanged()
                Return False
            Case Else
                Return False
        End Select
    End Function

    Public ReadOnly Property EditingPanelCursor() As System.Windows.Forms.Cursor Implements System.Windows.Forms.IDataGridViewEditingControl.EditingPanelCursor
        Get
            Return Cursors.IBeam
        End Get
    End Property

    Public Function GetEditingControlFormattedValue(ByVal context As System.Windows.Forms.DataGridViewDataErrorContexts) As Object Implements System.Windows.Forms.IDataGridViewEditingControl.GetEditingControlFormattedValue
        Return Me.txt.Text
    End Function

    Public Sub PrepareEditingControlForEdit(ByVal selectAll As Boolean) Implements System.Windows.Forms.IDataGridViewEditingControl.PrepareEditingControlForEdit
        Me.DisplayText()
        ' The snapshot is taken after DisplayText reloads the cell and after any selection.
        If (selectAll) Then Me.txt.SelectAll()
        ' Snapshot taken after DisplayText reloads the cell. MarkDirtyIfChanged compares against it.
        m_CurrentText = Me.txt.Text
    End Sub

    Public ReadOnly Property RepositionEditingControlOnValueChange() As Boolean Implements System.Windows.Forms.IDataGridViewEditingControl.RepositionEditingControlOnValueChange
        Get
            Return False
        End Get
    End Property

    Private m_CurrentText As String = String.Empty
    ''' <summary>
    ''' Marks the cell dirty only when the text differs from the snapshot, so pressing Enter with
    ''' the text unchanged commits nothing.
    ''' </summary>
    Private Sub MarkDirtyIfChanged()
        If Me.txt.Text <> m_CurrentText Then
            Me.EditingControlValueChanged = True
            Me.EditingControlDataGridView.NotifyCurrentCellDirty(True)
        End If
    End Sub
    Private Sub btnPop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPop.Click
        Dim btnPopupEventArgs As New BtnPopupEventArgs
        ' The indices come from the grid's current cell, not from EditingControlRowIndex.
        btnPopupEventArgs.RowIndex = Me.EditingControlDataGridView.CurrentCell.RowIndex
        btnPopupEventArgs.ColumnIndex = Me.EditingControlDataGridView.CurrentCell.ColumnIndex
        RaiseEvent Popup(Me, btnPopupEventArgs)
        ' Reloads the text from the cell so a value written by a Popup handler appears. The
        ' snapshot is not updated, so a later Enter marks the cell dirty if the text now differs
        ' from it.
        Me.DisplayText()
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        ' Only the indices are passed; clearing the cell is left to the handler, and DisplayText
        ' then shows the result.
        RaiseEvent popClear(Me.EditingControlDataGridView.CurrentCell.RowIndex, Me.EditingControlDataGridView.CurrentCell.ColumnIndex)
        Me.DisplayText()
    End Sub

    Private Sub DisplayText()
        ' A cell with no value shows as empty text.
        If Me.EditingControlDataGridView.CurrentCell.Value Is Nothing Then
            Me.txt.Text = ""
        Else
            Me.txt.Text = Me.EditingControlDataGridView.CurrentCell.Value.ToString
        End If
    End Sub

    Private Sub txt_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txt.KeyDown
        ' Passes the text box, not this control, as the sender.
        RaiseEvent TxtKeyDown(sender, e)
    End Sub
End Class
