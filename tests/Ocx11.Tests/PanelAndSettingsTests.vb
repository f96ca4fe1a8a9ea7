Imports System.IO

Public Class ScrollPanelTests
    <Fact>
    Public Sub ScrollAndBeforeResize_AreRaised()
        Dim panel As New ScrollPanel
        Using f = Host(panel)
            Dim seen As New List(Of String)
            AddHandler panel.Scroll, Sub(s, direction) seen.Add(direction.ToString())
            AddHandler panel.beforeResize, Sub(e) seen.Add("before")
            AddHandler panel.Resize, Sub(s, e) seen.Add("resize")
            For Each msg In {&H114, &H115}
                ' The test expects &H114 to raise Horizontal and &H115 to raise Vertical.
                Invoke(panel, "WndProc", Message.Create(panel.Handle, msg, IntPtr.Zero, IntPtr.Zero))
            Next
            panel.Width += 10
            ' A width change raises beforeResize ahead of Resize.
            Assert.Equal({"Horizontal", "Vertical", "before", "resize"}, seen)
        End Using
    End Sub
End Class

Public Class SettingsTests
    Private ReadOnly folder As String = Path.Combine(Path.GetTempPath(), Path.GetRandomFileName())
    Private ReadOnly file As String = Path.Combine(folder, "Settings.xml")

    Public Sub New()
        Directory.CreateDirectory(folder)
        ' Each test instance gets a fresh random temp folder, and SetAppPath makes the helper read
        ' Settings.xml from there.
        SettingXmlHelper.SetAppPath(folder)
    End Sub

    <Fact>
    Public Sub GetUiSetting_ReadsLoginAttributes()
        Assert.Equal(folder, SettingXmlHelper.GetAppPath())
        IO.File.WriteAllText(file, "<Settings><ui><login loginImage=""1"" headerImg=""true"" customIcon=""1"" title=""T"" name=""N"" savePwd=""1"" regUser=""0"" showAutoLogin=""1"" newsUrl=""u""/></ui></Settings>")
        SettingXmlHelper.GetUiSetting()
        Dim s = SettingXmlHelper.m_customSetting
        ' Only "1" counts as true: headerImg="true" reads as False. regUser="0" clears
        ' RegUserEnabled while ResetPwdEnabled stays True, and HasLoginTitle stays False despite
        ' the title attribute.
        Assert.Equal({True, False, True, True, False, True, True, False},
                     {s.customNewsImg, s.customHeaderImg, s.customIcon, s.showSavePwd, s.RegUserEnabled, s.ResetPwdEnabled, s.showAutoLogin, s.HasLoginTitle})
        ' The title attribute goes to windowCaption, and name goes to title.
        Assert.Equal({"T", "N", "u"}, {s.windowCaption, s.title, s.newsUrl})
    End Sub

    <Fact>
    Public Sub MissingOrBrokenFile_IsRewrittenAndDefaultsKept()
        SettingXmlHelper.GetUiSetting()
        ' With no file present, GetUiSetting writes an empty Settings root.
        Assert.Equal("<Settings />", IO.File.ReadAllText(file))
        IO.File.WriteAllText(file, "<Settings><ui>")
        SettingXmlHelper.GetUiSetting()
        ' Unparsable XML is replaced in the same way, and the defaults below still hold.
        Assert.Equal("<Settings />", IO.File.ReadAllText(file))
        Assert.True(SettingXmlHelper.m_customSetting.RegUserEnabled)
        Assert.True(SettingXmlHelper.m_customSetting.ResetPwdEnabled)
        Assert.False(SettingXmlHelper.m_customSetting.showSavePwd)
    End Sub
End Class

Public Class GradientTests
    <Fact>
    Public Sub BandedGradient_DoesNotDependOnWhereTheRectangleStarts()
        ' The brush factory is non-public, so the test reaches it by reflection on MyPage's
        ' assembly.
        Dim create = GetType(MyPage).Assembly.GetType("Ocx11.GradientHelpers").GetMethod("CreateBandedGradientBrush", Reflection.BindingFlags.Static Or Reflection.BindingFlags.NonPublic)
        Dim colors = Function(top As Integer) CType(create.Invoke(Nothing, {New Rectangle(0, top, 10, 30), Color.White, Color.Navy}), Drawing2D.LinearGradientBrush).InterpolationColors.Colors.Select(Function(c) c.ToArgb())
        ' The same 30-pixel-high rectangle at top 0 and at top 40 must give the same colour stops.
        Assert.Equal(colors(0), colors(40))
    End Sub
End Class
