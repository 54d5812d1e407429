' Wires the main form's startup services, link-bar actions, login display and live-update launch.
' InitializePlugin creates the shared AppServiceContainer, hooks device events, runs the other
' Initialize steps and registers service instances; InitializePlayer also registers into that
' container, so it needs the container to exist first. Login state flows one way, from the login
' plugin's events into the tbLogin control's properties. LiveUpdate chooses between cleaning up a
' finished update and launching the downloaded updater, and passes it an encrypted system summary
' built by RetrieveStartUpSystemInfo.
Imports Welmero.CoreFoundation
Imports Welmero.CoreFoundation.Windows
Imports System.ComponentModel.Design
Imports Welmero.Device
Imports Welmero.Components
Imports System.IO

Namespace Welmero.AppUnion

    Partial Public Class MainForm : Inherits tbBaseGuiForm : Implements IApplication
        ''' <summary>
        ''' Sets up the lyrics plugin and player toolbar from saved settings. The lyrics plugin is
        ''' registered as a service before anything reads it, and the toolbar copies the play mode
        ''' and lyric visibility back from the player and plugin, so it shows the state actually
        ''' applied.
        ''' </summary>
        Private Sub InitializePlayer()
            _pluginLyrics = New PluginLyrics(Me)
            AppServiceContainer.AddService(GetType(IPluginLyrics), _pluginLyrics)

            CType(_player, IWMPPlayer).PlayMode = IniSetting.GePlayMode()
            If IniSetting.GetShowLyrics() Then
                ' Opening or closing the lyrics here makes the plugin's ShowLrc match the saved
                ' setting before the toolbar reads it below.
                _pluginLyrics.OpenLrc(New ClickEventArgs(ClickType.Button))
            Else
                _pluginLyrics.CloseLrc(New ClickEventArgs(ClickType.Button))
            End If

            tbPlayer.tbPlayMode = CType(_player, IWMPPlayer).PlayMode
            tbPlayer.tbShowLrc = _pluginLyrics.ShowLrc
            tbPlayer.tbPlaySource = PlaySource.Local
            tbPlayer.tbShowMini = IniSetting.GetShowMini()
            tbPlayer.tbFilePath = ""
            tbPlayer.tbSongName = Language.GetString("")
            tbPlayer.tbArtist = Language.GetString("")

            ' Removing the handler before adding it keeps a single subscription if this method
            ' runs more than once, so a lyric click is not handled twice.
            RemoveHandler _pluginLyrics.LrcClick, AddressOf tbPlayer_ShowLrc
            AddHandler _pluginLyrics.LrcClick, AddressOf tbPlayer_ShowLrc
        End Sub

        ''' <summary>
        ''' Builds the service container and fills it. The container is created first because
        ''' everything registered below, and InitializePlayer, adds to it.
        ''' </summary>
        Private Sub InitializePlugin()
            Dim mdm As MobileDeviceManager

            AppServiceContainer = New AppServices

            mdm = New MobileDeviceManager
            ' Device events are hooked before the manager is exposed as a service, so no
            ' connection change is missed by the form.
            AddHandler mdm.ConnectFailed, AddressOf iPhone_ConnectFailed
            AddHandler mdm.ConnectionChanged, AddressOf Device_OnConnectionChanged
            AddHandler mdm.RecoveryConnectionChanged, AddressOf Device_OnRecoveryConnectionChanged

            'Add Handle
            InitializeHandles()


            InitializePluginEvents()

            'Load The App Plugins
            InitializeAppPlugins()

            InitPluginLogin()
            InitializeSkin()
            InitializeLinkPanel()

            'Add The Services Which can't talk with the components that outside the plugin to servicecontainer such as package Installer.
            AppServiceContainer.AddService(GetType(IApplePackageReader), New quameVik.ApplePackageReader)
            ' Reads the reader back from the container instead of holding the new instance, so
            ' tbPlugins gets exactly what the container serves.
            tbPlugins.PackageReader = CType(AppServiceContainer.GetService(GetType(IApplePackageReader)), IApplePackageReader)
            AppServiceContainer.AddService(GetType(IPluginDownloadManager), New PluginDownloadManager(Me))
            AppServiceContainer.AddService(GetType(IPluginMusicManager), New PluginMusicManager(Me))
            'Add Plugin to Application
            AppServiceContainer.AddService(GetType(IPluginWebSite), New PluginWebSite(Me))

            AppServiceContainer.AddService(GetType(IMobileDeviceManager), mdm)

            Return
        End Sub

