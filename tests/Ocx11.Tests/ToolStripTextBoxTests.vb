''' <summary>
''' Checks MyToolStripTextBox's private clear button: it appears when the box has text, clicking it
''' empties the box and hides the button again, and Enter typed into the inner text box is marked
''' handled.
''' </summary>
Public Class ToolStripTextBoxTests
    <Fact>
    Public Sub ClearButton_ShowsWithTextAndClearsIt()
        Dim box As New MyToolStripTextBox With {.Text = "set before any handle"}
        Dim strip As New MyToolStrip
        strip.Items.Add(box)
        Using f = Host(strip)
            Dim clear As Button = Part(box, "btnClr")
            box.Text = "abc"
            Application.DoEvents()
            Assert.True(clear.Visible)
            clear.PerformClick()
            Application.DoEvents()
            Assert.Equal("", box.Text)
            Assert.False(clear.Visible)
            Dim enter As New KeyPressEventArgs(ControlChars.Cr)
            Invoke(box.TextBox, "OnKeyPress", enter)
            Assert.True(enter.Handled)
        End Using
    End Sub
End Class
