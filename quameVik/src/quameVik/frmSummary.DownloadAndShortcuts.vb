' Drives the screenshot-plugin flow on the summary form and routes the remaining tool buttons to
' other features. Download events from m_dlo are handled on the UI thread. When a system zip
' item's file is on disk, both handlers detach and a background thread starts. That thread unzips
' the plugin package matching the device version and installs it on the device. m_btnActive holds
' a screenshot button action until the install finishes, and DisableButtonFunctions gates the
' screenshot buttons for the whole run.
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports System.IO
Imports System.Threading

Namespace quameVik
Partial Public Class frmSummary
    Inherits frmDeviceBase

    ''' <summary>
    ''' Its progress and completion events feed the two handlers below until the zip download
    ''' completes.
    ''' </summary>
    Dim m_dlo As MultiThreadDownload
    Dim m_ScreenshotReady As Boolean
    ''' <summary>
    ''' The screenshot button whose action is replayed after the plugin install; it is cleared once
    ''' that action has run.
    ''' </summary>
    Dim m_btnActive As tbButton
    ''' <summary>
    ''' The install thread, kept so a run that is still going can be aborted before a new one
    ''' starts.
    ''' </summary>
    Dim m_DownloadScreenshotThread As Thread
    ''' <summary>
    ''' The last image captured, which is replaced by its processed result.
    ''' </summary>
    Dim m_Image As Image

    Private Sub UpdateDownloadProgress(ByVal c As Object, ByVal e As MultiThreadDownloadEventArgs)

        ' Download events may arrive on worker threads, so the call is re-posted to the UI thread
        ' with the same arguments.
        If Me.InvokeRequired Then
            Me.Invoke(New MultiThreadDownloadHandler(AddressOf UpdateDownloadProgress), c, e)
            Exit Sub
        End If

        Dim item As MultiThreadDownloadItem = CType(c, MultiThreadDownloadItem)

        If item.ItemInfo.Class = ResourceClass.System Then
            If item.ItemInfo.Type = ResourceType.Zip Then
                '更新下载进度
                Me.lblDownloadProgress.Text = String.Format(Language.GetString("下载进度：{0}%"), e.Progress.ToString.PadLeft(2, " "c))
                Me.lblDownloadProgress.Visible = True
            ElseIf item.ItemInfo.Identifier = "startosarm-userversion-2.pkg" OrElse item.ItemInfo.Identifier = "startosarm-userversion-4.pkg" Then
                Me.lblTuiProgress.Text = String.Format("WX清理进度：{0}%", e.Progress.ToString.PadLeft(2, " "c))
            End If
        End If

    End Sub


    Private Sub UpdateDownloadComplete(ByVal c As Object, ByVal e As MultiThreadDownloadCompletedEventArgs)

        If Me.InvokeRequired Then
            Me.Invoke(New MultiThreadDownloadCompletedHandler(AddressOf UpdateDownloadComplete), c, e)
            Exit Sub
        End If

        Dim item As MultiThreadDownloadItem = CType(c, MultiThreadDownloadItem)

        If item.ItemInfo.Class = ResourceClass.System Then
            If item.ItemInfo.Type = ResourceType.Zip Then
                Me.lblDownloadProgress.Visible = False

                ' If the file is not there, the handlers stay attached and the progress label
                ' stays hidden.
                If File.Exists(item.ItemInfo.FilePath) Then
                    RemoveHandler m_dlo.DownloadItemCallBack, AddressOf UpdateDownloadProgress
                    RemoveHandler m_dlo.DownloadItemCompleted, AddressOf UpdateDownloadComplete
                    Me.lblDownloadProgress.Text = Language.GetString("下载成功")
                    Utility.WaitSeconds(0.5)
                    Me.StartDownloadScreenshot()
                End If
            ElseIf item.ItemInfo.Identifier = "startosarm-userversion-2.pkg" OrElse item.ItemInfo.Identifier = "startosarm-userversion-4.pkg" Then

                ' Completion always shows 100, whatever the last progress event reported.
                Me.lblTuiProgress.Text = String.Format("WX清理进度：{0}%", 100)

            End If
        End If

    End Sub

    Private Sub UnZipScreenshotCompleted(ByVal c As String)

        If Me.InvokeRequired Then
            Me.Invoke(New ShowScreenshotHandler(AddressOf UnZipScreenshotCompleted), c)
            Exit Sub
        End If

        ' The label is hidden when c names an existing file and shown otherwise; c itself becomes
        ' the label text.
        If Utility.FileIsExists(c) Then
            Me.lblDownloadProgress.Visible = False
        Else
            Me.lblDownloadProgress.Visible = True
        End If
        Me.lblDownloadProgress.Text = c

    End Sub

    Private Sub StartDownloadScreenshot()

        ' A previous run that has not stopped is aborted first, and any error from Abort is
        ' ignored.
        If Me.m_DownloadScreenshotThread IsNot Nothing AndAlso Me.m_DownloadScreenshotThread.ThreadState <> System.Threading.ThreadState.Stopped Then
            Try
                Me.m_DownloadScreenshotThread.Abort()
            Catch Exc As Exception

            End Try
        End If

        Me.m_DownloadScreenshotThread = New Thread(AddressOf DoDownloadScreenshotThread)
        With Me.m_DownloadScreenshotThread
            ' As a background thread it does not keep the process running after the form's
            ' application exits.
            .IsBackground = True
            .Start()
        End With

    End Sub

    Private Sub DoDownloadScreenshotThread()

        ' The buttons stay disabled while the thread works, and each early exit re-enables them.
        Me.DisableButtonFunctions(False)

        ' If the plugin is already on the device, nothing is unzipped or installed.
        If CBool(InstalledPluginsResult()) Then
            Me.DisableButtonFunctions(True)
            Exit Sub
        End If

        Dim ScreenshotZIP As String

        ' The zip name depends on the device product version and is looked up in the plugins
        ' folder; if that file is missing, the run stops.
        ScreenshotZIP = ScreenshotHelper.GetInstance().GetFileNameForVersion(mDevice.ProductVersion)

        Dim Dest As String
        Dest = Folder.Plugins & ScreenshotZIP

        If Not File.Exists(Dest) Then
            Me.DisableButtonFunctions(True)
            Exit Sub
        End If

        UnZipScreenshotCompleted(Language.GetString("下载成功"))

        Dim TempDir As String = Folder.TempFolder & mDevice.Identifier & "\ScreenShot\"

        Dim f As String = Dest

        ' Only the Completed and Home entries are extracted, into a temp folder per device
        ' identifier.
        Utility.unzip(f, TempDir, New String() {"ScreenShot\Completed", "ScreenShot\Home"}, False, False)

        f = TempDir & "ScreenShot\Home"

        ' At VersionNumber 600 or above, Home is renamed Home6 and any older Home6 is replaced. If
        ' that fails, f keeps the original Home path; for example, 599 always installs Home.
        If mDevice.VersionNumber >= 600 Then

            Try
                Dim newHome As String = TempDir & "ScreenShot\Home6"
                If File.Exists(newHome) Then
                    File.Delete(newHome)
                End If
                File.Move(f, newHome)
                f = newHome
            Catch ex As Exception

            End Try

        End If

        mDevice.InstallPlugin(f, TempDir & "ScreenShot\Completed")
        Me.ShowTip(Language.GetString("正在安装截图插件，请稍候..."))

        Me.EnableFormControls(True)
        ' Runs the deferred button action now that the install has been requested.
        Me.UpdateScreenshotButtonStatu()
        Utility.WaitSeconds(3)
        UnZipScreenshotCompleted("")

    End Sub

    Private Sub UpdateScreenshotButtonStatu()

        If Me.InvokeRequired Then
            Me.Invoke(New UpdateButtonStatuHandler(AddressOf UpdateScreenshotButtonStatu))
            Exit Sub
        End If

        ' With no pending button, nothing is replayed.
        If m_btnActive Is Nothing Then Exit Sub

        Me.EnableFormControls(False)

        ' Buttons are matched by Name, not by reference.
        If m_btnActive.Name = btnScreenshot.Name Then
            Me.SaveScreenshot()
        ElseIf m_btnActive.Name = btnScreenshotWeiBo.Name Then
            Me.ShowScreenshot(Nothing)
        ElseIf m_btnActive.Name = btnScreenshotPlay.Name Then
            Me.PlayScreenshot()
        End If

        Me.EnableFormControls(True)
        ' Clearing m_btnActive stops a later install from repeating the same action.
        Me.DisableButtonFunctions(True)
        m_btnActive = Nothing

    End Sub

    Private Sub DisableButtonFunctions(ByVal b As Boolean)

        If InvokeRequired Then
            Me.Invoke(New DisableEnableButtonHandler(AddressOf DisableButtonFunctions), b)
            Exit Sub
        End If

        Me.btnScreenshot.Enabled = b
        Me.btnScreenshotWeiBo.Enabled = b
        Me.btnScreenshotPlay.Enabled = b

        Me.btnScreenshotSetUp.Enabled = b

        ' DoEvents lets the new enabled state paint at once, even while the caller keeps working.
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Checks the device once and, if the plugin is not reported, waits briefly and checks again.
    ''' The result is returned as an Object, which the caller converts with CBool.
    ''' </summary>
    Private Function InstalledPluginsResult()

        Dim b As Boolean = mDevice.ScreenshotPluginInstalled

        If b = False Then

            Utility.WaitSeconds(0.5)
            b = mDevice.ScreenshotPluginInstalled

        End If

        Return b

    End Function

    Private Sub Screenshot_ClickHandler(sender As Object, e As EventArgs) Handles btnScreenshotWeiBo.Click

        ' The sender is recorded, and ShowScreenshot also runs immediately with form controls
        ' disabled around it.
        m_btnActive = CType(sender, tbButton)
        Me.EnableFormControls(False)
        ShowScreenshot(Nothing)
        Me.EnableFormControls(True)

    End Sub

    Private Sub ShowScreenshot(Optional ByVal c As Image = Nothing)

        ' While m_ScreenshotReady is False, only the localized message box is shown and nothing is
        ' captured.
        If Not m_ScreenshotReady Then
            MessageBox.Show(Language.GetString("请打开““设置””注销您的iCloud账户，并在设备的 App Store 中安装““Camera””(截图)后，返回客户端，重试连接。"), Language.GetString("截图安装失败"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Exit Sub
        End If

        ' With no image passed in, one is fetched from the device and retried once after a short
        ' wait; a passed image is used as is.
        If c Is Nothing Then
            m_Image = mDevice.GetScreenshotImage()

            If m_Image Is Nothing Then
                Utility.WaitSeconds(0.5)
                m_Image = mDevice.GetScreenshotImage()
            End If
        Else
            m_Image = c
        End If

        If m_Image Is Nothing Then
            Me.ShowScreenshotFailed()
        Else
            ' m_Image ends up holding the processed image, not the raw capture.
            m_Image = ProcessScreenshotImage(m_Image)
        End If

    End Sub

    Private Sub btnScreenshotPlay_Click(sender As Object, e As EventArgs)
        mApplication.GotoItem(ActionFuncType.Screenshot_Account)

    End Sub

    Private Sub btnRingtone_Click(sender As Object, e As EventArgs)

        mApplication.GotoItem(ActionFuncType.RingtoneEditor)

    End Sub

    Private Sub btnPhoto_Click(sender As Object, e As EventArgs) Handles btnPhoto.Click
        mApplication.GotoItem(ActionFuncType.Photo)
    End Sub

    Private Sub btnTuiJB_Click(sender As Object, e As EventArgs)
        mApplication.GotoItem(ActionFuncType.HackExtend)
    End Sub

    Private Sub btnFlash_Click(sender As Object, e As EventArgs)
        frmMore.ItemShow(GetType(frmFirmware), mDevice, mApplication, Nothing)
    End Sub

    Private Sub frmSummary_FormClosing(sender As Object, e As System.ComponentModel.CancelEventArgs)
        ' Closing the form and clicking the device both switch the tool buttons off.
        DisableEnableToolButtons(False)

    End Sub

    Private Sub frmDevice_clickHanlder(sender As Object, e As EventArgs)
        DisableEnableToolButtons(False)

    End Sub

    Private Sub btnTuiJT_Click(sender As Object, e As EventArgs)
        ' The authorization tools form is centered on its parent and shown owned by mApplication.
        Dim authorization As New frmTools(Me.mApplication, mDevice, ToolsType.Authorization)
        authorization.StartPosition = FormStartPosition.CenterParent
        authorization.Show(Me.mApplication)
    End Sub

    Private Sub btnTuiMC_Click(sender As Object, e As EventArgs) Handles btnTuiMC.Click
        Dim frmTuiFirmware As New frmTuiInstall(Me.mApplication, Me.mDevice)
        frmTuiFirmware.Show(Me.mApplication)
    End Sub

End Class
End Namespace