#Region "Handles"
        Private Sub MainPanel_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tlMainPanel.Resize
            tlMainPanel.Refresh()
        End Sub

#Region "LinkPanel"

        ''' <summary>
        ''' Lays out the link bar right to left, each item placed from the left edge of the one
        ''' before it, anchored to the minimize button. Example: btn_minimize.Left 800 and
        ''' llblWeiBo.Width 60 put llblWeiBo at 692; a 16-wide picSina then sits at 677, overlapping
        ''' by one pixel. A width change in either handled label shifts everything to its left.
        ''' </summary>
        Private Sub lblWeiBo_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles llblWeiBo.SizeChanged, lblHelp.SizeChanged
            llblWeiBo.Location = New System.Drawing.Point(btn_minimize.Left - llblWeiBo.Width - 48, llblWeiBo.Top)
            picSina.Location = New System.Drawing.Point(llblWeiBo.Left - picSina.Width + 1, picSina.Top)
            lblAboutUs.Location = New System.Drawing.Point(picSina.Left - lblAboutUs.Width - 20, lblAboutUs.Top)
            lblHelp.Location = New System.Drawing.Point(lblAboutUs.Left - lblHelp.Width - 20, lblHelp.Top)
            lblWelmeRoWeiBo.Location = New Point(lblHelp.Left - lblWelmeRoWeiBo.Width - 20, lblWelmeRoWeiBo.Top)
            lblWelmeRoBBS.Location = New Point(lblWelmeRoWeiBo.Left - lblWelmeRoBBS.Width - 20, lblWelmeRoBBS.Top)
            picBBS.Location = New Point(lblWelmeRoBBS.Left - picBBS.Width + 1, picBBS.Top)
        End Sub

        Private Sub RefreshCurrentDevice()
            ShowDeviceInfo(GetCurrentDevice(), -1, -1)
        End Sub

        Private Sub LinkHelp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblHelp.LinkClicked
            FunctionMapping.GetInstanse.AddFunctionMapping(FunctionKey.MainHelp)
            Common.OpenExplorer(WebUrl.MainHelperUrl)
        End Sub

        Private Sub LinkRecommend(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
            FunctionMapping.GetInstanse.AddFunctionMapping(FunctionKey.MainRecommend)
            Common.OpenExplorer(RecommendUrl)
        End Sub

        Private Sub LinkBBS(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblWelmeRoBBS.LinkClicked
            FunctionMapping.GetInstanse.AddFunctionMapping(FunctionKey.MainBBS)
            Common.OpenExplorer(WebUrl.MainBBSUrl)
        End Sub

        Private Sub LinkWeiBo(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

            FunctionMapping.GetInstanse.AddFunctionMapping(FunctionKey.MainWeibo)
            Common.OpenExplorer(WebUrl.MainWeiboUrl)

        End Sub

        ''' <summary>
        ''' Fetches the weibo plugin and registers ShowMsg as its text-and-image callback before
        ''' showing it.
        ''' </summary>
        Private Sub SinaWeiBo_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
            FunctionMapping.GetInstanse.AddFunctionMapping(FunctionKey.SinaWeiBoLogin)
            ' ShowMsg uses this field, so it must be set before SetTextImgHander registers ShowMsg as
            ' the callback.
            SinaWeiBo = GetService(GetType(IPluginSinaWeiBo))

            SinaWeiBo.SetTextImgHander(AddressOf ShowMsg)
            SinaWeiBo.Show()
        End Sub

        ''' <summary>
        ''' Picks post number 1 or 2 at random: Rnd() lies in [0, 1), so Int(Rnd() * 2) is 0 or 1,
        ''' plus one. The downloaded image is saved to a GUID-named file in the temp folder, and
        ''' that path, not the image, is handed to the plugin, so the in-memory image is disposed
        ''' right after.
        ''' </summary>
        Private Sub ShowMsg()
            Dim img As System.Drawing.Image
            Dim index As Integer
            Dim content As String

            Randomize()
            index = CInt(Int(Rnd() * 2))
            index = index + 1
            content = Common.GetContentStringFromUrl(WebUrl.WeiBoContent & index.ToString() & "", System.Text.Encoding.UTF8)
            img = Common.GetImageFromUrl(WebUrl.WeiBoContent & "" & index.ToString() & "")

            Dim imagePath As String = Path.GetTempPath() & Common.GenerateGuid() & ""
            img.Save(imagePath)
            SinaWeiBo.SetWeiBoContent(content, imagePath, ScoreAction.ShareWeiBo, "")
            img.Dispose()
            img = Nothing
        End Sub
#End Region

#Region "WelmeroBand"

        ''' <summary>
        ''' Copies the login plugin's profile into tbLogin on a successful login. When not logged in
        ''' only the flag is cleared; the earlier name, picture and scores stay on the control.
        ''' </summary>
        Private Sub PluginLogin_LoginEvent(ByVal sender As Object, ByVal e As System.EventArgs)
            If _pluginLogin.IsLogin Then
                tbLogin.tbIsLogin = True
                tbLogin.tbUserName = _pluginLogin.NickName
                tbLogin.tbUserImage = _pluginLogin.Picture
                tbLogin.tbScore = _pluginLogin.Score
                tbLogin.tbScoreUseable = _pluginLogin.ScoreUsable
                tbLogin.tbNewMsgCount = _pluginLogin.NewMsgCount
            Else
                tbLogin.tbIsLogin = False
            End If
        End Sub

        Private Sub PluginLogin_LogoutEvent(ByVal sender As Object, ByVal e As System.EventArgs)
            tbLogin.tbIsLogin = False
        End Sub

        Private Sub tbDevice_ScoreRulesClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbLogin.ScoreRulesClick
            Common.OpenExplorer("")
        End Sub

        Private Sub tbDevice_LoginClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbLogin.LoginClick
            _pluginLogin.Login()
        End Sub

        Private Sub tbDevice_LogoutClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbLogin.LogoutClick
            _pluginLogin.Logout()
        End Sub

        Private Sub tbDevice_RegisterClick(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim frmProfile As New frmWebInfo(Me, WebStyle.Register, Welmero.CoreFoundation.WebUrl.RegisterUrl, Language.GetString("ScoreInfo"))
            frmProfile.ShowDialog()
        End Sub

        Private Sub tbDevice_ProfileClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbLogin.ProfileClick
            ShowProfile()
        End Sub

#End Region

        ''' <summary>
        ''' Reuses an open frmWebInfo if one exists, otherwise creates one. A minimized or maximized
        ''' form is restored to normal, and Navigate runs every time so a reused form reloads the
        ''' profile page.
        ''' </summary>
        Private Sub ShowProfile()
            Dim DeposedWeb As frmWebInfo

            DeposedWeb = DirectCast(Common.CheckFormExist(GetType(frmWebInfo)), frmWebInfo)
            If DeposedWeb Is Nothing Then
                DeposedWeb = New frmWebInfo(Me, WebStyle.Profile, Welmero.CoreFoundation.WebUrl.ProfileUrl, Language.GetString("ScoreInfo"))
            End If

            If DeposedWeb.WindowState <> FormWindowState.Normal Then
                DeposedWeb.WindowState = FormWindowState.Normal
            End If
            DeposedWeb.BringToFront()
            DeposedWeb.Show()
            DeposedWeb.Navigate(Welmero.CoreFoundation.WebUrl.ProfileUrl)
        End Sub

        Private Sub tbLogin_UserImageEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbLogin.UserImageEnter
            ' The info form is created once, on first hover, and reused afterwards.
            If _loginInfoForm Is Nothing Then
                _loginInfoForm = New tbLoginInfoForm(Me, tbLogin)
            End If
            _loginInfoForm.ShowInfo()
        End Sub

        Private Sub tbLogin_NoLoginClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbLogin.NoLoginClick
            Common.OpenExplorer("")
        End Sub

        ''' <summary>
        ''' Builds version#os#memory#score and joins the pieces with no separator, so the "#"
        ''' entries are the only delimiters. Total physical memory comes from GlobalMemoryStatus and
        ''' is formatted as a size string. The text is DES-encrypted with the key and IV at the
        ''' index from IniSetting.GetSafeValue, and that index is written next to the ciphertext in
        ''' the result.
        ''' </summary>
        Private Function RetrieveStartUpSystemInfo() As String
            Dim SysInfoStr As String
            Dim StartUpInfo As String
            Dim sysInfoArr(7) As String
            Dim meminfo As New Welmero.CoreFoundation.MEMORY_INFO
            StartUpInfo = ""

            Welmero.CoreFoundation.Utility.GlobalMemoryStatus(meminfo)

            sysInfoArr(0) = Common.GetSoftVersion()

            sysInfoArr(1) = "#"
            sysInfoArr(2) = Common.GetOsType()
            sysInfoArr(3) = "#"
            sysInfoArr(4) = Welmero.CoreFoundation.Utility.FormatFileSize(meminfo.dwTotalPhys)

            sysInfoArr(5) = "#"
            sysInfoArr(6) = IniSetting.GetScore.ToString()
            sysInfoArr(7) = ""
            SysInfoStr = String.Join("", sysInfoArr)
            Dim EncryptKeyIndex As Integer = IniSetting.GetSafeValue

            Dim EncryptStr As String = Utility.EncryptDES(SysInfoStr, Utility.KeyArray(EncryptKeyIndex), CStr(Utility.ivArray(EncryptKeyIndex)))
            ' The ciphertext is URL-encoded before it is placed in the StartUpInfoFormat template.
            EncryptStr = System.Web.HttpUtility.UrlEncode(EncryptStr)

            StartUpInfo = String.Format(WebUrl.StartUpInfoFormat, EncryptKeyIndex, EncryptStr)
            Return StartUpInfo
        End Function

        ''' <summary>
        ''' Sets the two update paths: the downloaded updater in the Welmero directory, and the
        ''' updater's working path in the temp folder.
        ''' </summary>
        Private Sub InitializeUpdateFiles()
            DownloadNewFilePath = Path.Combine(IniSetting.GetWelmeroDirectory, "LiveUpdate.exe")
            CurrentUpdatePath = Path.Combine(Path.GetTempPath, "LiveUpdate.exe.Update")
        End Sub

        ''' <summary>
        ''' Does nothing unless a downloaded updater exists. It first clears any leftover temp
        ''' update directory. If an updater is already in the application directory, both copies are
        ''' deleted and nothing is launched; otherwise the downloaded updater starts with the temp
        ''' path and the encrypted startup info.
        ''' </summary>
        Private Sub LiveUpdate()
            Dim tourl As String

            tourl = Path.Combine(My.Application.Info.DirectoryPath, "LiveUpdate.exe")
            InitializeUpdateFiles()

            If Not File.Exists(DownloadNewFilePath) Then
                Return
            End If

            Try
                ' Failure to clear the old directory is logged and the update continues.
                If Directory.Exists(CurrentUpdatePath) Then
                    Directory.Delete(CurrentUpdatePath, True)
                End If
            Catch ex As Exception
                Common.WriteErrorLog(ex)
            End Try


            If File.Exists(tourl) Then
                ' Each delete has its own Try, so a locked application copy does not stop removal
                ' of the downloaded one.
                Try
                    File.Delete(tourl)
                Catch ex As Exception
                    Common.WriteErrorLog(ex)
                End Try

                Try
                    File.Delete(DownloadNewFilePath)
                Catch ex As Exception
                    Common.WriteErrorLog(ex)
                End Try

            Else
                LiveUpdateHelper.StartLiveUpdateExe(DownloadNewFilePath, CurrentUpdatePath, String.Format("UpdateType&Initialize Post:{0}", RetrieveStartUpSystemInfo()), "")

            End If
        End Sub
#End Region
    End Class
End Namespace
