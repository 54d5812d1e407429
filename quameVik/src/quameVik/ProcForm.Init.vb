' Starts the tray process: the constructor picks a UI culture, builds the form, wires plugins and
' downloads, shows a splash screen, publishes itself as the shared instance, sets cookies, hooks
' global exception handlers, handles a package path from the command line and any pending import,
' then creates the main form. Later, WndProc takes strings sent by another process and either
' brings the main form forward or hands the string to ProcessAutoInstallArgs. DownloadCompleted
' feeds finished music downloads into the folder song list.
Imports System.Globalization
Imports System.IO
Imports System.Threading
Imports Welmero.CoreFoundation
Imports Welmero.Components


Namespace quameVik
Partial Public Class ProcForm
    Inherits Welmero.Components.tbBaseGuiForm

#Region "Message Code"

    Private IsFormClosing As Boolean = False
    Private AutoClose As Boolean = False

#End Region

    Private CheckUpdateTime As DateTime '//检查最新版时间
    ''' <summary>
    ''' Set only inside the constructor, so Instance returns Nothing until a ProcForm has reached
    ''' that assignment.
    ''' </summary>
    Private Shared ProcInstance As ProcForm = Nothing '//当前实例

    Private UpdateFilePath As String = ""
    Private UpdateFileName As String = ""
    Private UpdateForm As LiveUpdateForm = Nothing
    Private UpgradeTime As DateTime = DateTime.MinValue
    Private UpgradeVersion As String = ""
    Private ProgressValue As Double = 0
    ''' <summary>
    ''' Starts as the string "-1", produced by CStr.
    ''' </summary>
    Private UpgradeStatus As String = CStr(-1)
    Private CheckUpdateThread As Thread = Nothing
    Private CheckCount As Integer = 1
    Private IsCheckUpdate As Boolean = False
    Private IsDownloadingUpdate As Boolean = False

#Region "CreateMethods"

    ''' <summary>
    ''' 获取实例
    ''' </summary>
    Public Shared Function Instance() As ProcForm
        Return ProcInstance
    End Function

    ''' <summary>
    ''' 构造函数
    ''' </summary>
    Public Sub New()
        MyBase.New()

        ' The ini language wins when it is non-empty and a valid culture name. An unknown name
        ' throws, the empty Catch swallows it, and the current culture stays in place.
        Dim culture As CultureInfo = CultureInfo.CurrentCulture
        Dim langName As String = IniSetting.GetLanguage()
        If Len(langName) > 0 Then
            Try
                culture = New CultureInfo(langName)
            Catch ex As Exception
            End Try
        End If
        ' Language and CultureName are set before InitLang and SetInterface, which read them
        ' further down.
        Language = Welmero.CoreFoundation.LanguageInterface.Instance(culture)
        Welmero.CoreFoundation.Common.CultureName = Language.CurrentLanguage.LangName

        '//初始化界面
        InitializeComponent()

        ' Shrinks the form itself to one pixel, and the notify icon assigned next is the visible
        ' part of this form.
        Me.Size = New Size(1, 1)
        Me.mNotifyIcon.Icon = My.Resources.quameVik
        InitModule()

        Me.SplashForm = New SplashForm()
        Me.SplashForm.StartPosition = FormStartPosition.CenterScreen
        SetSplashInfo(Me.SplashForm, "")
        Me.SplashForm.Show()
        ' Lets the splash paint before the long synchronous steps that follow on the UI thread.
        Application.DoEvents()

        CheckUpdateTime = DateTime.Now

        ' This must come before the import step, which reaches the splash through
        ' ProcForm.Instance().
        ProcInstance = Me

        '//初始化系统信息
        InitLang(Me.tsmiSelectLang)

        '//初始化界面信息
        SetInterface()

        '//设置配置文件
        SetAppConfig(AuthIniSetting.GetInstance())

        '//添加cookie
        CookieApi.SetCookie(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(70732), My.Application.Info.Version.ToString(3), DateTime.Now.AddDays(2))
        CookieApi.SetCookie(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(70754), GetDeviceId(), DateTime.Now.AddDays(14))

        '//设置官网首页语言
        Dim currentLanguage As String = Language.CurrentLanguage.LangName
        CookieApi.SetCookie(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(70764), currentLanguage, Now.AddDays(7))

        ' Removing before adding keeps exactly one subscription on these shared events, even if
        ' the constructor runs again.
        RemoveHandler Application.ThreadException, AddressOf OnThreadException
        AddHandler Application.ThreadException, AddressOf OnThreadException
        RemoveHandler AppDomain.CurrentDomain.UnhandledException, AddressOf OnUnhandlerException
        AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf OnUnhandlerException

        '//检查是否安装更新包
        If My.Application.CommandLineArgs.Count > 0 Then
            ' Only the first argument is used. It is passed with True here, while paths that
            ' arrive later through WndProc pass False.
            Dim FilePath As String = My.Application.CommandLineArgs(0)
            ProcessAutoInstallArgs(FilePath, True)
        End If

        '检测重复导入
        If CheckImport.CheckDB() Then
            SetSplashInfo(ProcForm.Instance().SplashForm, TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(70776))
            CheckImport.Import()
        End If

        Dim Time As DateTime = Now
        InitMainForm()
        CorrectionIPAIconRegistry()
        DesktopLink.ModifyShutcut(-1)
    End Sub

#End Region

    ''' <summary>
    ''' 初始化组件
    ''' </summary>
    Private Sub InitModule()
        '//添加包安装器
        Welmero.Components.tbPlugins.PackageReader = New ApplePackageReader()

        ' The manager must be assigned before the DownloadItemCompleted subscription below, which
        ' reads it.
        Welmero.Components.tbPlugins.DownloadManager = Common.DownloadManager()

        Dim mPlayer As New PluginPlayer(Nothing)

        AddHandler Welmero.Components.tbPlugins.DownloadManager.DownloadItemCompleted, AddressOf DownloadCompleted

        '//创建目录结构
        Welmero.CoreFoundation.Folder.CheckFolder()

        '//实例更新程序
        CoreUpdateHelper.Instance()
    End Sub


    Private Sub DownloadCompleted(sender As System.Object, e As Welmero.CoreFoundation.MultiThreadDownloadCompletedEventArgs)
        Dim item = CType(sender, MultiThreadDownloadItem)
        Welmero.CoreFoundation.Common.Log(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(70824) & item.ItemInfo.FilePath)

        ' Cancelled or partial downloads stop here; for example, 500 of 1000 bytes received exits.
        ' A zero-size resource with nothing received passes this test and is stopped by the next
        ' one.
        If e.Cancel OrElse e.ReceiveSize < e.ResourceSize Then
            Exit Sub
        End If

        If e.ResourceSize <= 0 Then
            Exit Sub
        End If

        '//刷新歌曲信息
        If item.ItemInfo.Class = ResourceClass.Music Then
            Welmero.CoreFoundation.Common.Log(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(70868) & item.ItemInfo.FilePath)

            ' The song is appended to the FolderInfo of the file's own directory, marked Creating,
            ' and handed to MusicManage. The path used here is e.FilePath, while the log above
            ' uses the item's path.
            Dim FolderName As String = Path.GetDirectoryName(e.FilePath)
            Dim [Operator] As MusicManage = Welmero.CoreFoundation.MusicManage.Instance()

            Dim FolderInfo As FolderInfo = Welmero.CoreFoundation.Folder.GetFolder(FolderName)
            Dim SongList As New List(Of String)
            SongList.Add(e.FilePath)

            FolderInfo.SongList.AddRange(SongList)
            FolderInfo.MonitorState = Welmero.CoreFoundation.MonitorState.Creating

            [Operator].UpdateFolderInfo(FolderInfo)
        End If
    End Sub

    ''' <summary>
    ''' 更新语言
    ''' </summary>
    Protected Overrides Sub SetInterface()
        ' The base texts are set first. Four menu items then get a second string appended to their
        ' localized text, and tsmiOpen gets none.
        MyBase.SetInterface()

        Me.tsmiOpen.Text = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(70916))
        Me.tsmiCheckUpdate.Text = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(70948)) + TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(70994)
        Me.tsmiSetting.Text = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(71006)) + TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(71044)
        Me.tsmiSelectLang.Text = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(71056)) + TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(71100)
        Me.tsmiExist.Text = Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(71112)) + TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(71172)
    End Sub

    ''' <summary>
    ''' 系统消息
    ''' </summary>
    ''' <param name="m"></param>
    Protected Overrides Sub WndProc(ByRef m As Message)

        ' Message 74 is WM_COPYDATA. Only copy-data carrying this exact WParam is handled, and
        ' every message still reaches MyBase.WndProc below.
        If m.Msg = 74 AndAlso CInt(m.WParam) = 61728 Then
            Dim myStruct As New CopyDataStruct
            Dim structType As Type = myStruct.GetType()
            myStruct = CType(m.GetLParam(structType), CopyDataStruct)

            ' The sender's string is unmarshaled from lpData. One fixed value means "show the main
            ' form", and anything else is treated as a package path.
            Dim FilePath As String = myStruct.lpData

            If FilePath = TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(71184) Then
                ShowMainForm()
            Else
                Dim frmMain As MainForm = Nothing
                For Each frm As Form In Application.OpenForms
                    If TypeOf frm Is MainForm Then
                        frmMain = CType(frm, MainForm)
                        Exit For
                    End If
                Next

                ProcessAutoInstallArgs(FilePath, False)
            End If
        End If

        MyBase.WndProc(m)

    End Sub

    ''' <summary>
    ''' 显示界面
    ''' </summary>
    Private Sub ShowMainForm()
        Try
            ' Only the first MainForm found is shown. A minimized one is restored before Activate
            ' so it actually comes forward, and any exception is ignored.
            For Each form As Form In Application.OpenForms

                If TypeOf form Is MainForm Then

                    form.Show()

                    If form.WindowState = FormWindowState.Minimized Then

                        form.WindowState = FormWindowState.Normal

                    End If

                    form.Activate()

                    Exit For
                End If

            Next
        Catch ex As Exception

        End Try
    End Sub

End Class
End Namespace
