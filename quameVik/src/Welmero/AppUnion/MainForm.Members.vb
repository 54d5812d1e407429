Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.IO
Imports System.Threading
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class MainForm
    Inherits tbBaseGuiForm
    Implements IApplication

    ' Members the other pieces of MainForm call and none of them holds.

    ''' <summary>Follows the title's language text: the program's version.</summary>
    Private Const FORMTEXTSPLIT As String = " V{0}"
    Private Const HTMLPHPSESSIONIDSTRING As String = "PHPSESSID"
    ''' <summary>Tool bar names the start shows: the software update page's and the device pages'.</summary>
    Private Const UpgradeSoftName As String = "UpgradeSoft"
    Private Const DeviceToolBarTitle As String = "Device"
    Private Const DeviceConnectedSettingFileName As String = "DeviceConnected.ini"
    ''' <summary>Name of the tree node that asks for a device while none is connected.</summary>
    Private Const DeviceTipNodeName As String = "DeviceTip"
    ''' <summary>Arguments the package installer is started with when it is found on disk at the start: none.</summary>
    Private Const aTT_FileExist As String = ""

    ''' <summary>Set on the first start (no settings file yet): the file association question waits for the next start.</summary>
    Private ShowRegistrationForm As Boolean
    Private SinaWeiBo As PluginSinaWeiBo
    Private DownloadNewFilePath As String = ""
    Private CurrentUpdatePath As String = ""
    Private Shared mPHPSESSID As String

    Friend WithEvents btnSkinSetting As tbButton
    Friend WithEvents lblLocalIPStr As tbLabel

    Public Sub New()
        MyBase.New()
        ' One dictionary of tool bars under each name the pieces use for it.
        Me.mainToolBars = New Dictionary(Of String, tbMainToolBar)
        Me.Toolbarlist = Me.mainToolBars
        Me.dictToolBars = Me.mainToolBars

        InitializeComponent()

        ' The skin button and the address label are set by SetInterface and InitControls; the
        ' program has no skins to choose and shows no address, so both stay hidden.
        Me.btnSkinSetting = New tbButton()
        Me.btnSkinSetting.Name = "btnSkinSetting"
        Me.btnSkinSetting.Visible = False
        Me.lblLocalIPStr = New tbLabel()
        Me.lblLocalIPStr.Name = "lblLocalIPStr"
        Me.lblLocalIPStr.Visible = False
        Me.Controls.Add(Me.btnSkinSetting)
        Me.Controls.Add(Me.lblLocalIPStr)
        InitDeviceState()
    End Sub

#Region "One object under the names the pieces use"

    ''' <summary>The service container: the pieces read it under several names, so setting it sets them all.</summary>
    Private Property AppServiceContainer() As ServiceContainer
        Get
            Return AppContainer
        End Get
        Set(ByVal value As ServiceContainer)
            AppContainer = value
            ServiceManager = value
            _servicecontainer = value
            pluginServices = value
            mDeviceManager = value
        End Set
    End Property

    Private Property _player() As IPluginPlayer
        Get
            Return playerPlugin
        End Get
        Set(ByVal value As IPluginPlayer)
            playerPlugin = value
        End Set
    End Property

    Private Property _pluginLyrics() As IPluginLyrics
        Get
            Return lyricsPlugin
        End Get
        Set(ByVal value As IPluginLyrics)
            lyricsPlugin = value
            pluginLyrics = value
        End Set
    End Property

    Private Property _loginInfoForm() As tbLoginInfoForm
        Get
            Return frmLogin
        End Get
        Set(ByVal value As tbLoginInfoForm)
            frmLogin = value
        End Set
    End Property

    ''' <summary>
    ''' The services are looked up by the interface they are registered under and by their own
    ''' class (or another interface they implement): a lookup that finds no registration gets the
    ''' first registered service of that type.
    ''' </summary>
    Private Class AppServices
        Inherits ServiceContainer

        Private ReadOnly mServices As New List(Of Object)

        Public Overrides Sub AddService(ByVal serviceType As Type, ByVal serviceInstance As Object, ByVal promote As Boolean)
            MyBase.AddService(serviceType, serviceInstance, promote)
            If serviceInstance IsNot Nothing AndAlso Not mServices.Contains(serviceInstance) Then
                mServices.Add(serviceInstance)
            End If
        End Sub

        Public Overrides Sub RemoveService(ByVal serviceType As Type, ByVal promote As Boolean)
            Dim service As Object = MyBase.GetService(serviceType)
            MyBase.RemoveService(serviceType, promote)
            If service IsNot Nothing Then
                mServices.Remove(service)
            End If
        End Sub

        Public Overrides Function GetService(ByVal serviceType As Type) As Object
            Dim service As Object = MyBase.GetService(serviceType)
            If service Is Nothing AndAlso serviceType IsNot Nothing Then
                For Each registered As Object In mServices
                    If serviceType.IsInstanceOfType(registered) Then
                        Return registered
                    End If
                Next
            End If
            Return service
        End Function
    End Class

    ''' <summary>The page shown in the container now.</summary>
    Private ReadOnly Property ActiveChildForm() As Form
        Get
            For Each ctl As Control In pnlFormContainer.Controls
                If ctl.Visible AndAlso TypeOf ctl Is Form Then
                    Return CType(ctl, Form)
                End If
            Next
            Return Nothing
        End Get
    End Property

    Private ReadOnly Property WelmeroUrl() As String
        Get
            Return WebUrl.ServerHost
        End Get
    End Property

    Private ReadOnly Property RecommendUrl() As String
        Get
            Return WebUrl.MainIntroduceUrl
        End Get
    End Property

