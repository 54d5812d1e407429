' Wires the main form to its background services, its tray-menu actions and its command-line
' handling. SetInstallMonitor replaces any running monitor thread with a new background thread,
' but only when the directory named by the TEMPPATH registry value exists. CheckNewVersion decides
' which cached version entries are due for a check and stores the result before raising the loaded
' event. ProcessAutoInstallArgs reads the "action" query value from the argument string and hands
' off to install, soft-center, download or file handling. Most steps swallow their exceptions, so
' one failing step does not stop the rest.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports System.Threading
Imports System.IO

Namespace Welmero.AppUnion
Partial Public Class MainForm
    Inherits tbBaseGuiForm
    Implements Components.IApplication

#Region "插件初始化"
#End Region


#Region "成员变量"
#End Region

    ''' <summary>
    ''' Each of the three Try blocks stands alone, so a registry or thread failure still lets
    ''' SetCommandFileInfo run.
    ''' </summary>
    Private Sub SetInstallMonitor()
        Try
            If installMonitorThread IsNot Nothing Then
                ' A thread that has already stopped is left alone. Any other state is aborted so
                ' that only one monitor runs at a time.
                If installMonitorThread.ThreadState <> Threading.ThreadState.Stopped Then
                    installMonitorThread.Abort()
                End If
            End If
        Catch ex As Exception
        End Try

        Try
            Dim regInstaller As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Welmero", False)
            Dim val As String = CStr(regInstaller.GetValue("TEMPPATH"))
            ' Any trailing backslashes are trimmed and exactly one is added back, so "C:\Tmp\\"
            ' and "C:\Tmp" both become "C:\Tmp\".
            Dim temPath As String = val.TrimEnd("\"c) & "\"

            If System.IO.Directory.Exists(temPath) Then
                installMonitorThread = New System.Threading.Thread(AddressOf SetInstallMonitorMain)
                ' As a background thread, the monitor does not keep the process alive once the
                ' form exits.
                installMonitorThread.IsBackground = True
                installMonitorThread.Start()
            End If
        Catch ex As Exception
        End Try

        Try
            SetCommandFileInfo()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SetInstallMonitorMain()
        Try
            SetInstallMonitorRegister()
        Catch ex As Exception
            ' Errors on the monitor thread are logged here, because nothing else catches them on
            ' that thread.
            Common.Log("Monitor Error:" & ex.ToString())
        End Try
    End Sub

    Private Sub SendSysInfo()
        tbDeviceCache.GetInstanse().SendInstalledSoft()
    End Sub

    Private Sub AppleidLogin()
        Dim tmapidProvider As Components.IApplePackageReader
        tmapidProvider = GetService(GetType(Components.IApplePackageReader))

        If tmapidProvider Is Nothing Then
            Return
        End If

        Dim appleId As String = ""
        Dim accountLogin As PluginLogin
        accountLogin = GetService(GetType(PluginLogin))

        ' A missing login service and a blank ID both lead to a login call with an empty string,
        ' so the reader is always called once it exists.
        If accountLogin Is Nothing OrElse String.IsNullOrEmpty(accountLogin.AppleID) Then
            appleId = ""
        Else
            appleId = accountLogin.AppleID
        End If

        tmapidProvider.LoginWithAppleid(appleId)
    End Sub

    Private Sub CheckNewVersion()
        Try
            ' With no network, nothing is checked, saved or raised.
            If My.Computer.Network.IsAvailable = False Then
                Return
            End If
            Dim cache As tbVersionInfoCache = tbVersionInfoCache.GetInstanse()
            Dim versionInfos As List(Of tbVersionInfo) = cache.Datas
            If versionInfos IsNot Nothing AndAlso versionInfos.Count > 0 Then
                Dim CheckKey As New List(Of String)

                Dim updateTime As DateTime = cache.GetUploadTime()

                Dim denoDays As TimeSpan = DateTime.Now.Date - updateTime.Date

                ' A check runs when there are more than 100 entries, when no upload time was ever
                ' stored, or when the stored date is before today. For example, a stored time of
                ' 23:00 yesterday and a current time of 01:00 give Days = 1, so the check runs.
                If versionInfos.Count > 100 OrElse updateTime = DateTime.MinValue OrElse denoDays.Days > 0 Then
                    For Each info As tbVersionInfo In versionInfos
                        ' The upload-time and usage-state entries are bookkeeping records and are
                        ' never queued for checking.
                        If info.Key = cache.UPLOADTIMEKEY Then
                            Continue For
                        End If
                        If info.Key <> cache.SOFTUSESTATEKEY Then
                            Debug.WriteLine(info)
                            ' An entry with any recorded run is always queued. An unused entry is
                            ' queued only if its last check fell on an earlier calendar day.
                            If info.runTimes > 0 Then
                                CheckKey.Add(info.Key)
                            Else
                                Dim temdenoDays As TimeSpan = DateTime.Now.Date - info.LastCheckUpdateTime.Date
                                If temdenoDays.Days > 0 Then
                                    CheckKey.Add(info.Key)
                                End If
                            End If
                            ' DoEvents lets the UI process pending messages while a long list is
                            ' scanned on the calling thread.
                            Application.DoEvents()
                        End If
                    Next

                    For Each checkedKey As String In CheckKey
                        cache.AddCheckedKeys(checkedKey)
                    Next

                    ' The upload time moves forward only when something was queued, but Save runs
                    ' in either case.
                    If CheckKey.Count > 0 Then
                        cache.SetUploadTime(DateTime.Now)
                    End If
                    cache.Save()
                End If
            End If

            ' The loaded event fires whenever the list exists, even when it is empty or no check
            ' was due.
            If versionInfos IsNot Nothing Then
                versionInfos.Exchange()
                Me.OnSoftVersionDataLoaded(versionInfos, True, "")
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub CheckNetVersionDataThread(ByVal versionInfo As tbVersionInfo)
        Try
            If My.Computer.Network.IsAvailable = False Then
                Return
            End If
            versionInfo.SendVersionData()
        Catch ex As Exception
        End Try
    End Sub


    Private Sub ShowMini()
        Try
            Me.weatherMain.Visible = True

            ' The city is read from the same DB key that SaveWeatherCity writes.
            Dim city As String = GetDB().DBInfoGetValue(DBInfoKey.WeatherCityName)
            Me.weatherMain.LoadWeatherByCityName(city)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub SaveWeatherCity(ByVal cityName As String)
        Try
            Dim db As MusicDB = GetDB()
            db.Insert_DBInfo(DBInfoKey.WeatherCityName, cityName)
        Catch ex As Exception

        End Try
    End Sub

    Private Sub initMainWindow(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Me.WindowState = FormWindowState.Minimized Then
            Me.WindowState = FormWindowState.Normal
        End If

        ' In mini mode without a mini form, the method returns and neither window is shown.
        If IniSetting.GetShowMini() Then
            If IsNothing(Me.miniForm) Then
                Return
            End If
            BtnNormalToMini(sender, e)
            Me.miniForm.Activate()
        Else
            Me.Show()
            Me.Activate()
        End If
    End Sub


    Private Sub frmsetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim new_frm As New frmsetting(Me, FunctionKey.Setting)
        new_frm.StartPosition = FormStartPosition.CenterScreen
        new_frm.ShowDialog()
    End Sub

    Private Sub TaskList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowTaskList(True)
    End Sub

    ''' <summary>
    ''' 启动音乐播放
    ''' </summary>
    Private Sub tsmiPlayer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.tbPlayer_Play(Me.tbPlayer, New EventArgs())
    End Sub


    Private Sub tsmiNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiNext.Click
        Me.tbPlayer_NextVideo(Me.tbPlayer, New EventArgs)
    End Sub

    ''' <summary>
    ''' 退出程序
    ''' </summary>
    Private Sub tsmiExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' The flag is set before Close, so it is already true while the closing events run.
        Me.isExiting = True
        Me.Close()
    End Sub

    ''' <summary>
    ''' 检查更新
    ''' </summary>
    Private Sub tsCheckUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.CheckUpdateNow(Me.tsmiCheckUpdate, New EventArgs)
    End Sub

    Private Sub InitLocalSoftUpdateTools()
        Dim plugin As Components.IPluginCheckLocalSoftUpdate = Nothing
        ' This lookup finds the form only after RegisterLocalSoftUpdateForm has added it.
        ' Otherwise the method returns silently.
        plugin = DirectCast(Me.GetService(GetType(Components.IPluginCheckLocalSoftUpdate)), Components.IPluginCheckLocalSoftUpdate)
        If plugin Is Nothing Then
            Return
        End If
        plugin.CheckLocalSoftUpdate()
    End Sub

    Private Sub RegisterLocalSoftUpdateForm()
        Dim new_frm As Object = New LocalSoftUpdateForm(Me)
        pluginServices.AddService(GetType(Components.IPluginCheckLocalSoftUpdate), new_frm)
    End Sub

    Public Sub ProcessAutoInstallArgs(ByVal strArgs As String, Optional ByVal isFormAtStartup As Boolean = False)
        ' Arguments carrying the no-frame marker are ignored entirely.
        If strArgs.Contains(MainForm.STRNOFRAMEIDENTIFIER) Then
            Return
        End If

        Try
            Dim queryBaseUrl As String = tbUrlHelper.GetWWWAndSSLDomainUrl()
            Dim actionValue As String
            ' The action is lower-cased and trimmed, so the comparisons below do not depend on
            ' case or surrounding spaces.
            actionValue = Utility.GetParamValueFromQuery("action", strArgs, queryBaseUrl).ToLower().Trim()

            If actionValue = "installsingleapp" Then
                Dim pkgid As String = Utility.GetParamValueFromQuery("pkgid", strArgs, queryBaseUrl)
                ' Only a non-empty value that contains the text "pkgid" installs an app. Any other
                ' value for this action opens the soft center.
                If pkgid.Length > 0 AndAlso pkgid.ToLower().Contains("pkgid") Then
                    InstallSingleAppByPkgid(pkgid, "", "")
                    Return
                End If
                OpenSoftCenter()
                Return
            End If

            If actionValue = "opensoftcenter" Then
                OpenDownloadUrl(strArgs, queryBaseUrl)
                Return
            End If

            If actionValue = "installapp" Then
                InstallUIRqst(strArgs, queryBaseUrl)
                Return
            End If

            If actionValue = "installappgroup" Then
                Me.InstallSingleAppGroupByPkgid(strArgs, queryBaseUrl)
                Return
            End If

            ' Arguments with no known action are treated as a file request.
            Dim fileName As String = Utility.GetParamValueFromQuery("filename", strArgs, queryBaseUrl)
            ProcessFileArgs(fileName, isFormAtStartup)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub OpenDownloadUrl(ByVal strArgs As String, ByVal queryBaseUrl As String)
        Dim strUrl As String = Utility.GetParamValueFromQuery("url", strArgs, queryBaseUrl)
        Dim source As NetDiskSource = Utility.CheckUrlIsNetDisk(strUrl)

        ' Net-disk links are resolved in a dialog first, using late-bound calls through Object. A
        ' failed result whose user chose the share page goes on to the checks below.
        If source <> NetDiskSource.None Then
            Dim objResult As Object = CoreDownloadHelper.Instance(Me).Analyse115DownloadUrlForm(source, strUrl, Me.Language, Me, "", "")
            Dim frmAnalyse As Object = objResult
            frmAnalyse.ShowDialog()

            If objResult.IsDownload = True Then
                ' The URL resolved by the dialog is downloaded, with the original link passed
                ' along as well.
                Me.CreateDownloadItemInfo(CStr(frmAnalyse.Url), "", strUrl)
                Return
            End If

            If objResult.IsGoTo115Url = False Then
                Return
            End If

            frmAnalyse = Nothing
        End If

        ' Links on the site's own domain go to app install or the soft center. Any other link is
        ' shown in the main form.
        If strUrl.ToLower().Contains(tbUrlHelper.GetWWWAndSSLDomainUrl()) Then
            Dim pkgid As String = Utility.GetParamValueFromQuery("pkgid", strUrl)
            If pkgid.ToLower().Contains("pkgid") Then
                InstallSingleAppByPkgid(strUrl, pkgid, "")
                Return
            End If
            OpenSoftCenter()
            Return
        End If

        ShowMainForm(strUrl)
    End Sub

End Class
End Namespace
