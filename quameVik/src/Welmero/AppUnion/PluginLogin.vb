Imports System.Drawing
Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Threading
Imports System.Web
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports System.ComponentModel
Imports System.Security.Cryptography

Namespace Welmero.AppUnion
Partial Public Class PluginLogin
    Implements IPluginLogin, IDisposable
#Region "定义内部变量"
    ''' <summary>
    ''' 程序调用宿主程序的接口
    ''' </summary>
    ''' <remarks></remarks>
    Private m_Application As IApplication

    ''' <summary>
    ''' Login state flag. It is set True only in ParseResult, when the return-code value equals one
    ''' particular string. It is set False in the constructor and by ClearUserInfo, which runs
    ''' before every login or user-info response is parsed. Login, Logout, AddScore and the
    ''' user-info completion handler all branch on it.
    ''' </summary>
    Private m_IsLogin As Boolean
    Private m_NickName As String
    ''' <summary>
    ''' User id. It can come from the server response, from the saved INI entry or cookies in
    ''' CheckLogin, or from SetCookieValue when that method's first cookie name matches. Its Length
    ''' is the test CheckLogin uses to decide whether a known identity exists.
    ''' </summary>
    Private m_Uid As String
    ''' <summary>
    ''' ClearUserInfo does not reset this field, so it survives logout and re-parsing. Apart from
    ''' the constructor, only CheckLogin assigns it, from the saved login info or from the account
    ''' cookie.
    ''' </summary>
    Private m_UserAccount As String
    Private m_Country As String
    Private m_Province As String
    Private m_City As String
    ''' <summary>
    ''' Downloaded synchronously in ParseResult from m_PictureUrl. It stays Nothing when the URL is
    ''' empty or the download or decode fails.
    ''' </summary>
    Private m_Picture As Image
    ''' <summary>
    ''' The three score fields are not reset by ClearUserInfo. UserInfoWorker_DoWork depends on
    ''' this: it reads the previous m_Score after clearing in order to detect a grade change.
    ''' </summary>
    Private m_Score As Integer
    Private m_ScoreUsable As Integer
    Private m_ScoreUsed As Integer
    ''' <summary>
    ''' ClearUserInfo sets this to -100, which marks that no response code has been parsed since the
    ''' last clear.
    ''' </summary>
    Private m_ReturnCode As Integer
    Private m_ErrorMsg As String
    ''' <summary>
    ''' Parsed with Val rather than CInt, so leading digits are kept and text without them gives 0.
    ''' For example "3abc" gives 3.
    ''' </summary>
    Private m_NewMsgCount As Integer
    Private m_PictureUrl As String
    ''' <summary>
    ''' Replaced by a new container at the start of each login and each user-info request. The
    ''' logout request reuses whichever container is current. ParseResult reads the login cookies
    ''' back out of it.
    ''' </summary>
    Private m_CookieContainer As CookieContainer
    ''' <summary>
    ''' This name and m_AccountCookieName are the keys CheckLogin uses to read the uid and account
    ''' from the cookie store. Logout clears the cookie under this name.
    ''' </summary>
    Private m_UidCookieName As String
    Private m_AccountCookieName As String
    ''' <summary>
    ''' 用于处理登录
    ''' </summary>
    ''' <remarks></remarks>
    Private m_LoginWorker As BackgroundWorker
    ''' <summary>
    ''' 用于注销
    ''' </summary>
    ''' <remarks></remarks>
    Private m_LogoutWorker As BackgroundWorker
    ''' <summary>
    ''' 用于处理获取用户信息
    ''' </summary>
    ''' <remarks></remarks>
    Private m_UserInfoWorker As BackgroundWorker
    ''' <summary>
    ''' Each of the four workers allows only one run at a time. Callers check IsBusy first, so a
    ''' request made while one is running is dropped rather than queued.
    ''' </summary>
    Private m_AddScoreWorker As BackgroundWorker
    ''' <summary>
    ''' Written by UserInfoWorker_DoWork on the worker thread. Read afterwards by
    ''' UserInfoWorker_RunWorkerCompleted to decide whether to show the grade-up tip.
    ''' </summary>
    Private m_GradeUp As Boolean
    ''' <summary>
    ''' 登录成功事件
    ''' </summary>
    ''' <remarks></remarks>
    Public Event LoginEvent As EventHandler Implements IPluginLogin.LoginEvent
    ''' <summary>
    ''' 注销成功事件
    ''' </summary>
    ''' <remarks></remarks>
    Public Event LogoutEvent As EventHandler Implements IPluginLogin.LogoutEvent
    ''' <summary>
    ''' 积分增加完成事件
    ''' </summary>
    ''' <remarks></remarks>
    Public Event AddScoreEvent As EventHandler Implements IPluginLogin.AddScoreEvent
#End Region
    ''' <summary>
    ''' Used as both DES key and IV to encrypt and decrypt the saved login record in the config INI
    ''' file.
    ''' </summary>
    Private m_CryptKey As String
#Region "构造函数"
    ''' <summary>
    ''' 构造函数，初始化
    ''' </summary>
    ''' <param name="appliction"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal appliction As IApplication)
        ' Everything below, including creating the four workers, runs only when
        ' HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.ymmKNuOGi(4276) returns True.
        If Not HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.ymmKNuOGi(4276) Then Return
        PluginLoginStartup.Run()
        CreateCookieJar(Me)
        m_IsLogin = False
        m_NickName = ""
        m_Uid = ""
        m_UserAccount = ""
        m_Country = ""
        m_Province = ""
        m_City = ""
        m_Picture = Nothing
        m_Score = 0
        m_ScoreUsable = 0
        m_ScoreUsed = 0
        m_ReturnCode = 0
        m_ErrorMsg = ""
        m_NewMsgCount = 0
        m_PictureUrl = ""
        ' Cookie names are fixed strings from dha. They must match whatever names the login
        ' server's cookies are stored under for CheckLogin to find them.
        m_UidCookieName = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(354990)
        m_AccountCookieName = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355000)
        m_GradeUp = False
        m_CryptKey = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355012)
        m_Application = appliction
        ' Runs after the explicit assignments above and replaces the 0 return code with -100. A
        ' new instance therefore reports the same "nothing parsed" state as one that has just been
        ' cleared.
        ClearUserInfo()
        ' Each worker pairs a DoWork handler, which runs on a pool thread, with a
        ' RunWorkerCompleted handler that raises an event on the thread that started the worker.
        ' CancelAsync only sets CancellationPending, and no DoWork handler here reads it, so a
        ' request already under way runs to its end.
        m_LoginWorker = New BackgroundWorker
        m_LoginWorker.WorkerSupportsCancellation = True
        AddHandler m_LoginWorker.DoWork, AddressOf LoginWorker_DoWork
        AddHandler m_LoginWorker.RunWorkerCompleted, AddressOf LoginWorker_RunWorkerCompleted
        m_LogoutWorker = New BackgroundWorker
        m_LogoutWorker.WorkerSupportsCancellation = True
        AddHandler m_LogoutWorker.DoWork, AddressOf LogoutWorker_DoWork
        AddHandler m_LogoutWorker.RunWorkerCompleted, AddressOf LogoutWorker_RunWorkerCompleted
        m_UserInfoWorker = New BackgroundWorker
        m_UserInfoWorker.WorkerSupportsCancellation = True
        AddHandler m_UserInfoWorker.DoWork, AddressOf UserInfoWorker_DoWork
        AddHandler m_UserInfoWorker.RunWorkerCompleted, AddressOf UserInfoWorker_RunWorkerCompleted
        m_AddScoreWorker = New BackgroundWorker
        m_AddScoreWorker.WorkerSupportsCancellation = True
        AddHandler m_AddScoreWorker.DoWork, AddressOf AddScoreWorker_DoWork
        AddHandler m_AddScoreWorker.RunWorkerCompleted, AddressOf AddScoreWorker_RunWorkerCompleted
    End Sub
#End Region
#Region "接口属性实现"
    ''' <summary>
    ''' 获取程序调用宿主程序的接口
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    ReadOnly Property Application() As IApplication Implements IPluginLogin.Application
        Get
            Return m_Application
        End Get
    End Property
    ''' <summary>
    ''' 获取插件名称
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    ReadOnly Property Name() As String Implements IPluginLogin.Name
        Get
            Return HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355032)
        End Get
    End Property
    ''' <summary>
    ''' 获取用户是否已登录
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    ReadOnly Property IsLogin() As Boolean Implements IPluginLogin.IsLogin
        Get
            Return m_IsLogin
        End Get
    End Property
    ''' <summary>
    ''' 获取用户昵称
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    ReadOnly Property NickName() As String Implements IPluginLogin.NickName
        Get
            Return m_NickName
        End Get
    End Property
    ''' <summary>
    ''' 获取用户ID
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    ReadOnly Property Uid() As String Implements IPluginLogin.Uid
        Get
            Return m_Uid
        End Get
    End Property
    ''' <summary>
    ''' 获取用户登录账号
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    ReadOnly Property UserAccount() As String Implements IPluginLogin.UserAccount
        Get
            Return m_UserAccount
        End Get
    End Property
    ''' <summary>
    ''' 获取用户所在城市
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    ReadOnly Property City() As String Implements IPluginLogin.City
        Get
            Return m_City
        End Get
    End Property
    ''' <summary>
    ''' 获取用户国家
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    ReadOnly Property Country() As String Implements IPluginLogin.Country
        Get
            Return m_Country
        End Get
    End Property
    ''' <summary>
    ''' 获取用户头像
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    ReadOnly Property Picture() As Image Implements IPluginLogin.Picture
        Get
            ' Nothing until a parsed response supplied a picture URL that downloaded and decoded.
            ' ClearUserInfo sets it back to Nothing.
            Return m_Picture
        End Get
    End Property
    ''' <summary>
    ''' 获取用户所在省份
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    ReadOnly Property Province() As String Implements IPluginLogin.Province
        Get
            Return m_Province
        End Get
    End Property
    ''' <summary>
    ''' 获取用户的积分
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    ReadOnly Property Score() As Integer Implements IPluginLogin.Score
        Get
            Return m_Score
        End Get
    End Property
    ''' <summary>
    ''' 获取用户的可用积分值
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    ReadOnly Property ScoreUsable() As Integer Implements IPluginLogin.ScoreUsable
        Get
            ' Always the value computed at the end of the most recent ParseResult: m_Score minus
            ' m_ScoreUsed.
            Return m_ScoreUsable
        End Get
    End Property
    ''' <summary>
    ''' 获取请求返回码
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    ReadOnly Property ReturnCode() As Integer Implements IPluginLogin.ReturnCode
        Get
            ' -100 after a clear. Otherwise it holds the last return code the server sent,
            ' converted with CInt.
            Return m_ReturnCode
        End Get
    End Property
    ''' <summary>
    ''' 获取错误消息
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    ReadOnly Property ErrorMsg() As String Implements IPluginLogin.ErrorMsg
        Get
            Return m_ErrorMsg
        End Get
    End Property
    ''' <summary>
    ''' 获取新消息数量
    ''' </summary>
    ''' <value></value>
    ''' <remarks></remarks>
    ReadOnly Property NewMsgCount() As Integer Implements IPluginLogin.NewMsgCount
        Get
            Return m_NewMsgCount
        End Get
    End Property
