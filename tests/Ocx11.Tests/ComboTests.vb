''' <summary>
''' Runs every test twice, once with MyCbo and once with MyNoEditCbo, as listed in the Combos member
''' data. The combo is held as Object, so every call is late-bound and both types must expose the
''' same member names and argument shapes. Each combo is hosted inside a Using block before it is
''' driven. The assertions pin down item loading from text and arrays, selection by value, drop-down
''' widening and removal.
''' </summary>
Public Class ComboTests
    ''' <summary>MyCbo and MyNoEditCbo offer the same item/value surface, each with its own code.</summary>
    Public Shared ReadOnly Property Combos As IEnumerable(Of Object())
        Get
            Return {New Object() {GetType(MyCbo)}, New Object() {GetType(MyNoEditCbo)}}
        End Get
    End Property

    <Theory, MemberData(NameOf(Combos))>
    Public Sub SetItems_SelectsTheDefaultValue(comboType As Type)
        Dim combo As Object = Activator.CreateInstance(comboType)
        Using f = Host(combo)
            combo.SetItems("1:Yes,0:No", "0")
            Assert.Equal("No", combo.Text)
            Assert.Equal("0", combo.ItemData)
            combo.SetItems("a:1:x,b:B,c:C", "c")
            Assert.Equal("C", combo.Text)
            ' The expected index 2 requires the default " c " to be trimmed before it is matched.
            combo.SetItems({"a", "b", "c"}, " c ")
            Assert.Equal(2, combo.SelectedIndex)
            ' Values and texts come as parallel arrays. A default that matches no value leaves the
            ' first item selected.
            combo.SetItems({"1", "2"}, {"One", "Two"}, "x")
            Assert.Equal("One", combo.Text)
            combo.ItemData = "2"
            Assert.Equal("Two", combo.Text)
            combo.ItemData = "9"
            ' An unknown value leaves the selection where it was.
            Assert.Equal("Two", combo.Text)
        End Using
    End Sub

    <Theory, MemberData(NameOf(Combos))>
    Public Sub AddRangeAndAddItem_WidenTheDropDownOnly(comboType As Type)
        Dim combo As Object = Activator.CreateInstance(comboType)
        Using f = Host(combo)
            combo.DropDownWidth = 50
            Dim items(1, 1) As String
            ' The first index picks value (0) or text (1); the second index picks the item.
            items(0, 0) = "1" : items(1, 0) = "短"
            items(0, 1) = "2" : items(1, 1) = "一个很长很长的名字"
            combo.AddRange(items)
            ' 126 fits 7 pixels per unit, with each of the nine CJK characters counted as two
            ' units.
            Assert.Equal(18 * 7, combo.DropDownWidth)
            combo.AddItem(3, "abcdefghijklmnopqrstuvwxyz")
            Assert.Equal(26 * 7, combo.DropDownWidth)
            combo.AddItem(4)
            ' An item added without text shows its value, and a shorter text never narrows the
            ' drop-down.
            Assert.Equal(26 * 7, combo.DropDownWidth)
            Assert.Equal({"短", "一个很长很长的名字", "abcdefghijklmnopqrstuvwxyz", "4"}, CType(combo.Items, IList).Cast(Of CboItem).Select(Function(i) i.Text))
        End Using
    End Sub

    <Theory, MemberData(NameOf(Combos))>
    Public Sub RemoveItemIndexAndClear(comboType As Type)
        Dim combo As Object = Activator.CreateInstance(comboType)
        Using f = Host(combo)
            combo.SetItems("1:a,2:b,2:c")
            ' Only the first item with value 2 is removed, leaving a and c. Index -1 then changes
            ' nothing.
            combo.RemoveItem("2")
            combo.RemoveIndex(-1)
            Assert.Equal({"a", "c"}, CType(combo.Items, IList).Cast(Of CboItem).Select(Function(i) i.Text))
            combo.RemoveIndex(0)
            Assert.Equal("c", combo.Items(0).Text)
            combo.Clear()
            Assert.Equal(0, combo.Items.Count)
            Assert.Null(combo.ItemData)
        End Using
    End Sub
End Class
