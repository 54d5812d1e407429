' Builds the main window's startup. SetInterface copies localized text into the form's controls
' through Me.Language, which InitControls assigns from the ini language setting. InitControls runs
' a fixed sequence: global exception handlers, screen-size clamping, the language setup, install
' and plugin steps behind a splash form, the window title and cookies, the main-container pages,
' and finally command-line handling and toolbars. PkgInstaller picks between a launch check and a
' modal registration dialog from ini flags. The device-connected handler takes a
' MobileDeviceManager from the shared mDeviceManager container, enables the timer and writes the
' connection settings cache.
#Region "Imports"

Imports System.Threading
Imports System.Globalization
Imports System.ComponentModel.Design
Imports System.Runtime.InteropServices
Imports System.IO

Imports Welmero.Work
Imports Welmero.Device
Imports Welmero.CoreFoundation
Imports Welmero.Components

#End Region

Namespace Welmero.AppUnion
Partial Public Class MainForm
    Inherits Welmero.Components.tbBaseGuiForm
    Implements IApplication

    ''' <summary>
    ''' Service container for device services; DeviceService_DeviceConnected fetches
    ''' MobileDeviceManager from it, through a local variable of the same name that shadows this
    ''' field.
    ''' </summary>
    Private mDeviceManager As ServiceContainer
    ''' <summary>
    ''' Set to the current time near the start of InitControls.
    ''' </summary>
    Private mStartTime As DateTime
    ''' <summary>
    ''' True only when the OS platform reports Win32NT; computed during InitControls.
    ''' </summary>
    Private mIsWindowsNT As Boolean


    ''' <summary>
    ''' Calls the base first, then gives each control its text from an HM_XML key; GetString depends
    ''' on Me.Language already being set.
    ''' </summary>
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        Me.tbPlayer.tbOrderPlayText = Me.Language.GetString(HM_XML.MainForm_tbPlayer_tbOrderPlayText)
        Me.tbPlayer.tbLoopPlayText = Me.Language.GetString(HM_XML.MainForm_tbPlayer_tbLoopPlayText)
        Me.tbPlayer.tbRandomPlayText = Me.Language.GetString(HM_XML.MainForm_tbPlayer_tbRandomPlayText)
        Me.tbPlayer.tbPlayText = Me.Language.GetString(HM_XML.Default_Default_tbPlayer_tbPlayText)
        Me.tbPlayer.tbDownloadText = Me.Language.GetString(HM_XML.Default_Default_tbPlayer_tbDownloadText)

        Me.Text = Me.Language.GetString(HM_XML.MainForm_Text)
        Me.lblWelmeRoWeiBo.Text = Me.Language.GetString(HM_XML.MainForm_lbl_WelmeRoWeiBo_Text)

        Me.mNotefyIcon.Text = Me.Language.GetString(HM_XML.Default_Default_notifyicon1_Text)
        Me.weatherMain.tbAddress = Me.Language.GetString(HM_XML.MainForm_weatherMain_Address)

        Me.tbLogin.tbTextProfile = Me.Language.GetString(HM_XML.Default_Default_TextProfile)
        Me.tbLogin.tbTextGrade = Me.Language.GetString(HM_XML.MainForm_tbLogin_tbTextGrade)
        Me.tbLogin.tbTextScore = Me.Language.GetString(HM_XML.MainForm_tbLogin_tbTextScore)
        ' The two resource strings are joined with no separator, so any spacing has to come from
        ' the resources.
        Me.tbLogin.tbTextAchievement = Me.Language.GetString(HM_XML.MainForm_tbLogin_tbTextAchievement) & Me.Language.GetString(HM_XML.MainForm_tbLogin_tbTextAchievement1)

        Me.tbLogin.tbTextRegister = Me.Language.GetString(HM_XML.MainForm_tbLogin_tbTextRegister)

        Me.tsmiOpen.Text = Me.Language.GetString(HM_XML.MainForm_tsm_Open_Text)

        Me.tsmiSetting.Text = Me.Language.GetString(HM_XML.MainForm_tsm_Setting_DisplayText)
        Me.tsmiSelectLang.Text = Me.Language.GetString(HM_XML.MainForm_tsm_SelectLang_Text)
        ' A colon is appended after the looked-up text.
        Me.tsmiPrev.Text = Me.Language.GetString(HM_XML.MainForm_tsm_Prev_Text) & ":"

        Me.tsmiExist.Text = Me.Language.GetString(HM_XML.MainForm_tsmi_Exist_Text)

        Me.btnSkinSetting.tbToolTip = Me.Language.GetString(HM_XML.MainForm_btn_SkinSetting_tbToolTip)
        Me.btn_minimize.tbToolTip = Me.Language.GetString(HM_XML.MainForm_btn_minimize_tbToolTip)
        Me.btn_NormalToMini.tbToolTip = Me.Language.GetString(HM_XML.MainForm_btn_NormalToMini_tbToolTip)

    End Sub

    ''' <summary>
    ''' Each step depends on the ones before it; an exception anywhere skips the rest and reaches
    ''' the Catch at the end.
    ''' </summary>
    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        Try
            CheckRunAsAdmin()

            Me.lblLocalIPStr.Text = ""
            mStartTime = Now()
            Dim mTimerStartTime2 As DateTime = Now()

            ' Removing before adding keeps a single subscription if InitControls runs more than
            ' once; the same pattern is used for the domain handler.
            RemoveHandler Application.ThreadException, AddressOf Application_ThreadException
            AddHandler Application.ThreadException, AddressOf Application_ThreadException

            RemoveHandler AppDomain.CurrentDomain.UnhandledException, AddressOf Domain_UnhandledException
            AddHandler AppDomain.CurrentDomain.UnhandledException, AddressOf Domain_UnhandledException

            ' Clamps each dimension separately, e.g. a 1400-wide form on a 1366-wide working area
            ' becomes 1366 wide while its height stays unchanged if it fits.
            If My.Computer.Screen.WorkingArea.Width < Me.Width Then
                Me.Width = My.Computer.Screen.WorkingArea.Width
            End If

            If My.Computer.Screen.WorkingArea.Height < Me.Height Then
                Me.Height = My.Computer.Screen.WorkingArea.Height
            End If

            ' Starts from the current culture; a non-empty ini language id replaces it, and an
            ' invalid culture name throws inside the inner Try, leaving the current culture in
            ' place.
            Dim mLanguageCultureInfo As CultureInfo = System.Globalization.CultureInfo.CurrentCulture
            Dim mLanguageID As String = IniSetting.GetLanguage

            If mLanguageID.Length > 0 Then
                Try
                    mLanguageCultureInfo = New CultureInfo(mLanguageID)
                Catch ex As Exception

                End Try
            End If
            ' Must come before every GetString call below; the same object is also kept in
            ' mLanguageInterface.
            Me.Language = New LanguageInterface(Folder.LangFolder, mLanguageCultureInfo)
            mLanguageInterface = Me.Language

            InitFistInstall()
            PkgInstaller()
            CorrectionIPAIconRegistry()
            InitializePlugin()

            Dim splashFrm As New SplashForm()
            splashFrm.Show()
            ' The status and caption are set after Show, so the splash is visible while the setup
            ' steps below run.
            splashFrm.Status = (Me.Language.GetString(HM_XML.SplashForm_Status))
            splashFrm.Text = (Me.Language.GetString(HM_XML.SplashForm_Text))
            Common.DomainHijackChecking()

            Dim AssemblyVer As Version = My.Application.Info.Version
            mIsWindowsNT = System.Environment.OSVersion.Platform = System.PlatformID.Win32NT

            ' The localized title joined with FORMTEXTSPLIT is the format string; its argument is
            ' Major, a dot, then Minor and Build concatenated directly.
            Me.Text = String.Format(Me.Language.GetString(HM_XML.MainForm_Text) & _
            FORMTEXTSPLIT, AssemblyVer.Major & "." & AssemblyVer.Minor & AssemblyVer.Build)
            mNotefyIcon.Text = Me.Text
            ' ToString(3) gives Major.Minor.Build; this cookie expires in two days, the session id
            ' cookie in fourteen.
            quameVik.CookieApi.SetCookie("Version", My.Application.Info.Version.ToString(3), Now.AddDays(2))
            quameVik.CookieApi.SetCookie(HTMLPHPSESSIONIDSTRING, GetPHPSESSID, Now.AddDays(14))

            Folder.CheckFolder()
            InitDeviceTipNode()

            ' Pages are added to the main container in this order.
            Me.AddForm2MainContainer(New funcMusic(Me))


            Me.AddForm2MainContainer(New funcWebSite(Me))

            ' The page subscribes to the local-app update checker when it is made.
            LoadUserPlugin()
            Me.AddForm2MainContainer(New LocalSoftForm(Me, FunctionKey.LocalSoft))

            Me.AddForm2MainContainer(New LocalDownloadedForm(Me, FunctionKey.LocalDownloaded, HM_XML.LocalMedia_PanelTitle))
            Me.AddForm2MainContainer(New LocalVideoForm(Me, FunctionKey.LocalVideo))
            Me.AddForm2MainContainer(New LocalRingtoneForm(Me, FunctionKey.LocalDownloaded, False))
            Me.AddForm2MainContainer(New LocalWallpaperForm(Me, FunctionKey.LocalWallpaperForm, HM_XML.LocalWallpaper_CheckWallpaperLayout))

            ' Same remove-then-add pattern as above, so SaveWeatherCity is subscribed only once.
            RemoveHandler weatherMain.CitySave, AddressOf SaveWeatherCity
            AddHandler weatherMain.CitySave, AddressOf SaveWeatherCity

            mTimerStartTime2 = Now()

            splashFrm.Close()

            Me.CloseSplash(splashFrm, True, "")

            CheckDeviceTipNode(False)

            Me.ShowToolBar(UpgradeSoftName)

            ' Only the first argument is read; it always goes to ProcessAutoInstallArgs, and if it
            ' also contains the no-frame identifier the main panel fills the form and the shared
            ' IsNoFrame flag is set.
            If My.Application.CommandLineArgs.Count > 0 Then
                Dim Args As String = My.Application.CommandLineArgs(0)
                Me.ProcessAutoInstallArgs(Args, True)
                If Args.Contains(MainForm.STRNOFRAMEIDENTIFIER) Then
                    Me.tlMainPanel.Dock = DockStyle.Fill
                    Me.tlMainPanel.BringToFront()
                    MainForm.IsNoFrame = True
                End If
            End If

            Me.ShowToolBar(DeviceToolBarTitle)

        Catch ex As Exception
            ' Failures are both logged locally and uploaded as a Main-type bug log.
            Common.Log(ex.ToString())
            HtmlHelper.UploadBugLog(HtmlHelper.ErrorType.Main, ex.ToString(), "")
        End Try

    End Sub


    ''' <summary>
    ''' If the ini key exists and the open flag is set, a missing registration leads to a check for
    ''' pkginstaller.exe, and Exist is called only when the file is found; if the flag is off, the
    ''' dialog appears when its show flag is set. Without the key, ShowRegistrationForm only sets
    ''' the show flag; otherwise the dialog appears when that flag is set or the registration is
    ''' missing.
    ''' </summary>
    Private Sub PkgInstaller()

        If IniSetting.CheckOpenPkgInstallerKeyExist() Then
            If IniSetting.GetOpenPkgInstaller Then
                If Not CheckPkgInstallerRegisterExist() Then

                    Try

                        Dim strInstallPath As String = HM_ZX_Folder() & "\pkginstaller.exe"

                        If File.Exists(strInstallPath) Then
                            Exist(strInstallPath, aTT_FileExist)
                        End If

                    Catch ex As Exception
                    End Try
                End If

            ElseIf IniSetting.GetShowPkgInstallerRegister Then
                Dim frmRegister As New frmPkgCheckRegister(Me)
                ' ShowDialog is modal, so InitControls waits here until the dialog closes.
                frmRegister.ShowDialog()
                frmRegister.BringToFront()
            End If

        Else
            If ShowRegistrationForm Then
                IniSetting.SetShowPkgInstallerRegister(True)
            ElseIf IniSetting.GetShowPkgInstallerRegister OrElse Not CheckPkgInstallerRegisterExist() Then
                Dim frmRegister As New frmPkgCheckRegister(Me)
                frmRegister.ShowDialog()
                frmRegister.BringToFront()
            End If
        End If

    End Sub

    Private Sub LocalMedia_NodeMouseClick(ByVal sender As Object, ByVal e As Welmero.Components.tbTreeView_SelectedIndexChanged_EventArgs)
        ' Matches by the localized label text, so the comparison follows the active language.
        If e.Node.Text = Me.Language.GetString(HM_XML.ContextMenu_LocalMedia_Add) Then
            System.Diagnostics.Process.Start(WelmeroUrl)
            ' NeedSelectNode is set after the URL is opened, and only for the Add node.
            e.NeedSelectNode = True
        End If
    End Sub

    Private Sub DeviceService_DeviceConnected(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            ' GetService returns Nothing when no MobileDeviceManager is registered, which the next
            ' check handles.
            Dim mDeviceManager As MobileDeviceManager = Me.mDeviceManager.GetService(GetType(MobileDeviceManager))

            If mDeviceManager IsNot Nothing Then
                mDeviceManager.StartListen()
            End If

            ' The timer is enabled on every connection, whether or not a device manager was found.
            Me.tmrTimer.Enabled = True
            DeviceConnectedPrepare()

        Catch ex As Exception
            Common.Log(ex.ToString())
            HtmlHelper.UploadBugLog(HtmlHelper.ErrorType.Main, ex.ToString(), "")

        End Try
    End Sub

    Private Sub DeviceConnectedPrepare()
        ' The cache folder is the folder name joined to the directory of
        ' GetDeviceInf_48x48sPath(), e.g. a path dir\file gives dir\ followed by the folder name.
        Dim cacheFolder As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetDeviceInf_48x48sPath()), Device.DeviceConnectedSettingCacheFolderName)
        SetFolderConfig(DeviceConnectedSettingFileName, Device.DeviceConnectedSettingCacheFolderName, Me.Text, cacheFolder)
    End Sub

End Class
End Namespace
