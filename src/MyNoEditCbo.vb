' Combo box whose entries pair a stored value with display text, wrapping each pair in a CboItem
' and selecting or removing entries by that value. Every insertion goes through AddItem. The
' SetItems overloads clear the list, add items without resizing and then select a default.
' AddRange, and AddItem called with sizing, widen DropDownWidth from a character-unit estimate
' made by GetTextSize. That width only grows, and only while the shadowed AutoSize flag is on,
' which the constructor sets.
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Imports System.Runtime.InteropServices
Imports MetroFramework
Imports MetroFramework.Drawing
Imports MetroFramework.Controls


<ToolboxBitmap(GetType(System.Windows.Forms.ComboBox))> _
Public Class MyNoEditCbo

    ' width in pixels of one character unit
    Private Const CharWidth As Integer = 7

#Region " Constructors "

    Public Sub New()
        'This call is required by the Windows Form Designer.

        InitializeComponent()
        'Add any initialization after the InitializeComponent() call.

        Me.Name = "MyMetroCbo"

        ' Each list entry is a CboItem, so the list shows its text member and reports its item
        ' member as the value; ItemData and RemoveItem also read the item member directly.
        Me.DisplayMember = "text"
        Me.ValueMember = "item"

        ' Turns drop-down widening on by default; this sets only the shadowed flag below, not the
        ' base control's AutoSize.
        Me.AutoSize = True

    End Sub
#End Region