#End Region
#Region "接口方法实现"
    ''' <summary>
    ''' 进行具体的登录操作
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function Login() As Boolean Implements IPluginLogin.Login
        ' ShowDialog blocks until the form closes. The result is whatever m_IsLogin holds at that
        ' moment, so a login still running in m_LoginWorker when the dialog closes is reported as
        ' False; its outcome arrives later through LoginEvent.
        Dim verifycodeLogin As frmLogin
        verifycodeLogin = New frmLogin(Me, Application)
        verifycodeLogin.ShowDialog()
        Return m_IsLogin
    End Function
    ''' <summary>
    ''' 注销
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Logout() As Boolean Implements IPluginLogin.Logout
        ' False means nothing was sent, either because the user is not logged in or because a
        ' logout is already running. True means only that the request was started. Completion is
        ' signalled by LogoutEvent, and local state is cleared only if the request succeeds.
        If m_IsLogin = False Then Return False
        If Not m_LogoutWorker.IsBusy Then
            m_LogoutWorker.RunWorkerAsync()
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' 增加或减少积分
    ''' </summary>
    ''' <param name="action">需要操作的动作类型</param>
    ''' <param name="strDescription">备注说明，该条可记录到日志中</param>
    ''' <remarks></remarks>
    Public Function AddScore(ByVal action As ScoreAction, Optional ByVal strDescription As String = "") As Boolean Implements IPluginLogin.AddScore
        ' The action is passed as its integer value in text, followed by the description.
        ' AddScoreWorker_DoWork reads them back as Argument(0) and Argument(1). When the user is
        ' not logged in, or an add is already running, nothing is sent.
        If m_IsLogin Then
            If m_AddScoreWorker.IsBusy Then Return False
            m_AddScoreWorker.RunWorkerAsync(New String() {Convert.ToInt32(action).ToString, strDescription})
        End If
    End Function
    ''' <summary>
    ''' 检查用户是否已登录
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CheckLogin() Implements IPluginLogin.CheckLogin
        ' Order matters here. The auto-login setting must hold the expected value first. Then the
        ' encrypted INI record is tried, and only if it yields no uid are the cookies read. A uid
        ' recovered from cookies is written back to the INI with a fresh 14-day expiry. Finally
        ' the profile is fetched in the background.
        If Not GetAutoLogin() Then Return
        LoadLoginInfo(m_UserAccount, m_Uid)
        ' LoadLoginInfo writes its ByRef outputs only when the record decrypts, has three fields
        ' and is not expired. Otherwise m_Uid keeps its earlier value, which is empty on a fresh
        ' instance.
        If m_Uid.Length = 0 Then
            m_UserAccount = quameVik.CookieApi.GetCookie(m_AccountCookieName)
            m_Uid = quameVik.CookieApi.GetCookie(m_UidCookieName)
            If m_Uid.Length > 0 Then
                SaveLoginInfo(m_UserAccount, m_Uid)
            End If
        End If
        ' GetUserInfo is asynchronous, so CheckLogin returns before the profile arrives. The
        ' result is reported by LoginEvent when the server does not confirm the login, and by
        ' AddScoreEvent when it does.
        If m_Uid.Length > 0 Then
            GetUserInfo()
        End If
    End Sub
    ''' <summary>
    ''' 获取用户最新的积分
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateScore() Implements IPluginLogin.UpdateScore
        ' The score is refreshed as a side effect of a full profile fetch. The call is ignored
        ' while a fetch is already running.
        GetUserInfo()
    End Sub
    ''' <summary>
    ''' 保存用户的Cookie
    ''' </summary>
    ''' <param name="strCookie"></param>
    ''' <remarks></remarks>
    Public Sub SaveCookies(ByVal strCookie As String) Implements IPluginLogin.SaveCookies
        ' Nothing is stored when HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.ymmKNuOGi(4280) returns
        ' True.
        If HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.ymmKNuOGi(4280) Then Return
        If String.IsNullOrEmpty(strCookie) Then Return
        ' Accepts a header-style list such as "a=1; b=x=y; c". Splitting on ';' and then on the
        ' first '=' (limit 2) gives the pairs (a, 1) and (b, x=y). The entry "c" has no '=' and is
        ' skipped.
        Dim arrCookies() As String = strCookie.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
        For Each lastStr As String In arrCookies
            Dim items() As String = lastStr.Split(New Char() {"="c}, 2, StringSplitOptions.RemoveEmptyEntries)
            If items.Length = 2 Then
                ' Names and values are trimmed. Each pair goes through SaveCookie with a one-day
                ' default expiry, which SetCookieValue overrides for its two special names.
                SaveCookie(items(0).Trim, items(1).Trim)
            End If
        Next
    End Sub
    ''' <summary>
    ''' 是否设置了自动登录
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function GetAutoLogin() As Boolean Implements IPluginLogin.GetAutoLogin
        Dim strAutoLogin As String
        ' True only when the stored setting exactly equals dha(355058). A missing, empty or
        ' different value gives False. StartLogin writes this setting and SetCookieValue reads it
        ' to choose cookie lifetimes.
        strAutoLogin = IniSetting.GetAutoLogin()
        If String.IsNullOrEmpty(strAutoLogin) Then Return False
        If strAutoLogin <> HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355058) Then Return False
        Return True
    End Function
    ''' <summary>
    ''' 获取用户信息
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GetUserInfo() Implements IPluginLogin.GetUserInfo
        ' Called from CheckLogin, UpdateScore and, after a successful score add, from
        ' AddScoreWorker_DoWork. While a fetch is running, a further call is ignored and the
        ' running fetch's result is what gets reported.
        If Not m_UserInfoWorker.IsBusy Then
            m_UserInfoWorker.RunWorkerAsync()
        End If
    End Sub
    ''' <summary>
    ''' 开始登录
    ''' </summary>
    ''' <param name="strUser"></param>
    ''' <param name="strPwd"></param>
    ''' <param name="blnRememberPwd"></param>
    ''' <remarks></remarks>
    Public Sub StartLogin(ByVal strUser As String, ByVal strPwd As String, ByVal blnRememberPwd As Boolean) Implements IPluginLogin.StartLogin
        ' A second StartLogin during a running login is dropped.
        If m_LoginWorker.IsBusy Then Return
        ' The remember choice is saved before the request is sent, so it is kept even if this
        ' login fails.
        IniSetting.SetAutoLogin(blnRememberPwd)
        ' The worker expects exactly three strings: user, password, and one of two flag strings
        ' chosen by blnRememberPwd. The flag string is placed into the request form unencrypted.
        Dim tmpWorkerParams As String() = {strUser, strPwd, CStr(IIf(blnRememberPwd, HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355070), HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355082)))}
        m_LoginWorker.RunWorkerAsync(tmpWorkerParams)
    End Sub
    ''' <summary>
    ''' 取消当前的登录请求
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CancelLogin() Implements IPluginLogin.CancelLogin
        ' CancelAsync only sets CancellationPending. LoginWorker_DoWork never reads it, so the
        ' request still completes and LoginEvent is still raised.
        If m_LoginWorker.IsBusy Then
            m_LoginWorker.CancelAsync()
        End If
    End Sub
