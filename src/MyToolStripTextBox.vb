' Tool strip text box that overlays a flat clear button on the right of its hosted TextBox. The
' button is shown only while the box has text and is hidden again when focus leaves for anywhere
' but the button. Text changes and focus events call ResizeTextBox, which toggles the button and
' narrows or restores the edit control's formatting rectangle through EM_GETRECT and EM_SETRECT so
' text does not run under it. The TextBox is made multiline because that rectangle applies to
' multiline edit controls, and Enter presses are swallowed to keep it to one line.
Imports System.Runtime.InteropServices

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class MyToolStripTextBox
    Inherits ToolStripTextBox


    Private components As System.ComponentModel.IContainer
    Private btnClr As Button

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
    End Sub

#Region " Constants "

    Private Const EM_SETRECT = &HB3
    Private Const EM_GETRECT = &HB2

#End Region

#Region "Construction"

    Public Sub New()
        MyBase.New()

        btnClr = GetCloseButton()
        ' The button becomes a child of the hosted TextBox so that its right dock sits inside the
        ' edit area.
        Control.Controls.Add(btnClr)

        InitializeComponent()

        'Hook into events
        AddHandler TextBox.TextChanged, AddressOf TextBox_TextChanged
        AddHandler TextBox.KeyPress, AddressOf TextBox_KeyPress
        AddHandler btnClr.Click, AddressOf btnClr_Click
        AddHandler btnClr.MouseDown, AddressOf btnClr_MouseDown

        btnClr.Parent = TextBox
        TextBox.Multiline = True
        TextBox.WordWrap = False

    End Sub

#End Region

#Region "Construction Helpers"

    Private Shared Function GetCloseButton() As Control
        Dim closeButton As New Button()
        ' The clear icon is read from the resource set of
        ' Ocx11.DataGridViewPopButtonEditingControl under the name btnClear.Image, so that
        ' resource must exist there.
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Ocx11.DataGridViewPopButtonEditingControl))

        'Setup the control for the look
        closeButton.Width = 18
        closeButton.BackColor = SystemColors.ControlLightLight
        closeButton.Cursor = Cursors.Hand
        closeButton.FlatAppearance.BorderSize = 0
        closeButton.FlatAppearance.MouseDownBackColor = Color.White
        closeButton.FlatAppearance.MouseOverBackColor = SystemColors.Control
        closeButton.FlatStyle = FlatStyle.Flat
        closeButton.Image = CType(resources.GetObject("btnClear.Image"), Image)
        closeButton.Location = New Point(198, 0)
        closeButton.Name = "btnClear"
        ' Size overrides the earlier Width of 18, leaving the button 20 pixels wide; it starts
        ' hidden until text appears.
        closeButton.Size = New Size(20, 23)
        closeButton.TabIndex = 0
        closeButton.UseVisualStyleBackColor = False
        closeButton.Dock = DockStyle.Right
        closeButton.Text = ""
        closeButton.Visible = False
        Return closeButton
    End Function

#End Region

#Region "Events"

    Protected Sub btnClr_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' Clearing the text raises TextChanged, which hides the button and restores the full text
        ' area.
        TextBox.Focus()
        Me.Text = ""
    End Sub

    Protected Overrides Sub OnGotFocus(e As EventArgs)
        MyBase.OnGotFocus(e)

        ' Shows the button again on focus when text is already present, since losing focus hid it.
        If Not String.IsNullOrEmpty(TextBox.Text) Then
            ResizeTextBox(True)
        End If
    End Sub

    Protected Sub btnClr_MouseDown(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Forwards presses on the button to the item's own MouseDown handling.
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnMouseDown(e As MouseEventArgs)
        MyBase.OnMouseDown(e)
    End Sub

    Protected Overrides Sub OnLostFocus(e As EventArgs)

        ' When focus has moved to the clear button, the button stays visible so its Click can run.
        ' Otherwise hiding is posted with BeginInvoke and runs after the current focus message is
        ' processed.
        If btnClr.Focused Then
            MyBase.OnLostFocus(e)
            Return
        End If
        'get postioned right after text box actually processes lost focus
        btnClr.BeginInvoke(New MethodInvoker(AddressOf btnClr_LostFocus))
        MyBase.OnLostFocus(e)

    End Sub

    Private Sub btnClr_LostFocus()
        btnClr.Visible = False
    End Sub

    Private Sub ResizeTextBox(ByVal show As Boolean)
        ' Returns early when the button already has the requested visibility, so the edit
        ' rectangle is changed only when visibility changes.
        If btnClr.Visible = show Then
            Return
        End If

        btnClr.Visible = show

        Dim rect As Rectangle = New Rectangle()

        If show Then
            'sets the textbox width to leave room for the clear button
            SendMessage(TextBox.Handle, EM_GETRECT, IntPtr.Zero, rect)
            rect.X = 0
            ' Leaves 25 pixels on the right for the 20-pixel button: an item 200 wide gets a
            ' 175-pixel text area.
            rect.Width = Me.Width - 25
            SendMessage(TextBox.Handle, EM_SETRECT, IntPtr.Zero, rect)
        Else
            SendMessage(TextBox.Handle, EM_GETRECT, IntPtr.Zero, rect)
            rect.X = 0
            rect.Width = Me.Width
            SendMessage(TextBox.Handle, EM_SETRECT, IntPtr.Zero, rect)
        End If
    End Sub
#End Region

#Region "Events"

    Protected Sub TextBox_TextChanged(ByVal sender As Object, ByVal e As EventArgs)
        'resizes based on visibility shown by this property; with no window yet, at once
        If TextBox.IsHandleCreated Then
            ' Posting defers the resize until after the text change finishes; BeginInvoke needs a
            ' window handle, so without one the resize runs at once.
            btnClr.BeginInvoke(New MethodInvoker(AddressOf btnClr_TextChange))
        Else
            btnClr_TextChange()
        End If
    End Sub

    Private Sub btnClr_TextChange()
        ResizeTextBox(Not String.IsNullOrEmpty(TextBox.Text))
        If TextBox.WordWrap Then
            ' WordWrap is forced back off if anything has turned it on.
            TextBox.WordWrap = False
        End If
        Me.Invalidate()
    End Sub

    Private Shared Sub TextBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' Blocks carriage returns, which a multiline box would otherwise accept as line breaks.
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
        End If
    End Sub

    Protected Overrides Sub OnBoundsChanged()
        MyBase.OnBoundsChanged()

        'fix the display up if any parent component changes
        Invalidate()
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
    End Sub

#End Region


#Region " API Calling "

    ''' <summary>
    ''' The rectangle is passed by reference so that EM_GETRECT can fill it and EM_SETRECT can read
    ''' it; wParam is zero for both messages.
    ''' </summary>
    Private Declare Ansi Function SendMessage Lib "user32" Alias "SendMessageA" (ByVal hwnd As IntPtr, ByVal wMsg As UInteger, ByVal wParam As Integer, ByRef lParam As Rectangle) As Integer

#End Region

End Class