#End Region

#Region "Start"

    ''' <summary>Registers the services, the plugins and the window's own handlers (called by InitControls before the pages come).</summary>
    Private Sub InitializeHandles()
        RemoveHandler tvwMain.SelectedIndexChanged, AddressOf tvTree_SelectedIndexChanged
        AddHandler tvwMain.SelectedIndexChanged, AddressOf tvTree_SelectedIndexChanged
        RemoveHandler tvwMain.SelectedIndexChanged, AddressOf LocalMedia_NodeMouseClick
        AddHandler tvwMain.SelectedIndexChanged, AddressOf LocalMedia_NodeMouseClick

        AddHandler Me.Shown, AddressOf DeviceService_DeviceConnected
        AddHandler Me.FormClosing, AddressOf MainForm_FormClosing
        AddHandler Me.FormClosed, AddressOf frmMain_FormClosed
        AddHandler pnlFormContainer.Resize, AddressOf MainForm_BeforeRegionChange
        AddHandler btn_normal.Click, AddressOf btn_normal_Click
        AddHandler tlMainPanel.MouseDown, AddressOf tlMainPanel_MouseDown
        AddHandler tlMainPanel.MouseMove, AddressOf tlMainPanel_MouseMove
        AddHandler tlMainPanel.MouseUp, AddressOf tlMainPanel_MouseUp
        AddHandler tmrTimer.Tick, AddressOf WorkTimer
        AddHandler tmrUpgrade.Tick, AddressOf AnimateCheckingIcon

        ' The tray icon and its menu.
        AddHandler mNotefyIcon.DoubleClick, AddressOf initMainWindow
        AddHandler mNotefyIcon.BalloonTipClosed, AddressOf MySysNotifyIcon_BalloonTipClosed
        AddHandler tsmiOpen.Click, AddressOf initMainWindow
        AddHandler tsmiSetting.Click, AddressOf frmsetting_Load
        AddHandler tsmiCheckUpdate.Click, AddressOf tsCheckUpdate_Click
        AddHandler tsmiPrev.Click, AddressOf tbPlayer_PrevVideo
        AddHandler tsmiExist.Click, AddressOf tsmiExit_Click

        AddHandler tbLogin.RegisterClick, AddressOf tbDevice_RegisterClick
    End Sub

    ''' <summary>The player bar's events that go to the player, radio and lyrics plugins.</summary>
    Private Sub InitializePluginEvents()
        AddHandler tbPlayer.Prev, AddressOf tbPlayer_PrevVideo
        AddHandler tbPlayer.Next, AddressOf tbPlayer_NextVideo
        AddHandler tbPlayer.PlayModeChanged, AddressOf tbPlayer_PlayMode
        AddHandler tbPlayer.LrcChecked, AddressOf tbPlayer_Lrc
        AddHandler tbPlayer.VoiceValueChanged, AddressOf tbPlayer_VoiceChanged
    End Sub

    ''' <summary>Creates the player, lyrics, radio and micro-blog plugins and hands them to every name that holds them.</summary>
    Private Sub InitializeAppPlugins()
        InitPlayManager()
        Me.IPlayerPlugin = Me.playerPlugin
        Me.pluginPlayer = Me.playerPlugin
        InitializePlayer()
        InitRadioManager()
        Me.pluginRadio = Me.radioPlugin
        InitSinaWeiBo()
        Me.pluginWeiBo = Me.weiBoPlugin
    End Sub

    ''' <summary>The colour and the narrowest width of the tree's splitter.</summary>
    Private Sub InitializeSkin()
        Me.mouseFocusColor = Color.FromArgb(22, 74, 160)
        Me.tlmWidth = 150
    End Sub

    ''' <summary>The links of the title bar: their pages and their places.</summary>
    Private Sub InitializeLinkPanel()
        AddHandler lblWelmeRoWeiBo.LinkClicked, AddressOf LinkWeiBo
        AddHandler llblWeiBo.LinkClicked, AddressOf SinaWeiBo_LinkClicked
        AddHandler lblAboutUs.LinkClicked, AddressOf LinkRecommend
        lblWeiBo_SizeChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>The first start (no settings file yet) makes the program's folders and leaves the file association question for the next start.</summary>
    Private Sub InitFistInstall()
        ShowRegistrationForm = Not File.Exists(Folder.ConfigIniFile)
        If ShowRegistrationForm Then
            Folder.CheckFolder()
        End If
    End Sub

    Private Sub CheckRunAsAdmin()
        Try
            Dim principal As New System.Security.Principal.WindowsPrincipal(System.Security.Principal.WindowsIdentity.GetCurrent())
            If Not principal.IsInRole(System.Security.Principal.WindowsBuiltInRole.Administrator) Then
                Common.Log("MainForm: not run as administrator, the package icon association is left as it is")
            End If
        Catch ex As Exception
            Common.Log(ex.ToString())
        End Try
    End Sub

    ''' <summary>The splash goes (fading out when asked) and the main window's tree shows.</summary>
    Private Sub CloseSplash(ByVal splash As Form, ByVal isFade As Boolean, ByVal status As String)
        If splash IsNot Nothing AndAlso Not splash.IsDisposed Then
            If isFade AndAlso splash.Visible Then
                For splashFadeCount = 10 To 1 Step -1
                    splash.Opacity = splashFadeCount / 10
                    Application.DoEvents()
                    Thread.Sleep(20)
                Next
            End If
            splash.Close()
            splash.Dispose()
        End If
        If Not String.IsNullOrEmpty(status) Then
            SetStatusText(status)
        End If
        Me.tvwMain.Visible = True
        Me.isFirstLoaded = True
    End Sub

    Private Sub InitDeviceTipNode()
        If tvwMain.Nodes.ContainsKey(DeviceTipNodeName) Then
            Return
        End If
        tvwMain.Nodes.Add(0, DeviceTipNodeName, Language.GetString("Main.IphoneConnect.ConnectDevice"), True)
    End Sub

    ''' <summary>The tip node shows while no device is there; True: a device is being added.</summary>
    Private Sub CheckDeviceTipNode(ByVal isConnecting As Boolean)
        If Not tvwMain.Nodes.ContainsKey(DeviceTipNodeName) Then
            Return
        End If
        Dim hasDevice As Boolean = isConnecting
        If Not hasDevice Then
            Dim manager As MobileDeviceManager = TryCast(GetService(GetType(MobileDeviceManager)), MobileDeviceManager)
            hasDevice = manager IsNot Nothing AndAlso (manager.ConnectedDevices.Count > 0 OrElse manager.RecoveryDevices.Count > 0)
        End If
        tvwMain.Nodes(DeviceTipNodeName).Visible = Not hasDevice
    End Sub

#End Region

#Region "Timer steps after the start"

    ''' <summary>First step once the window is up: the weather, the tray's language menu and the install monitor.</summary>
    Private Sub DoStartupTask()
        ShowMini()
        InitialLanguages()
        SetInstallMonitor()
    End Sub

    ''' <summary>The local-app update checker, as a plugin of the window.</summary>
    Private Sub LoadUserPlugin()
        Try
            If GetService(GetType(IPluginCheckLocalSoftUpdate)) Is Nothing Then
                RegisterLocalSoftUpdateForm()
            End If
        Catch ex As Exception
            Common.Log(ex.ToString())
        End Try
    End Sub

    ''' <summary>Runs the plugins that look for work when the settings ask for it: the local-app update check.</summary>
    Private Sub SearchModules(ByVal app As IApplication)
        Try
            If IniSetting.GetCheckLocalAppUpdate() Then
                InitLocalSoftUpdateTools()
            End If
        Catch ex As Exception
            Common.Log(ex.ToString())
        End Try
    End Sub

    ''' <summary>The user's settings that need the plugins: the web pages' addresses and the versions kept of the apps.</summary>
    Private Sub InitialUserSettings()
        Try
            SetUrlPara()
        Catch ex As Exception
            Common.Log(ex.ToString())
        End Try
        CheckNewVersion()
    End Sub

    ''' <summary>
    ''' Asks the server for a newer version of the program. A newer one makes the tray icon flash
    ''' and is installed when the program ends; asked by the user, the answer is also shown.
    ''' </summary>
    Private Sub SearchNewVersion(ByVal isUserCheck As Boolean)
        If bgwCheckUpdate.IsBusy Then
            Return
        End If
        RemoveHandler bgwCheckUpdate.DoWork, AddressOf bgwCheckUpdate_DoWork
        AddHandler bgwCheckUpdate.DoWork, AddressOf bgwCheckUpdate_DoWork
        RemoveHandler bgwCheckUpdate.RunWorkerCompleted, AddressOf bgwCheckUpdate_RunWorkerCompleted
        AddHandler bgwCheckUpdate.RunWorkerCompleted, AddressOf bgwCheckUpdate_RunWorkerCompleted
        RemoveHandler mNotefyIcon.BalloonTipClicked, AddressOf mNotefyIcon_BalloonTipClicked
        AddHandler mNotefyIcon.BalloonTipClicked, AddressOf mNotefyIcon_BalloonTipClicked
        bgwCheckUpdate.RunWorkerAsync(isUserCheck)
    End Sub

    Private Sub bgwCheckUpdate_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Dim answer As String = ""
        Try
            answer = Common.GetContentStringFromUrl(String.Format(WebUrl.UpdateUrl, Common.GetSoftVersion()), System.Text.Encoding.UTF8, 20000)
        Catch ex As Exception
            Common.Log(ex.ToString())
        End Try
        e.Result = New Object() {e.Argument, If(answer, "").Trim()}
    End Sub

    ''' <summary>The answer is "true:" + the version in five characters + the package's address, or "false".</summary>
    Private Sub bgwCheckUpdate_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        If e.Error IsNot Nothing OrElse e.Result Is Nothing Then
            Return
        End If
        Dim isUserCheck As Boolean = CBool(CType(e.Result, Object())(0))
        Dim answer As String = CStr(CType(e.Result, Object())(1))
        If answer.StartsWith("true", StringComparison.OrdinalIgnoreCase) AndAlso answer.Length > 10 Then
            rawBuildVersion = answer.Substring(5, 5).Trim()
            strPackageURL = answer.Substring(10).Trim()
            isUserNeedToUpgrade = True
            isUpgradeFlashing = True
            needCheck = True
            checkNumber = 1
            tmrUpgrade.Start()
            SetMainBalloonTipText(Language.GetString("common_updateavaible") & " " & rawBuildVersion, 5, True)
        ElseIf isUserCheck Then
            quameVik.tbMessageBox.Show(Me, Language.GetString("UpdateMessageNoNew"), Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    ''' <summary>
    ''' The user's go-ahead (a click on the balloon that tells of the newer version): the package is
    ''' downloaded to where LiveUpdate looks for it, and LiveUpdateForm offers to install it.
    ''' </summary>
    Private Sub mNotefyIcon_BalloonTipClicked(ByVal sender As Object, ByVal e As EventArgs)
        If Not isUpgradeFlashing Then
            Return
        End If
        isUpgradeFlashing = False
        InitializeUpdateFiles()
        Dim download As New BackgroundWorker()
        AddHandler download.DoWork, Sub(s, a) a.Result = New Http().DownLoadFile(strPackageURL, DownloadNewFilePath)
        AddHandler download.RunWorkerCompleted, AddressOf ShowUpgradeForm
        download.RunWorkerAsync()
    End Sub

    Private Sub ShowUpgradeForm(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        If e.Error IsNot Nothing OrElse Not CBool(e.Result) Then
            isUpgradeFlashing = True
            Return
        End If
        needCheck = False
        Utility.unzip(DownloadNewFilePath, CurrentUpdatePath, New String() {"update"})
        frmUpgrade = New LiveUpdateForm(Application.ExecutablePath, rawBuildVersion, Path.Combine(CurrentUpdatePath, "update", "LiveUpdate.config"), DownloadNewFilePath, CurrentUpdatePath)
        frmUpgrade.Show()
    End Sub

    Private Sub CheckUpdateNow(ByVal sender As Object, ByVal e As EventArgs)
        SearchNewVersion(True)
    End Sub

    ''' <summary>Called as the program ends: a newer version found on the way is installed now.</summary>
    Private Sub CheckServiceVersion()
        If isUserNeedToUpgrade Then
            LiveUpdate()
        End If
    End Sub

    ''' <summary>The language chosen in the tray menu is kept for the next start.</summary>
    Private Sub ChangeCulture(ByVal langName As String)
        IniSetting.SetLanguage(langName)
    End Sub

    Private Sub SetMiniMode(ByVal isMini As Boolean)
        isInMiniMode = isMini
        IniSetting.SetShowMini(isMini)
    End Sub

#End Region

#Region "Pages and devices"

    ''' <summary>A page was brought up: its tool bar (named as the page) shows.</summary>
    Private Sub MainForm_ActivatedClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim page As Control = TryCast(sender, Control)
        If page IsNot Nothing Then
            ShowToolBar(page.Name)
        End If
    End Sub

    Private Function GetCurrentDevice() As iPhoneDevice
        Dim manager As MobileDeviceManager = TryCast(GetService(GetType(MobileDeviceManager)), MobileDeviceManager)
        If manager Is Nothing Then
            Return Nothing
        End If
        Dim devices As List(Of iPhoneDevice) = manager.ConnectedDevices
        Dim page As Form = ActiveChildForm
        For Each device As iPhoneDevice In devices
            If page IsNot Nothing AndAlso page.Name = device.SerialNumber Then
                Return device
            End If
        Next
        If devices.Count > 0 Then
            Return devices(devices.Count - 1)
        End If
        Return Nothing
    End Function

    ''' <summary>Brings up the device's page (named by its serial number) and names it on the status line.</summary>
    Private Sub ShowDeviceInfo(ByVal device As iPhoneDevice, ByVal x As Integer, ByVal y As Integer)
        If device Is Nothing Then
            Return
        End If
        ShowSubForm(device.SerialNumber)
        SetStatusText(device.DeviceName)
    End Sub

    ''' <summary>The cookie that tells the web pages which device is connected: its product type and iOS version.</summary>
    Private Function GetDeviceCookieValue() As String
        Dim device As iPhoneDevice = GetCurrentDevice()
        If device Is Nothing Then
            Return ""
        End If
        Return device.ProductType & "|" & device.ProductVersion
    End Function

    Private Sub iPhone_ConnectFailed(ByVal sender As Object, ByVal e As EventArgs)
        SetMainBalloonTipText(Language.GetString("iPod_ConnectDeviceError"), 5, True)
    End Sub

    Private Function GetDeviceInf_48x48sPath() As String
        Return Path.Combine(Folder.CacheFolder, "DeviceInf_48x48s.png")
    End Function

    ''' <summary>Writes the settings file of a folder: its name and the title of the window that made it.</summary>
    Private Sub SetFolderConfig(ByVal fileName As String, ByVal folderName As String, ByVal title As String, ByVal folder As String)
        Welmero.CoreFoundation.Folder.CheckFolder(folder)
        Dim file As String = Path.Combine(folder, fileName)
        IniClass.SetIniSectionKey("Folder", "Name", folderName, file)
        IniClass.SetIniSectionKey("Folder", "Title", title, file)
    End Sub

    ''' <summary>Shows the download list: the download node of the web pages.</summary>
    Private Sub ShowTaskList(ByVal isShow As Boolean)
        If Not tvwMain.Nodes.ContainsKey("Download") Then
            Return
        End If
        Dim node As tbTreeNode = tvwMain.Nodes("Download").ChildNodes("downloadmgr")
        If node Is Nothing Then
            Return
        End If
        tvwMain.SelectedNode = node
        If isShow Then
            initMainWindow(Me, EventArgs.Empty)
        End If
    End Sub

#End Region

#Region "Player, radio and lyrics"

    Private Sub PauseRadio(ByVal radio As Object)
        CType(radio, IPluginRadio).Pause()
    End Sub

    ''' <summary>The player bar shows the online song by this title and as playing.</summary>
    Private Sub tbNopause(ByVal player As tbMusicPlayer, ByVal title As String)
        player.tbTitle = title
        player.tbButtonState = PlayStatus.Playing
    End Sub

    Private Sub mEnableCloseButton(ByVal player As tbMusicPlayer, ByVal enable As Boolean)
        Me.btn_close.Enabled = enable
    End Sub

    ''' <summary>The radio's song goes on the player bar, which switches to the radio.</summary>
    Private Sub _pluginRadio_PlayMediaChanged(ByVal medianame As String, ByVal albumtitle As String, ByVal singer As String, ByVal title As String)
        tbPlayer.tbTitle = title
        tbPlayer.tbArtist = singer
        If tbPlayer.tbPlaySource <> PlaySource.Radio Then
            tbPlayer.ChangePlaySource(PlaySource.Radio)
        End If
    End Sub

    Private Sub _pluginRadio_PlayStatusChanged(ByVal playState As WMPPlayState)
        If tbPlayer.tbPlaySource <> PlaySource.Radio Then
            tbPlayer.ChangePlaySource(PlaySource.Radio)
        End If
        tbPlayer.tbButtonState = If(playState = WMPPlayState.wmppsPlaying, PlayStatus.Playing, PlayStatus.Pause)
    End Sub

    Private Sub _pluginRadio_DownLoadStatusChanged(ByVal showDownload As Boolean)
        tbPlayer.tbShowDownload = showDownload
    End Sub

    Private Sub _pluginRadio_AlbumImageChanged(ByVal sender As Object, ByVal e As EventArgs)
        tbPlayer.Invalidate()
    End Sub

#End Region

#Region "Links, downloads and install requests"

    Private Sub KeLog(ByVal text As String)
        Common.Log(text)
    End Sub

    ''' <summary>The net disk of a link; Other for a link of no net disk.</summary>
    Private Function GetSourceTypeFromNetdiskUrl(ByVal url As String) As NetDiskSource
        Dim source As NetDiskSource = Utility.CheckUrlIsNetDisk(url)
        If source = NetDiskSource.None Then
            Return NetDiskSource.Other
        End If
        Return source
    End Function

    ''' <summary>Registers the program for the package links of the web pages.</summary>
    Private Sub CreatePkgInstallerRegister()
        AutoInstallRegister()
    End Sub

    Private Function HM_ZX_Folder() As String
        Return Folder.AppFolder.TrimEnd("\"c, "/"c)
    End Function

    ''' <summary>Starts the program found at that path.</summary>
    Private Sub Exist(ByVal path As String, ByVal arguments As String)
        Process.Start(path, arguments)
    End Sub

    ''' <summary>The web pages show the app of that package id, where it is installed from.</summary>
    Private Sub InstallSingleAppByPkgid(ByVal pkgid As String, ByVal appUrl As String, ByVal tag As String)
        ShowMainForm(String.Format(WebUrl.AppDetailUrl, System.Web.HttpUtility.UrlEncode(pkgid), appUrl, Language.CurrentLanguage.LangName))
    End Sub

    Private Sub InstallSingleAppGroupByPkgid(ByVal strArgs As String, ByVal queryBaseUrl As String)
        Dim pkgids As String = Utility.GetParamValueFromQuery("pkgids", strArgs, queryBaseUrl)
        For Each pkgid As String In pkgids.Split(New Char() {","c}, StringSplitOptions.RemoveEmptyEntries)
            InstallSingleAppByPkgid(pkgid, "", "")
        Next
    End Sub

    Private Sub OpenSoftCenter()
        ShowMainForm(String.Format(WebUrl.HomePageUrl, Language.CurrentLanguage.LangName, ""))
    End Sub

    ''' <summary>A package link handed to the program is downloaded.</summary>
    Private Sub InstallUIRqst(ByVal strArgs As String, ByVal queryBaseUrl As String)
        Dim url As String = Utility.GetParamValueFromQuery("url", strArgs, queryBaseUrl, True)
        If url.Length > 0 Then
            CreateDownloadItemInfo(url, "", "")
        End If
    End Sub

    ''' <summary>A package file handed to the program goes to the local app list.</summary>
    Private Sub ProcessFileArgs(ByVal fileName As String, ByVal isFormAtStartup As Boolean)
        If String.IsNullOrEmpty(fileName) OrElse Not File.Exists(fileName) Then
            Return
        End If
        Dim reader As IApplePackageReader = TryCast(GetService(GetType(IApplePackageReader)), IApplePackageReader)
        If reader IsNot Nothing Then
            reader.AddPackage(fileName)
        End If
    End Sub

    ''' <summary>Tells the install monitor where the command files are left: the program's temp folder.</summary>
    Private Sub SetCommandFileInfo()
        Dim key As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\Welmero")
        If key IsNot Nothing Then
            key.SetValue("TEMPPATH", Folder.TempFolder)
            key.Close()
        End If
    End Sub

    ''' <summary>Runs the requests (one a line) that other starts of the program leave as .txt files in the monitored folder.</summary>
    Private Sub SetInstallMonitorRegister()
        Dim regInstaller As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Welmero", False)
        Dim folderPath As String = CStr(regInstaller.GetValue("TEMPPATH")).TrimEnd("\"c) & "\"
        Do
            For Each file As String In Directory.GetFiles(folderPath, "*.txt")
                Dim lines As String() = IO.File.ReadAllLines(file)
                IO.File.Delete(file)
                For Each line As String In lines
                    If line.Trim().Length > 0 Then
                        Me.BeginInvoke(New StringCallback(AddressOf ProcessCommandLine), line.Trim())
                    End If
                Next
            Next
            Thread.Sleep(1000)
        Loop
    End Sub

    Private Sub ProcessCommandLine(ByVal args As String)
        ProcessAutoInstallArgs(args)
    End Sub

#End Region

#Region "Close"

    ''' <summary>The program's databases are copied to the backup folder before it ends.</summary>
    Private Sub BackUpDatabaseBeforeClose()
        Try
            Dim dataFolder As String = Path.GetDirectoryName(Folder.ConfigIniFile)
            If Not Directory.Exists(dataFolder) Then
                Return
            End If
            Folder.CheckFolder(Folder.BackupFolder)
            For Each db As String In Directory.GetFiles(dataFolder, "*.db")
                File.Copy(db, Path.Combine(Folder.BackupFolder, Path.GetFileName(db) & ".bak"), True)
            Next
        Catch ex As Exception
            Common.Log(ex.ToString())
        End Try
    End Sub

    Private Sub WriteAppCrash(ByVal text As String)
        Common.LogException(text)
    End Sub

#End Region

#Region "Data"

    Private Function GetDB() As MusicDB
        Return MusicDB.Instance()
    End Function

    ''' <summary>The web session id the program's pages share, made once a run.</summary>
    Private Shared Function GetPHPSESSID() As String
        If String.IsNullOrEmpty(mPHPSESSID) Then
            mPHPSESSID = Guid.NewGuid().ToString("N").Substring(0, 26)
        End If
        Return mPHPSESSID
    End Function

    ''' <summary>The versions of the apps kept are sent to the server, each on a thread of its own.</summary>
    Private Sub OnSoftVersionDataLoaded(ByVal versionInfos As List(Of tbVersionInfo), ByVal isSend As Boolean, ByVal tag As String)
        If Not isSend OrElse versionInfos Is Nothing Then
            Return
        End If
        For Each info As tbVersionInfo In versionInfos
            Dim item As tbVersionInfo = info
            Dim worker As New Thread(Sub() CheckNetVersionDataThread(item))
            worker.IsBackground = True
            worker.Start()
        Next
    End Sub

#End Region

End Class
End Namespace

Namespace Welmero.AppUnion
''' <summary>The version records of the apps kept, as they are sent to the server.</summary>
Friend Module VersionInfoListExtension
    ''' <summary>Takes the cache's bookkeeping records (its upload time and the program's use) out of the list, leaving the apps' records.</summary>
    <System.Runtime.CompilerServices.Extension()> _
    Friend Sub Exchange(ByVal versionInfos As List(Of tbVersionInfo))
        Dim cache As tbVersionInfoCache = tbVersionInfoCache.GetInstanse()
        versionInfos.RemoveAll(Function(info As tbVersionInfo) info.Key = cache.UPLOADTIMEKEY OrElse info.Key = cache.SOFTUSESTATEKEY)
    End Sub
End Module
End Namespace