#End Region
#Region "内部函数"
    ''' <summary>
    ''' Resets identity and profile fields, but not m_UserAccount, the score fields or
    ''' m_NewMsgCount. Any value the next response does not contain therefore stays empty, apart
    ''' from those kept fields.
    ''' </summary>
    Private Sub ClearUserInfo()
        m_ReturnCode = -100
        m_ErrorMsg = ""
        m_IsLogin = False
        m_NickName = ""
        m_Uid = ""
        m_Country = ""
        m_Province = ""
        m_City = ""
        m_Picture = Nothing
        m_PictureUrl = ""
    End Sub
    Private Sub SaveCookie(ByVal strName As String, ByVal strValue As String)
        ' The one-day expiry applies only to names that SetCookieValue does not special-case.
        SetCookieValue(strName, strValue, Now.AddDays(1))
    End Sub

    ''' <summary>
    ''' 保存Cookie数据
    ''' </summary>
    ''' <param name="strName"></param>
    ''' <param name="strValue"></param>
    ''' <param name="dtExpires">过期时间</param>
    ''' <remarks></remarks>
    Private Sub SetCookieValue(ByVal strName As String, ByVal strValue As String, ByVal dtExpires As Date)
        If HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.ymmKNuOGi(4284) Then Return
        ' Lifetimes for the two special names depend on the auto-login setting. For dha(355096)
        ' the cookie lasts 7 days when remembered and 12 hours otherwise, and its value also
        ' becomes m_Uid. For dha(355106) it lasts 14 days or 24 hours. Every other name keeps the
        ' expiry supplied by the caller.
        Dim tmpBlnRememberPwd As Boolean = GetAutoLogin()
        Select Case strName
            Case HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355096)
                m_Uid = strValue
                If tmpBlnRememberPwd Then
                    quameVik.CookieApi.SetCookie(strName, strValue, Now.AddDays(7))
                Else
                    quameVik.CookieApi.SetCookie(strName, strValue, Now.AddHours(12))
                End If
            Case HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355106)
                If tmpBlnRememberPwd Then
                    quameVik.CookieApi.SetCookie(strName, strValue, Now.AddDays(14))
                Else
                    quameVik.CookieApi.SetCookie(strName, strValue, Date.Now.AddHours(24))
                End If
            Case Else
                quameVik.CookieApi.SetCookie(strName, strValue, dtExpires)
        End Select
    End Sub

    ''' <summary>
    ''' 处理返回的数据
    ''' </summary>
    ''' <param name="strReturn"></param>
    ''' <remarks></remarks>
    Private Sub ParseResult(ByVal strReturn As String)
        ' When the HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.ymmKNuOGi(4288) check fails, nothing is
        ' parsed and fields keep their just-cleared values.
        If Not HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.ymmKNuOGi(4288) Then Return
        If String.IsNullOrEmpty(strReturn) Then Exit Sub
        strReturn = HttpUtility.UrlDecode(strReturn)
        ' A minimal parser for flat text of the form {"key":"value",...}, applied after URL
        ' decoding. Only the outer braces are trimmed, so nested objects are not handled.
        strReturn = strReturn.TrimStart("{"c).TrimEnd("}"c)
        ' Splits on every comma, including commas inside values. For example, "city":"A,B" becomes
        ' two entries, and the fragment B" has no colon and is dropped.
        Dim tmpResult() As String = strReturn.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
        For Each tmpLastString As String In tmpResult
            Try
                Dim tmpArgs() As String = tmpLastString.Split(New Char() {":"c}, StringSplitOptions.RemoveEmptyEntries)
                If tmpArgs.Length >= 2 Then
                    Dim tmpKey As String = tmpArgs(0).Trim.ToLower.TrimStart(""""c).TrimEnd(""""c).Trim
                    Dim tmpValue As String = tmpLastString.Substring(tmpArgs(0).Length + 1).Trim.TrimStart(""""c).TrimEnd(""""c).Trim
                    Select Case tmpKey
                        Case HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355118)
                            ' CInt runs before the comparisons below. A non-numeric code therefore
                            ' throws into the per-entry Catch, and neither the early stop nor the
                            ' login step happens for that entry.
                            m_ReturnCode = CInt(tmpValue)
                            ' Either of these two code values stops parsing immediately. Fields
                            ' later in the response stay empty, but the usable-score and picture
                            ' steps after the loop still run.
                            If tmpValue = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355130) OrElse tmpValue = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355136) Then Exit For
                            If tmpValue = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355144) Then
                                ' The only place IsLogin becomes True. The cookies the server set
                                ' on the login root URL are copied from m_CookieContainer into the
                                ' cookie store, so the lifetime rules in SetCookieValue apply to
                                ' them.
                                m_IsLogin = True
                                Dim tmpRootUrl As String = (New UrlArgs(WebUrl.LoginUrl)).RootUrl
                                For Each tmpCookie As Cookie In m_CookieContainer.GetCookies(New Uri(tmpRootUrl))
                                    SetCookieValue(tmpCookie.Name, tmpCookie.Value, tmpCookie.Expires)
                                Next
                            End If
                        Case HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355150)
                            m_Uid = tmpValue
                        Case HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355158)
                            m_NickName = tmpValue
                        Case HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355170)
                            m_PictureUrl = tmpValue
                        Case HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355182)
                            m_Country = tmpValue
                        Case HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355200)
                            m_Province = tmpValue
                        Case HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355220)
                            m_City = tmpValue
                        Case HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355232)
                            ' Each field is parsed inside its own Try. A bad number here leaves
                            ' m_Score at its previous value and does not stop the remaining
                            ' fields.
                            m_Score = CInt(tmpValue)
                        Case HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355246)
                            m_ScoreUsed = CInt(tmpValue)
                        Case HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355266)
                            m_ErrorMsg = tmpValue
                        Case HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355282)
                            m_NewMsgCount = CInt(Val(tmpValue))
                    End Select
                End If
            Catch ex As Exception
            End Try
        Next
        ' Derived after all fields are read. For example, a score of 120 with 45 used gives 75
        ' usable. Because score fields survive ClearUserInfo, a response without them repeats the
        ' old figures.
        m_ScoreUsable = m_Score - m_ScoreUsed
        ' The download is synchronous on the calling worker thread and can add up to its 5-second
        ' timeout to the request. An empty URL gives Nothing at once.
        m_Picture = CType(GetImageFromUrl(m_PictureUrl), Image)
    End Sub
    ''' <summary>
    ''' 从网络获取图片
    ''' </summary>
    ''' <param name="strUrl"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetImageFromUrl(ByVal strUrl As String) As Object
        Dim tmpImg As Image = Nothing
        If String.IsNullOrEmpty(strUrl) Then Return tmpImg
        Dim tmpRquest As HttpWebRequest = Nothing
        Dim tmpResponse As HttpWebResponse = Nothing
        Dim tmpStream As Stream = Nothing
        Try
            tmpRquest = CType(WebRequest.Create(strUrl), HttpWebRequest)
            tmpRquest.KeepAlive = False
            ' Five-second timeout for the picture request. On any failure the Catch leaves tmpImg
            ' as Nothing, and the Finally closes whatever stream and response were opened.
            tmpRquest.Timeout = 5000
            tmpResponse = CType(tmpRquest.GetResponse, HttpWebResponse)
            tmpStream = tmpResponse.GetResponseStream
            Dim tmpTotalBytes As Integer = 0
            Dim tmpByteList As New List(Of Byte)
            Do
                ' VB array bounds are inclusive, so this buffer holds 5012 bytes. The loop keeps
                ' appending each chunk until Read returns 0, which marks the end of the response.
                Dim tmpReceiveBytes(5011) As Byte
                tmpTotalBytes = tmpStream.Read(tmpReceiveBytes, 0, tmpReceiveBytes.Length)
                For tmpLen As Integer = 0 To tmpTotalBytes - 1
                    tmpByteList.Add(tmpReceiveBytes(tmpLen))
                Next
                System.Windows.Forms.Application.DoEvents()
            Loop While tmpTotalBytes > 0
            tmpStream.Close()
            Dim tmpMS As New MemoryStream
            tmpMS.Write(tmpByteList.ToArray, 0, tmpByteList.Count)
            ' The MemoryStream is left open. This matters because an Image created from a stream
            ' needs that stream for as long as the image is used.
            tmpImg = Image.FromStream(tmpMS)
        Catch ex As Exception
        Finally
            If tmpStream IsNot Nothing Then tmpStream.Close()
            If tmpResponse IsNot Nothing Then tmpResponse.Close()
        End Try
        Return tmpImg
    End Function
    Private Sub LoginWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        If HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.ymmKNuOGi(4292) Then Exit Sub
        Try
            ' The argument must be the three-string array built by StartLogin. Anything else makes
            ' the worker exit silently, and LoginEvent is still raised.
            Dim tmpArgs() As String = CType(e.Argument, String())
            If tmpArgs Is Nothing Then Exit Sub
            If tmpArgs.Length <> 3 Then Exit Sub
            Dim tmpUrl As String = WebUrl.LoginUrl
            ' Appends a parameter built from a fresh GUID, so no two request URLs repeat. Which of
            ' the two format strings is used depends on whether dha(355292) occurs in the URL.
            ' IndexOf > 0 means a match at position 0 counts as absent.
            If tmpUrl.IndexOf(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355292)) > 0 Then
                tmpUrl &= String.Format(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355298), HttpUtility.UrlEncode(Guid.NewGuid.ToString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355320))))
            Else
                tmpUrl &= String.Format(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355326), HttpUtility.UrlEncode(Guid.NewGuid.ToString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355348))))
            End If
            Dim tmpArgsUrl As New UrlArgs(tmpUrl)
            Dim tmpIndex As Integer = RandomIndex
            ' The plaintext joins user, password and the local MAC address with two separators.
            ' All three are sent only in encrypted form.
            Dim tmpParams As String = tmpArgs(0) & HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355354) & tmpArgs(1) & HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355360) & Common.GetMacAddress()
            ' One random table entry serves as both key and IV. For example, with index 7,
            ' CryptKeys()(7) encrypts the payload and "7" fills placeholder {0}, so the receiver
            ' can tell which entry was used.
            Dim tmpCrypto As String = EncryptDES(tmpParams, CryptKeys()(tmpIndex), CryptKeys()(tmpIndex))
            ' ParaUrl is used as a composite format string. Its placeholders take the key index,
            ' the URL-encoded ciphertext and the remember flag. The result becomes the request
            ' body, not the URL.
            Dim tmpCrypURL As String = String.Format(tmpArgsUrl.ParaUrl, tmpIndex, HttpUtility.UrlEncode(tmpCrypto), tmpArgs(2))
            Dim tmpByteArray As Byte() = Encoding.UTF8.GetBytes(tmpCrypURL)
            Dim tmpRequest As HttpWebRequest = Nothing
            Dim tmpResponse As HttpWebResponse = Nothing
            Dim tmpStream As Stream = Nothing
            Dim tmpResponseStream As Stream = Nothing
            tmpRequest = CType(WebRequest.Create(tmpArgsUrl.MainUrl), HttpWebRequest)
            tmpRequest.KeepAlive = False
            tmpRequest.ContentType = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355366)
            ' ContentLength must equal the byte count written below, and it has to be set before
            ' GetRequestStream is called.
            tmpRequest.ContentLength = tmpByteArray.Length
            tmpRequest.Timeout = 10000
            tmpRequest.Method = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355436)
            ' A new container per login keeps cookies from an earlier session out of this
            ' response. ParseResult reads the fresh cookies from it when the login succeeds.
            m_CookieContainer = New CookieContainer
            tmpRequest.CookieContainer = m_CookieContainer
            tmpStream = tmpRequest.GetRequestStream
            tmpStream.Write(tmpByteArray, 0, tmpByteArray.Length)
            tmpStream.Close()
            tmpResponse = CType(tmpRequest.GetResponse, HttpWebResponse)
            tmpResponseStream = tmpResponse.GetResponseStream()
            Dim tmpTotalBytes As Integer = 0
            Dim tmpByteList As New List(Of Byte)
            Do
                Dim tmpReceiveBytes(5011) As Byte
                tmpTotalBytes = tmpResponseStream.Read(tmpReceiveBytes, 0, tmpReceiveBytes.Length)
                For tmpLen As Integer = 0 To tmpTotalBytes - 1
                    tmpByteList.Add(tmpReceiveBytes(tmpLen))
                Next
                System.Windows.Forms.Application.DoEvents()
            Loop While tmpTotalBytes > 0
            tmpResponseStream.Close()
            ' Clears immediately before parsing, so no profile data from a previous user is mixed
            ' with the new response.
            ClearUserInfo()
            ParseResult(Encoding.UTF8.GetString(tmpByteList.ToArray))
            ' The record is saved only when both account and uid are non-empty. The account comes
            ' from CheckLogin, because this method does not assign it.
            If m_UserAccount.Length > 0 AndAlso m_Uid.Length > 0 Then
                SaveLoginInfo(m_UserAccount, m_Uid)
            End If
        Catch ex As Exception
            ' Any network or parsing failure is logged and swallowed. LoginEvent is still raised,
            ' so listeners must read IsLogin, ReturnCode and ErrorMsg to learn the outcome.
            Common.LogException(ex.ToString)
        End Try
    End Sub

    Private Sub LoginWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        ' Raised after success, failure, exception and cancellation alike.
        RaiseEvent LoginEvent(Me, New EventArgs)
    End Sub
    Private Sub LogoutWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        ' The request and all local cleanup run only when
        ' HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.ymmKNuOGi(4296) returns True.
        If HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.ymmKNuOGi(4296) Then
            Try
                Dim tmpUrl As String = WebUrl.LogoutUrl
                If tmpUrl.IndexOf(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355448)) > 0 Then
                    tmpUrl &= String.Format(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355454), HttpUtility.UrlEncode(Guid.NewGuid.ToString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355476))))
                Else
                    tmpUrl &= String.Format(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355482), HttpUtility.UrlEncode(Guid.NewGuid.ToString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355504))))
                End If
                Dim tmpArgsUrl As New UrlArgs(tmpUrl)
                Dim tmpToken As Integer = RandomIndex
                ' The only encrypted payload is the uid, and this format string has two
                ' placeholders: key index and ciphertext.
                Dim tmpParams As String = m_Uid
                Dim tmpCrypto As String = EncryptDES(tmpParams, CryptKeys()(tmpToken), CryptKeys()(tmpToken))
                Dim tmpString As String = String.Format(tmpArgsUrl.ParaUrl, tmpToken, HttpUtility.UrlEncode(tmpCrypto))
                Dim tmpArray As Byte() = Encoding.UTF8.GetBytes(tmpString)
                Dim tmpRequest As HttpWebRequest = Nothing
                Dim tmpResponse As HttpWebResponse = Nothing
                Dim tmpStream As Stream = Nothing
                Dim tmpResponseStream As Stream = Nothing
                tmpRequest = CType(WebRequest.Create(tmpArgsUrl.MainUrl), HttpWebRequest)
                tmpRequest.KeepAlive = False
                tmpRequest.ContentType = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355510)
                tmpRequest.ContentLength = tmpArray.Length
                tmpRequest.Timeout = 5000
                tmpRequest.Method = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355580)
                ' Reuses the container from the last login or user-info request, so that session's
                ' cookies go with the logout.
                tmpRequest.CookieContainer = m_CookieContainer
                tmpStream = tmpRequest.GetRequestStream
                tmpStream.Write(tmpArray, 0, tmpArray.Length)
                tmpStream.Close()
                tmpResponse = CType(tmpRequest.GetResponse, HttpWebResponse)
                tmpResponseStream = tmpResponse.GetResponseStream
                Dim tmpTotalBytes As Integer = 0
                Dim tmpByteList As New List(Of Byte)
                Do
                    Dim tmpReceiveBytes(5011) As Byte
                    tmpTotalBytes = tmpResponseStream.Read(tmpReceiveBytes, 0, tmpReceiveBytes.Length)
                    For tmpLen As Integer = 0 To tmpTotalBytes - 1
                        tmpByteList.Add(tmpReceiveBytes(tmpLen))
                    Next
                    System.Windows.Forms.Application.DoEvents()
                Loop While tmpTotalBytes > 0
                tmpResponseStream.Close()
                ' Local state is cleared only after the server replies. If the request throws, the
                ' user stays logged in locally, yet LogoutEvent is still raised.
                ClearUserInfo()
                ' Removing the INI record and the uid cookie means the next CheckLogin finds no
                ' identity to restore.
                DeleteLoginInfo()
                quameVik.CookieApi.ClearCookie(m_UidCookieName)
            Catch ex As Exception
            End Try
        End If
    End Sub
    Private Sub LogoutWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        RaiseEvent LogoutEvent(Me, New EventArgs)
    End Sub
    Private Sub UserInfoWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        If HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.ymmKNuOGi(4300) Then Exit Sub
        Try
            Dim tmpUrl As String = WebUrl.UserInfoUrl
            If tmpUrl.IndexOf(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355592)) > 0 Then
                tmpUrl &= String.Format(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355598), HttpUtility.UrlEncode(Guid.NewGuid.ToString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355620))))
            Else
                tmpUrl &= String.Format(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355626), HttpUtility.UrlEncode(Guid.NewGuid.ToString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355648))))
            End If
            Dim tmpArgsUrl As New UrlArgs(tmpUrl)
            ' Unlike login, logout and score requests, the uid is sent here as plain form text
            ' without encryption.
            Dim tmpParams As String = String.Format(tmpArgsUrl.ParaUrl, m_Uid)
            Dim tmpByteArray As Byte() = Encoding.UTF8.GetBytes(tmpParams)
            Dim tmpRequest As HttpWebRequest = Nothing
            Dim tmpResponse As HttpWebResponse = Nothing
            Dim tmpStream As Stream = Nothing
            Dim tmpResponseStream As Stream = Nothing
            tmpRequest = CType(WebRequest.Create(tmpArgsUrl.MainUrl), HttpWebRequest)
            tmpRequest.KeepAlive = False
            tmpRequest.ContentType = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355654)
            tmpRequest.ContentLength = tmpByteArray.Length
            tmpRequest.Timeout = 10000
            tmpRequest.Method = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355724)
            ' A new container is assigned here too, replacing the one from login. A later logout
            ' will send only the cookies from this request.
            m_CookieContainer = New CookieContainer
            tmpRequest.CookieContainer = m_CookieContainer
            tmpStream = tmpRequest.GetRequestStream
            tmpStream.Write(tmpByteArray, 0, tmpByteArray.Length)
            tmpStream.Close()
            tmpResponse = CType(tmpRequest.GetResponse, HttpWebResponse)
            tmpResponseStream = tmpResponse.GetResponseStream
            Dim tmpTotalBytes As Integer = 0
            Dim tmpByteList As New List(Of Byte)
            Do
                Dim tmpReceiveBytes(5011) As Byte
                tmpTotalBytes = tmpResponseStream.Read(tmpReceiveBytes, 0, tmpReceiveBytes.Length)
                For tmpLen As Integer = 0 To tmpTotalBytes - 1
                    tmpByteList.Add(tmpReceiveBytes(tmpLen))
                Next
                System.Windows.Forms.Application.DoEvents()
            Loop While tmpTotalBytes > 0
            tmpResponseStream.Close()
            ClearUserInfo()
            ' The grade of the previous score is taken before parsing. This works because
            ' ClearUserInfo leaves m_Score untouched.
            Dim tmpCurrent As Integer = CInt(Math.Floor(GradeHelper.CacGrade(m_Score)))
            Dim tmpScore As Integer = m_Score
            ParseResult(Encoding.UTF8.GetString(tmpByteList.ToArray))
            Dim tmpGrade As Integer = CInt(Math.Floor(GradeHelper.CacGrade(m_Score)))
            ' The comparison uses whole grades. For example, if CacGrade gives 2.7 before and 3.1
            ' after, the floors are 2 and 3, so GradeUp is set. A previous score of 0, as on the
            ' first fetch, never counts as a grade up.
            If tmpScore > 0 AndAlso tmpGrade > tmpCurrent Then
                m_GradeUp = True
            Else
                m_GradeUp = False
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub UserInfoWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        ' Runs on the thread that started the worker. ShowGradeUpTips still marshals to the main
        ' form itself when needed.
        If m_GradeUp Then
            ShowGradeUpTips()
        End If
        ' After a profile fetch, a confirmed login raises AddScoreEvent as a score refresh.
        ' Otherwise LoginEvent is raised, so CheckLogin callers learn of a failed restore.
        If IsLogin Then
            RaiseEvent AddScoreEvent(Me, New EventArgs)
        Else
            RaiseEvent LoginEvent(Me, New EventArgs)
        End If
    End Sub
    Private Sub ShowGradeUpTips()
        ' m_Application must be a MainForm. When called off the UI thread, the method re-enters
        ' itself through Invoke and shows the tip on the form's thread.
        Dim form As MainForm = CType(m_Application, MainForm)
        If form.InvokeRequired Then
            form.Invoke(New ThreadStart(AddressOf ShowGradeUpTips))
        Else
            TipsForm.Instanse().ShowForm(m_Application.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355736)))
        End If
    End Sub

    Private Sub AddScoreWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        ' The score request is skipped when
        ' HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.ymmKNuOGi(4304) returns True.
        If HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.ymmKNuOGi(4304) Then Exit Sub
        Try
            Dim tmpAddScoreUrl As String = WebUrl.ScoreAddUrl
            If tmpAddScoreUrl.IndexOf(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355812)) > 0 Then
                tmpAddScoreUrl &= String.Format(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355818), HttpUtility.UrlEncode(Guid.NewGuid.ToString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355840))))
            Else
                tmpAddScoreUrl &= String.Format(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355846), HttpUtility.UrlEncode(Guid.NewGuid.ToString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355868))))
            End If
            Dim tmpArgsUrl As New UrlArgs(tmpAddScoreUrl)
            Dim tmpIndex As Integer = RandomIndex
            ' e.Argument is indexed late-bound as the two-string array from AddScore. The payload
            ' is uid, a separator, the action number, ChrW(1) and the description.
            Dim tmpParam As String = CStr(m_Uid & HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355874) & e.Argument(0) & ChrW(1) & e.Argument(1))
            ' Uses the separate ScoreCryptKeys table, with the same random index serving as key,
            ' IV and placeholder {0}.
            Dim tmpCrypt As String = EncryptDES(tmpParam, ScoreCryptKeys()(tmpIndex), ScoreCryptKeys()(tmpIndex))
            Dim tmpMainUrl As String = String.Format(tmpArgsUrl.ParaUrl, tmpIndex, HttpUtility.UrlEncode(tmpCrypt))
            Dim tmpByteArray As Byte() = Encoding.UTF8.GetBytes(tmpMainUrl)
            Dim tmpRequest As HttpWebRequest = Nothing
            Dim tmpResponse As HttpWebResponse = Nothing
            Dim tmpStream As Stream = Nothing
            Dim tmpResponseStream As Stream = Nothing
            ' No cookie container is attached, so this request carries no session cookies.
            tmpRequest = CType(WebRequest.Create(tmpArgsUrl.MainUrl), HttpWebRequest)
            tmpRequest.KeepAlive = False
            tmpRequest.ContentType = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355880)
            tmpRequest.ContentLength = tmpByteArray.Length
            tmpRequest.Timeout = 10000
            tmpRequest.Method = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355950)
            tmpStream = tmpRequest.GetRequestStream
            tmpStream.Write(tmpByteArray, 0, tmpByteArray.Length)
            tmpStream.Close()
            tmpResponse = CType(tmpRequest.GetResponse, HttpWebResponse)
            tmpResponseStream = tmpResponse.GetResponseStream
            Dim tmpTotalBytes As Integer = 0
            Dim tmpByteList As New List(Of Byte)
            Do
                Dim tmpReceiveBytes(5011) As Byte
                tmpTotalBytes = tmpResponseStream.Read(tmpReceiveBytes, 0, tmpReceiveBytes.Length)
                For tmpLen As Integer = 0 To tmpTotalBytes - 1
                    tmpByteList.Add(tmpReceiveBytes(tmpLen))
                Next
                System.Windows.Forms.Application.DoEvents()
            Loop While tmpTotalBytes > 0
            tmpResponseStream.Close()
            Dim tmpString As String = Encoding.UTF8.GetString(tmpByteList.ToArray) & ""
            ' The trimmed reply is compared with four fixed strings. Only the first starts a
            ' profile refresh; the other three and any other reply change nothing.
            Select Case tmpString.Trim
                Case HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355962)
                    ' This starts the user-info worker. Listeners may therefore get AddScoreEvent
                    ' twice: once from this worker's completion and again after the refresh if the
                    ' user is still logged in.
                    GetUserInfo()
                Case HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355968)
                Case HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355976)
                Case HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355984)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub AddScoreWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        ' Raised whether or not the server accepted the change and whether or not the request
        ' threw.
        RaiseEvent AddScoreEvent(Me, New EventArgs)
    End Sub
#End Region
#Region "私有加密方法"
    ''' <summary>
    ''' Builds a new ten-entry array on every access. Its indexes 0 to 9 match the range of
    ''' RandomIndex.
    ''' </summary>
    Private ReadOnly Property CryptKeys() As String()
        Get
            Dim tmpStrings() As String = Nothing
            If Not HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.ymmKNuOGi(4308) Then
                tmpStrings = New String(9) {}
                tmpStrings(0) = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(355992)
                tmpStrings(1) = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356012)
                tmpStrings(2) = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356032)
                tmpStrings(3) = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356052)
                tmpStrings(4) = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356072)
            End If
            tmpStrings(5) = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356092)
            tmpStrings(6) = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356112)
            tmpStrings(7) = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356132)
            tmpStrings(8) = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356152)
            tmpStrings(9) = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356172)
            Return tmpStrings
        End Get
    End Property
    ''' <summary>
    ''' A second, separate table with the same shape, used only for score requests.
    ''' </summary>
    Private ReadOnly Property ScoreCryptKeys() As String()
        Get
            Dim tmpStrings() As String = Nothing
            If Not HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.ymmKNuOGi(4312) Then
                tmpStrings = New String(9) {}
                tmpStrings(0) = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356192)
                tmpStrings(1) = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356212)
                tmpStrings(2) = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356232)
                tmpStrings(3) = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356252)
                tmpStrings(4) = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356272)
            End If
            tmpStrings(5) = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356292)
            tmpStrings(6) = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356312)
            tmpStrings(7) = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356332)
            tmpStrings(8) = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356352)
            tmpStrings(9) = HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356372)
            Return tmpStrings
        End Get
    End Property
    Private ReadOnly Property RandomIndex() As Integer
        Get
            ' Next(10) returns 0 to 9 inclusive. A new Random is created on each call, seeded from
            ' the clock.
            Return New Random().Next(10)
        End Get
    End Property
    Private Function EncryptDES(ByVal strInput As String, ByVal strKey As String, ByVal strIV As String) As String
        Dim strResult As String = Nothing
        Try
            ' The key is forced to 8 characters: "abc" is padded to "abc" plus five spaces, and
            ' "abcdefghij" is cut to "abcdefgh". The IV is not adjusted this way.
            Dim tmpByteKey As Byte() = Encoding.UTF8.GetBytes(strKey.PadRight(8).Substring(0, 8))
            Dim tmpInput As Byte() = Nothing
            Dim tmpIV As Byte() = Nothing
            tmpIV = Encoding.UTF8.GetBytes(strIV)
            tmpInput = Encoding.UTF8.GetBytes(strInput)
            Dim tmpByteDES As New DESCryptoServiceProvider
            Dim tmpStream As New MemoryStream
            ' DESCryptoServiceProvider defaults to CBC mode with PKCS7 padding, so the output
            ' length is rounded up to a multiple of 8 bytes before Base64 encoding.
            Dim tmpCryptoStream As New CryptoStream(tmpStream, tmpByteDES.CreateEncryptor(tmpByteKey, tmpIV), CryptoStreamMode.Write)
            tmpCryptoStream.Write(tmpInput, 0, tmpInput.Length)
            tmpCryptoStream.FlushFinalBlock()
            strResult = Convert.ToBase64String(tmpStream.ToArray)
        Catch ex As Exception
            ' On any exception, including a key or IV whose UTF-8 form is not 8 bytes, the input
            ' is returned unchanged instead of ciphertext.
            strResult = strInput
        End Try
        Return strResult
    End Function
    Private Function DecryptDES(ByVal strInput As String, ByVal strKey As String, ByVal strIV As String) As String
        Dim strResult As String = Nothing
        Try
            Dim tmpByteKey As Byte() = Encoding.UTF8.GetBytes(strKey.PadRight(8).Substring(0, 8))
            Dim tmpInput As Byte()
            Dim tmpIV As Byte() = Nothing
            tmpIV = Encoding.UTF8.GetBytes(strIV)
            ' Invalid Base64, a wrong key or bad padding all land in the Catch, which returns the
            ' input text unchanged.
            tmpInput = Convert.FromBase64String(strInput)
            Dim tmpByteDES As New DESCryptoServiceProvider
            Dim tmpStream As New MemoryStream
            Dim tmpCryptoStream As New CryptoStream(tmpStream, tmpByteDES.CreateDecryptor(tmpByteKey, tmpIV), CryptoStreamMode.Write)
            tmpCryptoStream.Write(tmpInput, 0, tmpInput.Length)
            tmpCryptoStream.FlushFinalBlock()
            strResult = Encoding.UTF8.GetString(tmpStream.ToArray)
        Catch ex As Exception
            strResult = strInput
        End Try
        Return strResult
    End Function
    Private Sub LoadLoginInfo(ByRef strAccount As String, ByRef strUid As String)
        If HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.ymmKNuOGi(4316) Then Return
        ' The stored record is DES-encrypted with m_CryptKey. It must decrypt to exactly three
        ' ';'-separated fields: account, uid and expiry.
        Dim tmpValue As String = IniClass.GetIniSectionKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356392), HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356410), Folder.ConfigIniFile)
        If tmpValue.Length = 0 Then Return
        Dim tmpDecrypt As String = DecryptDES(tmpValue, m_CryptKey, m_CryptKey)
        Dim tmpArgs() As String = tmpDecrypt.Split(New Char() {";"c}, StringSplitOptions.RemoveEmptyEntries)
        If tmpArgs Is Nothing Then Return
        ' Undecryptable text comes back unchanged from DecryptDES and is normally rejected here by
        ' the field count.
        If tmpArgs.Length <> 3 Then Return
        Dim tmpExpires As Date = Date.MinValue
        Date.TryParse(tmpArgs(2), tmpExpires)
        ' An expiry that does not parse leaves Date.MinValue and is rejected.
        If Date.Compare(tmpExpires, Date.MinValue) = 0 Then Return
        ' Days truncates toward zero, so a record that expired less than a day ago still passes.
        ' For example, an expiry 10 hours in the past gives -10 hours, whose Days is 0, so it is
        ' accepted.
        If tmpExpires.Subtract(Now).Days < 0 Then Return
        strAccount = tmpArgs(0)
        strUid = tmpArgs(1)
    End Sub
    Private Sub SaveLoginInfo(ByVal strAccount As String, ByVal strUid As String)
        ' Nothing is written unless HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.ymmKNuOGi(4320)
        ' returns True.
        If Not HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.ymmKNuOGi(4320) Then Return
        Dim tmpCrypto As String
        ' The expiry is always reset to 14 days from now on each save, so every successful restore
        ' or login extends the record.
        tmpCrypto = strAccount & HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356420) & strUid & HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356426) & Now.AddDays(14).ToString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356432))
        tmpCrypto = EncryptDES(tmpCrypto, m_CryptKey, m_CryptKey)
        IniClass.SetIniSectionKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356456), HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356474), tmpCrypto, Folder.ConfigIniFile)
    End Sub
    Private Sub DeleteLoginInfo()
        ' After this, CheckLogin can restore an identity only from cookies.
        IniClass.DeleteSectionKey(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356484), HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(356502), Folder.ConfigIniFile)
    End Sub
#End Region
#Region "Dispose"
    ''' <summary>
    ''' Each worker is asked to cancel and then disposed without waiting. Exceptions during this are
    ''' ignored.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            If m_LoginWorker IsNot Nothing Then
                If m_LoginWorker.IsBusy Then
                    m_LoginWorker.CancelAsync()
                End If
                m_LoginWorker.Dispose()
            End If
            If m_LogoutWorker IsNot Nothing Then
                If m_LogoutWorker.IsBusy Then m_LogoutWorker.CancelAsync()
                m_LogoutWorker.Dispose()
            End If
            If m_UserInfoWorker IsNot Nothing Then
                If m_UserInfoWorker.IsBusy Then m_UserInfoWorker.CancelAsync()
                m_UserInfoWorker.Dispose()
            End If
            If m_AddScoreWorker IsNot Nothing Then
                If m_AddScoreWorker.IsBusy Then m_AddScoreWorker.CancelAsync()
                m_AddScoreWorker.Dispose()
            End If
        Catch ex As Exception
        End Try
        GC.SuppressFinalize(Me)
    End Sub
#End Region
End Class
End Namespace
