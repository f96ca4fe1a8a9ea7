' A modal dialog that builds a one- or two-condition filter on a single field and hands back two
' forms of it. The caller passes any previously saved condition XML into ShowAndReturn, and Load
' fills the operator combos by data type before restoring that XML into the controls. On OK,
' btnOK_Click turns the controls into new condition XML plus a bracketed filter expression. Both
' are copied back to the caller only when the dialog returns OK.
Imports System.Xml
Public Class frm_CustomFilter
    Inherits MetroFramework.Forms.MetroForm

    ''' <summary>
    ''' Values 1 to 12 run consecutively and are written as numbers into the saved XML "op"
    ''' attribute and added to 40502 to form resource keys, so renumbering breaks stored filters and
    ''' labels.
    ''' </summary>
    Enum CESEnum_CustomFilterOp
        eOpNone = 0
        eOpEqual = 1
        eOpUnEqual
        GreaterThan
        GreaterOrEqual
        LessThan
        LessOrEqual
        eOpBegin
        eOpNotBegin
        eOpEnd
        eOpNotEnd
        eOpLike
        eOpNotLike

    End Enum
    ''' <summary>
    ''' Condition XML: holds the caller's saved value on entry and the rebuilt value after OK; an
    ''' empty string means no conditions.
    ''' </summary>
    Private strConds As String
    Private strFilters As String
    Private fldName As String
    ''' <summary>
    ''' Decides which operators are offered in LoadFilterCbo.
    ''' </summary>
    Private dataType As Type
    Public Sub New()

        ' 此调用是设计器所必需的。
        InitializeComponent()
        ' Set after InitializeComponent so it overrides whatever scaling mode the designer
        ' applied.
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        ' 在 InitializeComponent() 调用之后添加任何初始化。

    End Sub
    ''' <summary>
    ''' The ByRef conds and filters are only overwritten on OK, so a cancelled dialog leaves the
    ''' caller's values untouched.
    ''' </summary>
    Public Function ShowAndReturn(ByVal displayName As String, ByVal fldName As String, ByRef conds As String, ByRef filters As String, ByVal dataType As Type) As DialogResult
        Me.strConds = conds
        Me.fldName = fldName
        Me.dataType = dataType
        Me.lblName.Text = displayName
        Dim ret As DialogResult = MyBase.ShowDialog
        If ret.Equals(Windows.Forms.DialogResult.OK) Then
            conds = Me.strConds
            filters = Me.strFilters
        End If

        Return ret
    End Function