#Region " Properties "

    ''' <summary>
    ''' Backing field for the shadowed AutoSize; AddItem and AddRange read it to decide whether to
    ''' widen the drop-down.
    ''' </summary>
    Private _autoSize As Boolean

    ''' <summary>
    ''' Auto size width of COMBO items
    ''' </summary>
    Public Shadows Property AutoSize() As Boolean
        Get
            Return _autoSize
        End Get
        Set(ByVal value As Boolean)
            _autoSize = value
        End Set
    End Property
#End Region

#Region " Methods "

    ''' <summary>
    ''' set item list
    ''' </summary>
    ''' <param name="itemText"></param>
    Public Overloads Sub SetItems(ByVal itemText As String(), Optional ByVal defaultVal As String = "")

        Me.Clear()

        Dim defSelIndex As Integer = 0

        Dim i As Integer
        ' Each string serves as both value and text. The comparison is trimmed and case-sensitive,
        ' and a later match overwrites an earlier one, so the last equal entry is selected; with
        ' no match the first entry is selected.
        For i = 0 To (itemText.Length - 1)
            Me.AddItem(itemText(i), itemText(i), False)

            If String.Compare(itemText(i).Trim, defaultVal.Trim) = 0 Then
                defSelIndex = i
            End If

        Next

        Me.SelectedIndex = defSelIndex

    End Sub

    ''' <summary>
    ''' set item list
    ''' </summary>
    ''' <param name="itemData"></param>
    ''' <param name="itemText"></param>
    Public Overloads Sub SetItems(ByVal itemData As String(), ByVal itemText As String(), Optional ByVal defaultVal As String = "")

        Me.Clear()

        Dim defSelIndex As Integer = 0

        Dim i As Integer
        ' itemText is indexed by the same position, so it needs at least as many entries as
        ' itemData; the default is matched against the value, not the text.
        For i = 0 To (itemData.Length - 1)
            Me.AddItem(itemData(i), itemText(i), False)

            If String.Compare(itemData(i).Trim, defaultVal.Trim) = 0 Then
                defSelIndex = i
            End If

        Next

        Me.SelectedIndex = defSelIndex

    End Sub

    ''' <summary>
    ''' set item list
    ''' </summary>
    ''' <param name="itemList"></param>
    Public Overloads Sub SetItems(ByVal itemList As String, Optional ByVal defaultVal As String = "")
        Me.Clear()

        Dim itemArr(), itemItem() As String
        Dim i As Integer

        Dim defSelIndex As Integer = 0

        ' split out each item
        itemArr = itemList.Split(","c)

        ' Input looks like "A:Apple,B:Banana,C". Each "value:text" pair is added as such, and a
        ' lone part such as "C" becomes both value and text through AddItem's fallback. A part
        ' with more than one colon is skipped.
        For i = 0 To (itemArr.Length - 1)

            ' split out data & text
            itemItem = itemArr(i).Split(":"c)
            If itemItem.Length = 2 Then
                Me.AddItem(itemItem(0), itemItem(1), False)
            ElseIf itemItem.Length = 1 Then
                Me.AddItem(itemItem(0), "", False)
            End If

            ' The default index uses Items.Count - 1 rather than i because skipped parts add
            ' nothing, and the Length check keeps a skipped part from being chosen; for
            ' "A:Apple,x:y:z,C" with default "C", C lands at index 1 while i is 2.
            If itemItem.Length <= 2 AndAlso String.Compare(itemItem(0).Trim, defaultVal.Trim) = 0 Then
                defSelIndex = Me.Items.Count - 1
            End If

        Next

        Me.SelectedIndex = defSelIndex
    End Sub

    ''' <summary>
    ''' Load array values into combobox
    ''' </summary>
    ''' <param name="items"></param>
    Public Sub AddRange(ByVal items As Array)

        Dim i As Integer
        Dim size As Integer
        Dim fullsize As Integer = 0

        ' Returns without adding anything when the argument is not an array.
        If Not IsArray(items) Then
            Exit Sub
        End If

        If Me.AutoSize Then
            size = Me.DropDownWidth
            fullsize = 0
        End If

        Dim item As Integer
        Dim displayvalue As String
        ' Expects a two-dimensional array with values in row 0 and display text in row 1, one
        ' column per entry; an empty text falls back to the value.
        For item = 0 To UBound(items, 2)

            displayvalue = items(1, item).ToString()

            If displayvalue = "" Then
                displayvalue = items(0, item).ToString()
            End If
            ' Adds without per-item sizing; the widest text is tracked here and applied once after
            ' the loop.
            Me.AddItem(items(0, item), displayvalue, False)

            '
            ' Size if necessary
            '
            If Me.AutoSize Then

                i = GetTextSize(displayvalue)

                If i > fullsize Then
                    fullsize = i
                End If

            End If

        Next

        '
        ' Resize combo if necessary
        '
        If Me.AutoSize Then

            ' Converts the widest entry from character units to pixels: a 20-unit text gives 140,
            ' which replaces DropDownWidth only if it is larger.
            fullsize = fullsize * CharWidth

            If (fullsize > size) Then
                Me.DropDownWidth = fullsize
            End If

        End If

    End Sub

    ''' <summary>
    ''' add item to COMBO list
    ''' </summary>
    ''' <param name="item"></param>
    ''' <param name="text"></param>
    ''' <param name="sizing">if True the COMBO box's width is forced to change, if nessary</param>
    ''' <returns>index of new item in list</returns>
    Public Function AddItem(ByVal item As Object, Optional ByVal text As String = "", Optional ByVal sizing As Boolean = True) As Integer
        Dim index As Integer
        Dim size As Integer
        Dim displayvalue As String

        ' The current width is captured only when sizing applies; otherwise size stays 0 and is
        ' not used.
        If Me.AutoSize And sizing Then
            size = Me.DropDownWidth
        End If

        ' An empty text shows the value's own string form.
        If text = "" Then
            displayvalue = item.ToString()
        Else
            displayvalue = text
        End If
        index = Me.Items.Add(New CboItem(displayvalue, item))


        If Me.AutoSize And sizing Then

            ' Widening happens per call: with DropDownWidth at 121, adding "Settlement account"
            ' (18 units) gives 126 pixels, so the drop-down becomes 126 wide; a shorter text
            ' leaves it unchanged.
            Dim newSize As Integer = (GetTextSize(displayvalue) * CharWidth)

            If (newSize > size) Then
                Me.DropDownWidth = newSize
            End If

        End If

        Return index

    End Function

    Public Overrides Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(value As String)
            MyBase.Text = value
        End Set
    End Property

    Public Property ItemData As Object
        Get
            ' Returns Nothing when nothing is selected; otherwise reads the item member of the
            ' selected entry by late binding.
            Dim obj As Object = Nothing

            If MyBase.SelectedIndex <> -1 Then
                obj = MyBase.SelectedItem.item
            End If

            Return obj
        End Get
        Set(ByVal Value As Object)
            ' Selects the first entry whose item member equals Value under VB equality; with no
            ' match the current selection stays as it is.
            Dim c As Integer
            For c = 0 To Me.Items.Count - 1
                If Me.Items(c).item = Value Then
                    MyBase.SelectedIndex = c
                    Exit For
                End If
            Next

        End Set
    End Property

    Public Overrides Property SelectedIndex() As Integer
        Get
            Return MyBase.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            MyBase.SelectedIndex = value
        End Set
    End Property


    ''' <summary>
    ''' Empties combo box
    ''' </summary>
    Public Sub Clear()
        Me.Items.Clear()
    End Sub


    ''' <summary>
    ''' Removes item from list by value
    ''' </summary>
    ''' <param name="value">Corresponding ItemData value</param>
    Public Sub RemoveItem(ByVal value As Object)
        Dim c As Integer
        For c = 0 To Me.Items.Count - 1
            ' Only the first entry with a matching value is removed; later duplicates remain.
            If Me.Items(c).item = value Then
                Me.Items.RemoveAt(c)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Removes item from list by index
    ''' </summary>
    ''' <param name="index"></param>
    Public Sub RemoveIndex(ByVal index As Integer)
        ' -1, which SelectedIndex returns when nothing is selected, is ignored, so passing
        ' SelectedIndex with no selection does nothing.
        If index = -1 Then
            Exit Sub
        End If
        Me.Items.RemoveAt(index)
    End Sub

    ''' <summary>
    ''' Estimates display width in character units: characters from &amp;H4E00 to &amp;H9FBB count
    ''' as two and all others as one. For "ab" followed by one character in that range the result is
    ''' 4, or 28 pixels once multiplied by CharWidth.
    ''' </summary>
    Private Shared Function GetTextSize(ByVal text As String) As Integer

        Dim size As Integer
        Dim i As Integer
        Dim ch() As Char

        If text = "" Then
            Return 0
        End If

        ch = text.ToCharArray()

        size = 0
        For i = 0 To ch.Length - 1
            If Convert.ToInt32(ch(i)) >= &H4E00 AndAlso Convert.ToInt32(ch(i)) <= &H9FBB Then
                size = size + 2
            Else
                size = size + 1
            End If
        Next i

        Return size

    End Function

#End Region

End Class
