' Combo box whose entries pair display text with a value object, stored as CboItem objects through
' AddItem, which every loader calls. The SetItems overloads rebuild the list and select a default
' by trimmed comparison, falling back to index 0; AddRange appends from a two-row array. With
' AutoSize on, text width from GetLabelWidth times ADJDISPWIDTH_FACTOR can only widen
' DropDownWidth, never narrow it.
Imports System.Drawing
Imports System.Drawing.SystemIcons

<ToolboxBitmap(GetType(ComboBox))>
Public Class MyCbo

    Dim _autoSize As Boolean
    ''' <summary>
    ''' Pixels per GetLabelWidth unit: "abc" measures 3, giving 21 pixels.
    ''' </summary>
    Const ADJDISPWIDTH_FACTOR As Integer = 7

    Public Property AutoSize As Boolean
        Get
            Return _autoSize
        End Get
        Set(ByVal value As Boolean)
            _autoSize = value
        End Set
    End Property


    Sub New()
        MyBase.New()

        InitializeComponent()
        Me.Name = "MyCbo"
        ' ItemData and RemoveItem also read .item directly, so these names must match CboItem's
        ' members.
        Me.DisplayMember = "text"
        Me.ValueMember = "item"
        AutoSize = True
        Me.Font = New Font("微软雅黑", 14, FontStyle.Regular, GraphicsUnit.Pixel, 134)
    End Sub

    ''' <summary>
    ''' Each string is both value and text; when several match the default, the last one wins.
    ''' </summary>
    Public Sub SetItems(ByVal itemText() As String, Optional ByVal defaultVal As String = "")
        Dim idx As Integer
        Dim UserIdx As Integer = 0
        Me.Clear()
        For idx = 0 To itemText.Length - 1
            Me.AddItem(itemText(idx), itemText(idx), False)
            If String.Compare(itemText(idx).Trim, defaultVal.Trim) = 0 Then
                UserIdx = idx
            End If
        Next
        Me.SelectedIndex = UserIdx
    End Sub

    ''' <summary>
    ''' Pairs values and texts by position, so itemText needs at least itemData's length; the
    ''' default is matched on the value, not the text.
    ''' </summary>
    Public Sub SetItems(ByVal itemData() As String, ByVal itemText() As String, Optional ByVal defaultVal As String = "")
        Dim idx As Integer
        Dim UserIdx As Integer = 0
        Me.Clear()
        For idx = 0 To itemData.Length - 1
            Me.AddItem(itemData(idx), itemText(idx), False)
            If String.Compare(itemData(idx).Trim, defaultVal.Trim) = 0 Then
                UserIdx = idx
            End If
        Next
        Me.SelectedIndex = UserIdx
    End Sub

    ''' <summary>
    ''' Parses comma-separated "value:text" parts: "1:Red,2" adds (1, "Red") and (2, shown as "2").
    ''' A part with two colons is skipped and cannot become the default.
    ''' </summary>
    Public Sub SetItems(ByVal itemList As String, Optional ByVal defaultVal As String = "")
        Dim i As Integer
        Dim itemArr1() As String, itemArr2() As String
        Dim UserIdx As Integer = 0

        Me.Clear()
        itemArr1 = itemList.Split(",")

        For i = 0 To itemArr1.Length - 1
            itemArr2 = itemArr1(i).Split(":")

            If itemArr2.Length = 2 Then
                AddItem(itemArr2(0), itemArr2(1), False)
            ElseIf itemArr2.Length = 1 Then
                AddItem(itemArr2(0), "", False)
            End If

            If itemArr2.Length <= 2 AndAlso String.Compare(itemArr2(0).Trim, defaultVal.Trim) = 0 Then
                ' The index just added, which differs from i once a part has been skipped.
                UserIdx = Me.Items.Count - 1
            End If
        Next


        Me.SelectedIndex = UserIdx
    End Sub

    ''' <summary>
    ''' items(0, n) is the value and items(1, n) the text of entry n; the widest text is applied in
    ''' one resize after the loop.
    ''' </summary>
    Public Sub AddRange(ByVal items As Array)
        Dim itemText As String
        Dim rowIndex, i As Integer, labw As Integer, tmp As Integer

        If Not IsArray(items) Then
            Exit Sub
        End If

        If AutoSize Then
            'ComboBox下拉框实际的宽度，不同于combo.width
            i = Me.DropDownWidth
            labw = 0
        End If

        For rowIndex = 0 To UBound(items, 2)
            itemText = items(1, rowIndex).ToString
            If itemText = "" Then itemText = items(0, rowIndex).ToString
            Me.AddItem(items(0, rowIndex), itemText, False)

            If AutoSize Then
                tmp = GetLabelWidth(itemText)
                If tmp > labw Then labw = tmp
            End If
        Next

        If AutoSize Then
            labw = labw * ADJDISPWIDTH_FACTOR
            If labw > i Then
                Me.DropDownWidth = labw
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns the new index; empty text displays item.ToString. Passing sizing False skips
    ''' measuring, which the SetItems and AddRange loops do.
    ''' </summary>
    Public Function AddItem(ByVal item As Object, Optional ByVal text As String = "", Optional ByVal sizing As Boolean = True) As Integer
        Dim itemIdx As Integer
        Dim i As Integer, labw As Integer, itemText As String

        If AutoSize And sizing Then
            'ComboBox下拉框实际的宽度，不同于combo.width
            i = Me.DropDownWidth
        End If


        If text = "" Then
            itemText = item.ToString
        Else
            itemText = text
        End If


        itemIdx = Me.Items.Add(New CboItem(itemText, item))

        If AutoSize And sizing Then
            labw = GetLabelWidth(itemText)
            labw = labw * ADJDISPWIDTH_FACTOR
            If labw > i Then
                Me.DropDownWidth = labw
            End If
        End If

        Return itemIdx
    End Function
    Public Overrides Property Text As String
        Get
            Return MyBase.Text
        End Get
        Set(ByVal value As String)
            MyBase.Text = value
        End Set
    End Property
    ''' <summary>
    ''' Returns Nothing with no selection; setting selects the first entry whose value compares
    ''' equal and leaves the selection alone when none do.
    ''' </summary>
    Public Property ItemData As Object
        Get
            If MyBase.SelectedIndex <> -1 Then
                Return Me.SelectedItem.item
            End If
        End Get
        Set(ByVal value As Object)
            Dim idx As Integer
            For idx = 0 To Me.Items.Count - 1
                If Me.Items(idx).item = value Then
                    MyBase.SelectedIndex = idx
                    Exit For
                End If
            Next idx
        End Set
    End Property
    Public Overrides Property SelectedIndex As Integer
        Get
            Return MyBase.SelectedIndex
        End Get
        Set(ByVal value As Integer)
            MyBase.SelectedIndex = value
        End Set
    End Property

    Public Sub Clear()
        Me.Items.Clear()
    End Sub

    ''' <summary>
    ''' Removes only the first matching entry.
    ''' </summary>
    Public Sub RemoveItem(ByVal value As Object)
        Dim idx As Integer
        For idx = 0 To Me.Items.Count - 1
            If Me.Items(idx).item = value Then
                Me.Items.RemoveAt(idx)
                Exit For
            End If
        Next
    End Sub


    Public Sub RemoveIndex(ByVal index As Integer)
        ' -1 means no selection, so it is ignored.
        If index = -1 Then Exit Sub
        Me.Items.RemoveAt(index)
    End Sub

    ''' <summary>
    ''' Characters from &amp;H4E00 to &amp;H9FBB count two units, others one: "ab" plus one such
    ''' character is 4. Empty text is 0.
    ''' </summary>
    Private Shared Function GetLabelWidth(ByVal txtInput As String) As Integer
        Dim i As Integer, n As Char

        If txtInput = "" Then Return 0

        i = 0
        For Each n In txtInput.ToCharArray()
            If Convert.ToInt32(n) >= &H4E00 AndAlso Convert.ToInt32(n) <= &H9FBB Then  '汉字
                i = i + 2
            Else
                i += 1
            End If
        Next
        Return i
    End Function

End Class
