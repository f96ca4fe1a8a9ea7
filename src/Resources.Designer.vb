Option Strict On
Option Explicit On


'''<summary>
'''  A strongly-typed resource class, for looking up localized strings, etc.
'''</summary>
<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Resources.Tools.StronglyTypedResourceBuilder", "2.0.0.0"), _
 Global.System.Diagnostics.DebuggerNonUserCodeAttribute()> _
Friend Class Resources

    Private Shared resourceMan As Global.System.Resources.ResourceManager

    Private Shared resourceCulture As Global.System.Globalization.CultureInfo

    Friend Sub New()
        MyBase.New()
    End Sub

    '''<summary>
    '''  Returns the cached ResourceManager instance used by this class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared ReadOnly Property ResourceManager() As Global.System.Resources.ResourceManager
        Get
            If Object.ReferenceEquals(resourceMan, Nothing) Then
                Dim temp As Global.System.Resources.ResourceManager = New Global.System.Resources.ResourceManager("Ocx11.res", GetType(Resources).Assembly)
                resourceMan = temp
            End If
            Return resourceMan
        End Get
    End Property

    '''<summary>
    '''  Overrides the current thread's CurrentUICulture property for all
    '''  resource lookups using this strongly typed resource class.
    '''</summary>
    <Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Friend Shared Property Culture() As Global.System.Globalization.CultureInfo
        Get
            Return resourceCulture
        End Get
        Set(ByVal value As Global.System.Globalization.CultureInfo)
            resourceCulture = value
        End Set
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 建立資料串流時發生錯誤，無法連線至資料庫.
    '''</summary>
    Friend Shared ReadOnly Property R1() As String
        Get
            Return ResourceManager.GetString("R1", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 作業已被中斷.
    '''</summary>
    Friend Shared ReadOnly Property R10() As String
        Get
            Return ResourceManager.GetString("R10", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 請輸入正確的日期時間格式.
    '''</summary>
    Friend Shared ReadOnly Property R11() As String
        Get
            Return ResourceManager.GetString("R11", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 請輸入數字.
    '''</summary>
    Friend Shared ReadOnly Property R12() As String
        Get
            Return ResourceManager.GetString("R12", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 請輸入的數值需在{0}~{1}（含）之間.
    '''</summary>
    Friend Shared ReadOnly Property R13() As String
        Get
            Return ResourceManager.GetString("R13", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to {0}(含){1}之前.
    '''</summary>
    Friend Shared ReadOnly Property R14() As String
        Get
            Return ResourceManager.GetString("R14", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to {0}(含){1}之後.
    '''</summary>
    Friend Shared ReadOnly Property R15() As String
        Get
            Return ResourceManager.GetString("R15", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to Delegate裡使用Control必須是該Control所在的執行緒，請使用MethodInvoker包起來.
    '''</summary>
    Friend Shared ReadOnly Property R16() As String
        Get
            Return ResourceManager.GetString("R16", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 無法由美國地區設定轉換為正常地區設定.
    '''</summary>
    Friend Shared ReadOnly Property R17() As String
        Get
            Return ResourceManager.GetString("R17", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 無法由臺灣地區設定轉換為正常地區設定.
    '''</summary>
    Friend Shared ReadOnly Property R18() As String
        Get
            Return ResourceManager.GetString("R18", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 開始時間不能在結束時間之後.
    '''</summary>
    Friend Shared ReadOnly Property R2() As String
        Get
            Return ResourceManager.GetString("R2", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to {0}(含){1}之間.
    '''</summary>
    Friend Shared ReadOnly Property R20() As String
        Get
            Return ResourceManager.GetString("R20", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 請輸入字元{0}個以上.
    '''</summary>
    Friend Shared ReadOnly Property R21() As String
        Get
            Return ResourceManager.GetString("R21", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 請輸入字元{0}個.
    '''</summary>
    Friend Shared ReadOnly Property R22() As String
        Get
            Return ResourceManager.GetString("R22", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 請選擇起始時間.
    '''</summary>
    Friend Shared ReadOnly Property R23() As String
        Get
            Return ResourceManager.GetString("R23", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 請選擇結束時間.
    '''</summary>
    Friend Shared ReadOnly Property R24() As String
        Get
            Return ResourceManager.GetString("R24", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 資料庫設定不完全.
    '''</summary>
    Friend Shared ReadOnly Property R25() As String
        Get
            Return ResourceManager.GetString("R25", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 建立資料串流時發生錯誤.
    '''</summary>
    Friend Shared ReadOnly Property R26() As String
        Get
            Return ResourceManager.GetString("R26", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 設定為 {0} 時只能輸入數字.
    '''</summary>
    Friend Shared ReadOnly Property R27() As String
        Get
            Return ResourceManager.GetString("R27", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 這並不是一種編碼.
    '''</summary>
    Friend Shared ReadOnly Property R28() As String
        Get
            Return ResourceManager.GetString("R28", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 這不是電話號碼.
    '''</summary>
    Friend Shared ReadOnly Property R29() As String
        Get
            Return ResourceManager.GetString("R29", resourceCulture)
        End Get
    End Property

    Friend Shared ReadOnly Property R3() As String
        Get
            Return ResourceManager.GetString("R3", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 這不是E-Mail.
    '''</summary>
    Friend Shared ReadOnly Property R30() As String
        Get
            Return ResourceManager.GetString("R30", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 此{0}日期已重覆.
    '''</summary>
    Friend Shared ReadOnly Property R31() As String
        Get
            Return ResourceManager.GetString("R31", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 選擇排除的日期 (依下順序).
    '''</summary>
    Friend Shared ReadOnly Property R32() As String
        Get
            Return ResourceManager.GetString("R32", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 100年11月01日 ~ 1002年10月15日.
    '''</summary>
    Friend Shared ReadOnly Property R33() As String
        Get
            Return ResourceManager.GetString("R33", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 取 消.
    '''</summary>
    Friend Shared ReadOnly Property R34() As String
        Get
            Return ResourceManager.GetString("R34", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 確 定.
    '''</summary>
    Friend Shared ReadOnly Property R35() As String
        Get
            Return ResourceManager.GetString("R35", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 返 回.
    '''</summary>
    Friend Shared ReadOnly Property R36() As String
        Get
            Return ResourceManager.GetString("R36", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 下一步.
    '''</summary>
    Friend Shared ReadOnly Property R37() As String
        Get
            Return ResourceManager.GetString("R37", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 儲 存.
    '''</summary>
    Friend Shared ReadOnly Property R38() As String
        Get
            Return ResourceManager.GetString("R38", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 關閉設定.
    '''</summary>
    Friend Shared ReadOnly Property R39() As String
        Get
            Return ResourceManager.GetString("R39", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to ※.
    '''</summary>
    Friend Shared ReadOnly Property R4() As String
        Get
            Return ResourceManager.GetString("R4", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 確定.
    '''</summary>
    Friend Shared ReadOnly Property R40() As String
        Get
            Return ResourceManager.GetString("R40", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 請輸入家長資訊!.
    '''</summary>
    Friend Shared ReadOnly Property R40500() As String
        Get
            Return ResourceManager.GetString("R40500", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 請輸入舊密碼!.
    '''</summary>
    Friend Shared ReadOnly Property R40501() As String
        Get
            Return ResourceManager.GetString("R40501", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 請輸入新密碼!.
    '''</summary>
    Friend Shared ReadOnly Property R40502() As String
        Get
            Return ResourceManager.GetString("R40502", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 請再次輸入新密碼!.
    '''</summary>
    Friend Shared ReadOnly Property R40503() As String
        Get
            Return ResourceManager.GetString("R40503", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 密碼須至少六碼數字!.
    '''</summary>
    Friend Shared ReadOnly Property R40504() As String
        Get
            Return ResourceManager.GetString("R40504", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 請輸入開始日期!.
    '''</summary>
    Friend Shared ReadOnly Property R40505() As String
        Get
            Return ResourceManager.GetString("R40505", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 請輸入結束日期!.
    '''</summary>
    Friend Shared ReadOnly Property R40506() As String
        Get
            Return ResourceManager.GetString("R40506", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 006001開課資訊時發生錯誤.
    '''</summary>
    Friend Shared ReadOnly Property R40507() As String
        Get
            Return ResourceManager.GetString("R40507", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 006001取得開課資訊時發生錯誤.
    '''</summary>
    Friend Shared ReadOnly Property R40508() As String
        Get
            Return ResourceManager.GetString("R40508", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 請輸入家長姓名!.
    '''</summary>
    Friend Shared ReadOnly Property R40509() As String
        Get
            Return ResourceManager.GetString("R40509", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 終身顧問教育課程資料變更(006001)發生錯誤.
    '''</summary>
    Friend Shared ReadOnly Property R40510() As String
        Get
            Return ResourceManager.GetString("R40510", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 請輸入電子郵件!.
    '''</summary>
    Friend Shared ReadOnly Property R40511() As String
        Get
            Return ResourceManager.GetString("R40511", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 006001新增資料時發生錯誤.
    '''</summary>
    Friend Shared ReadOnly Property R40512() As String
        Get
            Return ResourceManager.GetString("R40512", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 006001儲存完成.
    '''</summary>
    Friend Shared ReadOnly Property R40513() As String
        Get
            Return ResourceManager.GetString("R40513", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 006001儲存發生錯誤.
    '''</summary>
    Friend Shared ReadOnly Property R40514() As String
        Get
            Return ResourceManager.GetString("R40514", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 006001更新已報名資料時發生錯誤.
    '''</summary>
    Friend Shared ReadOnly Property R40515() As String
        Get
            Return ResourceManager.GetString("R40515", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 006001刪除資料時發生錯誤.
    '''</summary>
    Friend Shared ReadOnly Property R40516() As String
        Get
            Return ResourceManager.GetString("R40516", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to API001日期時間發生錯誤.
    '''</summary>
    Friend Shared ReadOnly Property R40517() As String
        Get
            Return ResourceManager.GetString("R40517", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 請選擇已報名課程!.
    '''</summary>
    Friend Shared ReadOnly Property R40518() As String
        Get
            Return ResourceManager.GetString("R40518", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 是.
    '''</summary>
    Friend Shared ReadOnly Property R41() As String
        Get
            Return ResourceManager.GetString("R41", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 否.
    '''</summary>
    Friend Shared ReadOnly Property R42() As String
        Get
            Return ResourceManager.GetString("R42", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 是否確定要離開.
    '''</summary>
    Friend Shared ReadOnly Property R43() As String
        Get
            Return ResourceManager.GetString("R43", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 選取項目.
    '''</summary>
    Friend Shared ReadOnly Property R44() As String
        Get
            Return ResourceManager.GetString("R44", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to ComboBox的Text不可為空白.
    '''</summary>
    Friend Shared ReadOnly Property R45() As String
        Get
            Return ResourceManager.GetString("R45", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 動態添加控件停止運行！.
    '''</summary>
    Friend Shared ReadOnly Property R46() As String
        Get
            Return ResourceManager.GetString("R46", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 關閉.
    '''</summary>
    Friend Shared ReadOnly Property R47() As String
        Get
            Return ResourceManager.GetString("R47", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 儲存失敗.
    '''</summary>
    Friend Shared ReadOnly Property R48() As String
        Get
            Return ResourceManager.GetString("R48", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 資料儲存成功.
    '''</summary>
    Friend Shared ReadOnly Property R49() As String
        Get
            Return ResourceManager.GetString("R49", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 請輸入賬號.
    '''</summary>
    Friend Shared ReadOnly Property R5() As String
        Get
            Return ResourceManager.GetString("R5", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 刪 除.
    '''</summary>
    Friend Shared ReadOnly Property R50() As String
        Get
            Return ResourceManager.GetString("R50", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 更 新.
    '''</summary>
    Friend Shared ReadOnly Property R51() As String
        Get
            Return ResourceManager.GetString("R51", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 記憶密碼.
    '''</summary>
    Friend Shared ReadOnly Property R52() As String
        Get
            Return ResourceManager.GetString("R52", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 登入.
    '''</summary>
    Friend Shared ReadOnly Property R53() As String
        Get
            Return ResourceManager.GetString("R53", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 找不到此帳號.
    '''</summary>
    Friend Shared ReadOnly Property R54() As String
        Get
            Return ResourceManager.GetString("R54", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 帳號不可為空白.
    '''</summary>
    Friend Shared ReadOnly Property R55() As String
        Get
            Return ResourceManager.GetString("R55", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 密碼不可為空白.
    '''</summary>
    Friend Shared ReadOnly Property R56() As String
        Get
            Return ResourceManager.GetString("R56", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 密碼錯誤.
    '''</summary>
    Friend Shared ReadOnly Property R57() As String
        Get
            Return ResourceManager.GetString("R57", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 置 中.
    '''</summary>
    Friend Shared ReadOnly Property R58() As String
        Get
            Return ResourceManager.GetString("R58", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 請輸入密碼.
    '''</summary>
    Friend Shared ReadOnly Property R6() As String
        Get
            Return ResourceManager.GetString("R6", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 發生錯誤！.
    '''</summary>
    Friend Shared ReadOnly Property R7() As String
        Get
            Return ResourceManager.GetString("R7", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 此功能尚未開放，敬請期待！.
    '''</summary>
    Friend Shared ReadOnly Property R8() As String
        Get
            Return ResourceManager.GetString("R8", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 第11 汰換驅蚊商品至少要汰換 50 件.
    '''</summary>
    Friend Shared ReadOnly Property R8302() As String
        Get
            Return ResourceManager.GetString("R8302", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 請輸入使用者.
    '''</summary>
    Friend Shared ReadOnly Property R9() As String
        Get
            Return ResourceManager.GetString("R9", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 請手動輸入結束日期.
    '''</summary>
    Friend Shared ReadOnly Property R98() As String
        Get
            Return ResourceManager.GetString("R98", resourceCulture)
        End Get
    End Property

    '''<summary>
    '''  Looks up a localized string similar to 請輸入日期  {0}  在 {1} 之後.
    '''</summary>
    Friend Shared ReadOnly Property R99() As String
        Get
            Return ResourceManager.GetString("R99", resourceCulture)
        End Get
    End Property
End Class