#Region "帮助"

    Private Sub CustomFilter_HelpButtonClicked(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles Me.HelpButtonClicked
        ' Guards against handling the event when the title-bar help button is switched off.
        If Me.HelpButton = False Then Exit Sub
        DisplayHelp()
    End Sub

    Private Sub DisplayHelp()
        '方式1，引用系统组件
        Dim strFile As String = Application.StartupPath & "\csHelp.chm"
        ' The generic topic is shown unless the form's Tag names a page, e.g. Tag "12" opens
        ' "p12.htm".
        Dim hlpName As String = "Start-whatIs.htm"
        Dim tagName As String = CStr(Me.Tag)
        If tagName.Length > 0 Then
            hlpName = "p" + tagName + ".htm"
        End If
        '正式打开帮助
        Help.ShowHelp(Me, strFile, hlpName)

    End Sub

    Private Sub CustomFilter_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.F1 Then
            DisplayHelp()
        End If
    End Sub
#End Region
    Private Sub CustomFilter_Load(sender As Object, e As EventArgs) Handles Me.Load
        SettingXmlHelper.GetUiSetting()

        FormResources.SetFormStyle(Me, True)
        LoadFilterCbo()
        LoadFilter()

    End Sub
    ''' <summary>
    ''' Column 0 of the table holds operator codes and column 1 holds display labels, with a blank
    ''' entry at index 0 so "no operator" can be chosen.
    ''' </summary>
    Private Sub LoadFilterCbo()
        Dim nCount As Integer = 6

        ' DateTime, Decimal and Int32 fields get only the six comparison operators; every other
        ' type also gets the two LIKE operators.
        If Not dataType.Equals(Type.GetType("System.DateTime")) _
        AndAlso Not dataType.Equals(Type.GetType("System.Decimal")) _
        AndAlso Not dataType.Equals(Type.GetType("System.Int32")) Then
            nCount += 2
        End If
        ' Bounds are inclusive, so this makes 2 rows by nCount+1 entries: 7 for the
        ' comparison-only list, 9 for the list with LIKE.
        Dim ary(1, nCount) As String
        ary(0, 0) = CStr(0)
        ary(1, 0) = " "
        For i As Integer = CESEnum_CustomFilterOp.eOpEqual To CESEnum_CustomFilterOp.LessOrEqual
            ary(0, i) = CStr(i)
            ' & binds looser than +, so i=1 gives key "R40503".
            ary(1, i) = FormResources.GetStyle("R" & 40502 + i)
        Next
        If Not dataType.Equals(Type.GetType("System.DateTime")) _
        AndAlso Not dataType.Equals(Type.GetType("System.Decimal")) _
        AndAlso Not dataType.Equals(Type.GetType("System.Int32")) Then
            For i As Integer = CESEnum_CustomFilterOp.eOpLike To CESEnum_CustomFilterOp.eOpNotLike
                ' Codes 11 and 12 are placed at slots 7 and 8 right after LessOrEqual; the
                ' Begin/End operators (7 to 10) are never offered.
                ary(0, i - 4) = CStr(i)
                ary(1, i - 4) = FormResources.GetStyle("R" & 40502 + i)
            Next
        End If
        Me.cboOp.AddRange(ary)
        Me.cboOp1.AddRange(ary)
        If Not dataType.Equals(Type.GetType("System.DateTime")) _
         AndAlso Not dataType.Equals(Type.GetType("System.Decimal")) _
         AndAlso Not dataType.Equals(Type.GetType("System.Int32")) Then
            ' Defaults the first row to LIKE for text-like fields and to equality otherwise;
            ' LoadFilter may replace this.
            Me.cboOp.ItemData = CESEnum_CustomFilterOp.eOpLike
        Else
            Me.cboOp.ItemData = CESEnum_CustomFilterOp.eOpEqual
        End If

    End Sub
    Private Sub LoadFilter()
        If strConds.Length = 0 Then Exit Sub
        Dim index As Integer = 0
        Dim doc As New System.Xml.XmlDocument
        ' Prevents the parser from resolving external resources referenced by the stored XML.
        doc.XmlResolver = Nothing
        doc.LoadXml(strConds)
        Dim parent As System.Xml.XmlElement = doc.DocumentElement
        Dim strOP As String = parent.GetAttribute("op")
        ' Root op "0" means AND; any other value means OR.
        If strOP = CStr(0) Then
            Me.rdoAnd.Checked = True
        Else
            Me.rdoOr.Checked = True
        End If
        Dim filter As XmlElement
        For Each filter In parent.ChildNodes
            ' The first filter element fills row one; the second fills row two, and any further
            ' elements overwrite row two again.
            If index = 0 Then
                Me.cboOp.ItemData = filter.GetAttribute("op")
                Me.txtFilter.Text = filter.GetAttribute("filter")
            Else
                Me.cboOp1.ItemData = filter.GetAttribute("op")
                Me.txtFilter1.Text = filter.GetAttribute("filter")
            End If
            index += 1
        Next
    End Sub

    Private Sub EnableOk()
        ' Only the first row is required; the second row is optional.
        Me.btnOk.Enabled = Not (Me.cboOp.Text.Trim.Length <= 0 OrElse Me.txtFilter.Text.Trim.Length <= 0)
    End Sub

    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub cboOp_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboOp.SelectedIndexChanged
        EnableOk()
    End Sub

    Private Sub txtFilter_TextChanged(sender As Object, e As EventArgs) Handles txtFilter.TextChanged

        EnableOk()
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOk.Click
        If Me.cboOp.Text.Trim.Length = 0 Then
            Exit Sub
        End If
        Dim filters As System.Xml.XmlElement
        Dim FTR As System.Xml.XmlElement
        Dim doc As New System.Xml.XmlDocument

        ' Builds XML of the form <filters op="0|1"><filter op="code" filter="text"/>...</filters>,
        ' which LoadFilter reads back.
        filters = doc.CreateElement("filters")
        Dim strEX As String = ""
        If Me.rdoAnd.Checked Then
            filters.SetAttribute("op", CStr(0))
            strEX = " AND "
        Else
            filters.SetAttribute("op", CStr(1))
            strEX = " OR "
        End If
        Dim strFilter, strOp, conds, exp As String
        Dim OP As CESEnum_CustomFilterOp = CESEnum_CustomFilterOp.eOpNone
        conds = ""
        strFilter = ""
        strOp = ""
        exp = ""
        FTR = Nothing

        ' Rows whose operator combo text is blank are skipped, so one or two conditions may be
        ' produced.
        For i As Integer = 0 To 1
            If i = 0 Then
                strOp = Me.cboOp.Text
                If strOp.Trim.Length > 0 Then
                    OP = CType(CInt(Me.cboOp.ItemData), CESEnum_CustomFilterOp)
                    exp = Me.txtFilter.Text.Trim
                End If
            Else
                strOp = Me.cboOp1.Text
                If strOp.Trim.Length > 0 Then
                    OP = CType(CInt(Me.cboOp1.ItemData), CESEnum_CustomFilterOp)
                    exp = Me.txtFilter1.Text.Trim
                End If

            End If
            If strOp.Trim.Length > 0 Then
                FTR = doc.CreateElement("filter")
                filters.AppendChild(FTR)
                With FTR
                    ' The XML keeps the user's raw text, before quote doubling and % wrapping, so
                    ' reopening shows exactly what was typed.
                    .SetAttribute("op", CStr(OP))
                    .SetAttribute("filter", exp)
                End With
                ' Single quotes are doubled for the quoted literal, e.g. O'Brien becomes O''Brien.
                exp = Replace(exp, "'", "''")
                If OP = CESEnum_CustomFilterOp.eOpLike Then
                    strOp = "LIKE"
                    ' Text is wrapped for a contains-match unless it already ends in %: "ab"
                    ' becomes "%ab%", "%ab" becomes "%ab%", and "ab%" is left unchanged.
                    If Microsoft.VisualBasic.Right(exp, 1) <> "%" Then
                        If Microsoft.VisualBasic.Left(exp, 1) = "%" Then
                            exp = System.String.Concat(exp, "%")
                        Else
                            exp = System.String.Concat("%", exp, "%")
                        End If
                    End If
                End If
                If OP = CESEnum_CustomFilterOp.eOpNotLike Then
                    strOp = "Not LIKE"
                    If Microsoft.VisualBasic.Right(exp, 1) <> "%" Then
                        If Microsoft.VisualBasic.Left(exp, 1) = "%" Then
                            exp = System.String.Concat(exp, "%")
                        Else
                            exp = System.String.Concat("%", exp, "%")
                        End If
                    End If
                End If
                ' For non-LIKE operators the displayed combo text itself becomes the operator in
                ' the expression.
                strFilter = String.Format("[{0}] {1} '{2}'", Me.fldName, strOp, exp)
                If Len(conds) = 0 Then
                    conds = strFilter
                Else
                    ' Example: field Name, AND, LIKE "ab" and NOT LIKE "%c" give "[Name] LIKE
                    ' '%ab%' AND [Name] Not LIKE '%c%'".
                    conds = System.String.Concat(conds, strEX, strFilter)
                End If
            End If
        Next
        If filters.HasChildNodes Then
            Me.strConds = filters.OuterXml
        Else
            ' No rows produced means the stored conditions are cleared, which LoadFilter treats as
            ' nothing to restore.
            Me.strConds = ""
        End If
        Me.strFilters = System.String.Concat("(", conds, ")")
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub


End Class
