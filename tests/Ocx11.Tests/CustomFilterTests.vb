''' <summary>
''' Drives the custom filter dialog end to end. ShowWith opens the dialog modally, and a one-shot
''' timer plays the user's part from inside the dialog's message loop. conds and filters are handed
''' in by reference, so after the dialog closes they hold the saved XML conditions and the DataView
''' filter it built. xUnit creates a new instance for each test, so every test gets a new dialog and
''' starts from the field values set here.
''' </summary>
Public Class CustomFilterTests
    Private ReadOnly dialog As New frm_CustomFilter
    Private conds As String = ""
    Private filters As String = "unchanged"

    ''' <summary>Shows the dialog modally; a timer does what the user would once it is up.</summary>
    Private Function ShowWith(dataType As Type, user As Action) As DialogResult
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   ' Stopped first so the user action runs once only.
                                   timer.Stop()
                                   user()
                               End Sub
        timer.Start()
        Return dialog.ShowAndReturn("名称", "Name", conds, filters, dataType)
    End Function

    Private Function Ops(combo As String) As IEnumerable(Of String)
        Return CType(Part(dialog, combo), MyCbo).Items.Cast(Of CboItem).Select(Function(i) i.Text)
    End Function

    <Fact>
    Public Sub Ok_ReturnsLikeExpressionAndConditions()
        Dim okEnabledBefore As Boolean
        Dim result = ShowWith(GetType(String), Sub()
                                                    okEnabledBefore = Part(dialog, "btnOk").Enabled
                                                    Part(dialog, "txtFilter").Text = "ab"
                                                    Part(dialog, "btnOk").PerformClick()
                                                End Sub)
        Assert.Equal(DialogResult.OK, result)
        ' OK starts disabled and is enabled once filter text has been typed.
        Assert.False(okEnabledBefore)
        Assert.Equal("([Name] LIKE '%ab%')", filters)
        ' Operator 11 is the contains choice. It becomes LIKE with % on both sides, and the group
        ' gets op 0.
        Assert.Equal("<filters op=""0""><filter op=""11"" filter=""ab"" /></filters>", conds)
        Assert.Equal("自定义自动筛选方式", dialog.Text)
        Assert.Equal({" ", "=", "<>", ">", ">=", "<", "<=", "包含", "不包含"}, Ops("cboOp"))
    End Sub

    <Fact>
    Public Sub SavedConditions_ReloadAndJoinWithOr()
        conds = "<filters op=""1""><filter op=""12"" filter=""it's"" /><filter op=""1"" filter=""c"" /></filters>"
        ShowWith(GetType(String), Sub() Part(dialog, "btnOk").PerformClick())
        ' Operator 12 gives Not LIKE, operator 1 gives =, and group op 1 joins the clauses with
        ' OR. The apostrophe is doubled in the expression but stays single in the XML.
        Assert.Equal("([Name] Not LIKE '%it''s%' OR [Name] = 'c')", filters)
        Assert.Equal("<filters op=""1""><filter op=""12"" filter=""it's"" /><filter op=""1"" filter=""c"" /></filters>", conds)
    End Sub

    <Fact>
    Public Sub NumberTypes_GetNoLikeAndDefaultToEquals()
        ShowWith(GetType(Integer), Sub()
                                       Part(dialog, "txtFilter").Text = "5"
                                       Part(dialog, "btnOk").PerformClick()
                                   End Sub)
        Assert.Equal({" ", "=", "<>", ">", ">=", "<", "<="}, Ops("cboOp1"))
        ' Number types drop the two LIKE operators and default to =, yet the value is still
        ' quoted.
        Assert.Equal("([Name] = '5')", filters)
    End Sub

    <Fact>
    Public Sub Cancel_LeavesConditionsAndFilters()
        conds = "<filters op=""0""><filter op=""1"" filter=""c"" /></filters>"
        Dim result = ShowWith(GetType(String), Sub() Part(dialog, "btnCancel").PerformClick())
        Assert.Equal(DialogResult.Cancel, result)
        ' Cancel writes nothing back through either reference.
        Assert.Equal("<filters op=""0""><filter op=""1"" filter=""c"" /></filters>", conds)
        Assert.Equal("unchanged", filters)
    End Sub
End Class
