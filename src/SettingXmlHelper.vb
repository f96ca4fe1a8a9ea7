' Loads login-screen options from a Settings.xml file beside the executable, or in the folder
' given to SetAppPath, into the shared m_customSetting. GetUiSetting must run before
' m_customSetting is read and after any SetAppPath call. It reads attributes of the ui/login
' element, treating "1" as true; loadDoc replaces a missing or unparsable file with an empty
' Settings root, leaving defaults.
Imports System.Xml
Imports System.IO

Public Class SettingXmlHelper
    Private Shared FilePath As String = String.Concat(Application.StartupPath, "\Settings.xml")
    Public Shared m_customSetting As tpCustomSetting

    Public Structure tpCustomSetting
        Public showSavePwd As Boolean
        Public customIcon As Boolean
        Public customHeaderImg As Boolean
        Public customNewsImg As Boolean
        Public newsUrl As String

        Public windowCaption As String

        Public HasLoginTitle As Boolean
        Public title As String
        Public RegUserEnabled As Boolean
        Public ResetPwdEnabled As Boolean
        Public showAutoLogin As Boolean
    End Structure

    Shared Sub SetAppPath(ByVal path As String)
        FilePath = path & "\Settings.xml"
    End Sub

    Shared Function GetAppPath() As String
        Return FilePath.Replace("\Settings.xml", "")
    End Function

    Shared Sub GetUiSetting()
        ' Resets all fields on each call; register and reset-password default to enabled, so they
        ' stay on when the file or the ui/login element is missing.
        m_customSetting = New tpCustomSetting
        m_customSetting.RegUserEnabled = True
        m_customSetting.ResetPwdEnabled = True

        Dim _doc As New XmlDocument
        If Not loadDoc(_doc) Then Exit Sub

        Dim root As XmlElement
        Dim ch As XmlElement
        root = _doc.DocumentElement
        ch = TryCast(root.SelectSingleNode("ui/login"), XmlElement)
        If Not ch Is Nothing Then

            Dim loginImage As String = getValueFromElement(ch, "newsImg")

            ' Falls back to loginImage when newsImg is absent or empty.
            If loginImage = "" Then
                loginImage = getValueFromElement(ch, "loginImage")
            End If

            m_customSetting.customNewsImg = (loginImage = "1")
            Dim headerImage As String = getValueFromElement(ch, "headerImg")
            m_customSetting.customHeaderImg = (headerImage = "1")

            Dim customIcon As String = getValueFromElement(ch, "customIcon")
            m_customSetting.customIcon = (customIcon = "1")

            m_customSetting.newsUrl = getValueFromElement(ch, "newsUrl")
            ' The title attribute feeds the window caption, while name feeds title.
            m_customSetting.windowCaption = getValueFromElement(ch, "title")

            Dim hasLoginTitle As String = getValueFromElement(ch, "HasLoginTitle")
            m_customSetting.HasLoginTitle = (hasLoginTitle = "1")

            m_customSetting.title = getValueFromElement(ch, "name")

            Dim savePwd As String = getValueFromElement(ch, "savePwd")
            m_customSetting.showSavePwd = (savePwd = "1")

            ' An absent or empty attribute keeps these enabled; any value other than "1", such as
            ' "0", disables them.
            m_customSetting.RegUserEnabled = (getValueFromElement(ch, "regUser") = "1" OrElse getValueFromElement(ch, "regUser") = "")

            m_customSetting.ResetPwdEnabled = (getValueFromElement(ch, "resetPwd") = "1" OrElse getValueFromElement(ch, "resetPwd") = "")

            Dim showAutoLogin As String = getValueFromElement(ch, "showAutoLogin")
            m_customSetting.showAutoLogin = (showAutoLogin = "1")

        End If

    End Sub

    ''' <summary>
    ''' Returns DefaultValue, "" unless given, when the attribute is absent, otherwise its text, so
    ''' absent and empty both read as "" in GetUiSetting.
    ''' </summary>
    Private Shared Function getValueFromElement(ByRef ch As XmlElement, ByVal AttributeName As String, Optional ByVal DefaultValue As String = "") As String
        If ch Is Nothing Then
            getValueFromElement = DefaultValue
        End If

        If ch.Attributes.GetNamedItem(AttributeName) Is Nothing Then
            getValueFromElement = DefaultValue
        Else
            getValueFromElement = ch.GetAttribute(AttributeName)
        End If

    End Function

    Private Shared Function loadDoc(ByVal _doc As XmlDocument) As Boolean

        Dim ret As Boolean = False
        Try

            ' Exit Try skips Load, leaving ret False.
            If Not System.IO.File.Exists(FilePath) Then
                ret = False
                Exit Try
            End If

            _doc.Load(FilePath)
            ret = True
        Catch ex As Exception
            ret = False
        End Try

        ' A missing file, or one that fails to load such as malformed XML, is overwritten with a
        ' bare Settings document, so later calls find ui/login absent and keep defaults.
        If Not ret Then
            _doc.AppendChild(_doc.CreateElement("Settings"))
            _doc.Save(FilePath)
        End If

        Return ret
    End Function
End Class
