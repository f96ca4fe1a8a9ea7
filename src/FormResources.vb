''' <summary>
''' The library's language and style helper. Texts come from the language table FormResources.resx,
''' whose keys are "R" plus a number.
''' </summary>
Public Class FormResources
    Private Shared ReadOnly Table As New System.Resources.ResourceManager(GetType(FormResources))

    ''' <summary>The table's text for id, or defaultText where the table has none.</summary>
    Public Shared Function GetMultiLanguage(id As String, Optional defaultText As String = "") As String
        Return If(Table.GetString(id), defaultText)
    End Function

    Public Shared Function GetMsgByID(id As String, Optional defaultText As String = "") As String
        Return GetMultiLanguage(id, defaultText)
    End Function

    Public Shared Function GetStyle(id As String) As String
        Return GetMultiLanguage(id)
    End Function

    Public Shared Function FormatMsg(format As String, ParamArray args() As Object) As String
        Return String.Format(format, args)
    End Function

    ''' <summary>The DPI that DpiHelper.GetDpi last measured, over 96.</summary>
    Public Shared ReadOnly Property DPIRate As Single
        Get
            Return MetroFramework.DpiHelper.Dpi / 96
        End Get
    End Property

    ''' <summary>
    ''' Every control below the given one whose Tag names a table entry ("58904" or "R58904") gets
    ''' that entry as its Text; setSelf does the same for the given control.
    ''' </summary>
    Public Shared Sub SetTheme(control As Control, setSelf As Boolean)
        Dim tag As String = TryCast(control.Tag, String)
        If setSelf AndAlso Not String.IsNullOrEmpty(tag) Then
            control.Text = GetMultiLanguage(If(tag.StartsWith("R"), tag, "R" & tag), control.Text)
        End If
        For Each child As Control In control.Controls
            SetTheme(child, True)
        Next
    End Sub

    Public Shared Sub SetFormStyle(form As Form, setSelf As Boolean)
        SetTheme(form, setSelf)
    End Sub
End Class
