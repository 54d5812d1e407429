' Takes device screenshots for the summary form and makes sure the screenshot plugin the device
' needs is present. Capture polls the device with short waits. A separate check treats an image
' whose centre row and column are all black as unusable. Plugin setup first looks for the plugin
' file locally, then joins a matching active download, and otherwise asks the user before starting
' a download through the shared download manager. Progress and completion events may arrive off
' the UI thread, so they are marshalled onto it; on completion the handlers are removed and the
' daemon check runs.
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.Components
Imports System.IO

Namespace Welmero.AppUnion
Partial Public Class iPhoneSummaryForm
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' Application host, used to resolve services and to own the confirmation dialog.
    ''' </summary>
    Private App As IApplication
    ''' <summary>
    ''' Fetched lazily from App in both the check and bind methods, so either may run first.
    ''' </summary>
    Private dm As PluginDownloadManager
    ''' <summary>
    ''' Viewer whose SrcPicture receives screenshots through ThreadBeginScreenshot, so it must be
    ''' set before that runs.
    ''' </summary>
    Private ImageForm As tbImageViewForm

#Region "Screenshot"

    ''' <summary>
    ''' Makes up to four capture attempts: one first try, one retry after half a second, then up to
    ''' two more in the loop, for at most about 1.5 s of waiting. If all fail, the user is told and
    ''' Nothing is returned, so callers must handle a null image.
    ''' </summary>
    Private Function GetScreenshotImage() As Image
        Dim screenshot As Image
        Dim retry As Integer

        screenshot = Me.Device.GetScreenshotImage
        If screenshot Is Nothing Then
            Utility.WaitSeconds(0.5)
            screenshot = Me.Device.GetScreenshotImage
        End If
        retry = 2
        While screenshot Is Nothing AndAlso retry > 0
            Utility.WaitSeconds(0.5)
            screenshot = Me.Device.GetScreenshotImage
            retry -= 1
        End While
        If screenshot Is Nothing Then
            MessageBox.Show(Language.GetString("screenshot-iphone-no-activation"), Language.GetString("common-info"), MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Return screenshot
    End Function

    ''' <summary>
    ''' Returns True when the image is Nothing, or when every pixel on the middle column and the
    ''' middle row is opaque black; the first other pixel returns False. For a 320x480 image it
    ''' reads column 160 for rows 0 to 479, then row 240 for columns 0 to 319.
    ''' </summary>
    Private Function IsScreenshotEncryption(ByVal screenshot As Image) As Boolean
        Dim result As Boolean
        Dim screenshotBmp As Bitmap
        Dim i, ii As Integer
        Dim c As Color
        Dim x, y As Integer

        result = True
        If screenshot Is Nothing Then Return result

        ' Pixels are read from a Bitmap copy, which the Finally disposes on every return path.
        screenshotBmp = New Bitmap(screenshot)
        Try
        i = CInt(screenshotBmp.Width / 2)
        y = CInt(screenshotBmp.Height / 2)

        ' x is reused as the loop limit, first the last row index and later the last column index.
        x = screenshotBmp.Height - 1
        ii = 0
        While ii <= x
            c = screenshotBmp.GetPixel(i, ii)

            ' All four channels are compared, alpha included, so a transparent black pixel does
            ' not count as black.
            If c.A <> Color.Black.A OrElse _
               c.R <> Color.Black.R OrElse _
               c.G <> Color.Black.G OrElse _
               c.B <> Color.Black.B Then Return False

            ii += 1
        End While

        i = 0
        x = screenshotBmp.Width - 1
        While i <= x
            c = screenshotBmp.GetPixel(i, y)

            If c.A <> Color.Black.A OrElse _
               c.R <> Color.Black.R OrElse _
               c.G <> Color.Black.G OrElse _
               c.B <> Color.Black.B Then Return False

            i += 1
        End While

        Return result
        Finally
            screenshotBmp.Dispose()
        End Try
    End Function

    ''' <summary>
    ''' Puts the check icon on one of the two menu items to show which capture mode is saved, then
    ''' opens the menu just under the button.
    ''' </summary>
    Private Sub btnScreenshotSetUp_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnScreenshotSetUp.Click
        If IniSettingCommon.GetScreenshotShell Then
            Me.tsmiScreenshotShell.Image = My.Resources.icon_checked
            Me.tsmiScreenshot.Image = Nothing
        Else
            Me.tsmiScreenshotShell.Image = Nothing
            Me.tsmiScreenshot.Image = My.Resources.icon_checked
        End If
        Me.munSetUp.Show(Me.btnScreenshotSetUp, New Point(0, Me.btnScreenshotSetUp.Bottom + 1))

    End Sub

    ''' <summary>
    ''' Selects the plain screenshot mode and persists it, mirroring the shell handler below.
    ''' </summary>
    Private Sub tsmiScreenshot_CheckChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.tsmiScreenshotShell.Image = Nothing
        Me.tsmiScreenshot.Image = My.Resources.icon_checked
        IniSettingCommon.SetScreenshotShell(False)

    End Sub

    Private Sub tsmiScreenshotShell_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.tsmiScreenshotShell.Image = My.Resources.icon_checked
        Me.tsmiScreenshot.Image = Nothing
        IniSettingCommon.SetScreenshotShell(True)
    End Sub

    Private Sub ThreadBeginScreenshot(ByVal screenshot As Image)

        ' BeginInvoke queues the call and returns at once, so a worker thread does not wait for
        ' the viewer update; the method then re-enters itself on the UI thread.
        If Me.InvokeRequired Then
            Me.BeginInvoke(New ImageInvoke(AddressOf ThreadBeginScreenshot), New Object() {screenshot})
        Else
            Me.ImageForm.SrcPicture = screenshot
        End If

    End Sub

#End Region

#Region "Screenshot Plugin download"

    Private Sub CheckScreenshotPlugin()
        Dim mgr As MessageInfoForm
        Dim er As String
        Dim desc As String
        Dim scdaemon_plist As String

        ' An empty or blank result means no plugin is known for the device's product version, and
        ' the user gets an information message instead.
        er = ScreenshotPluginClass.GetInstance.GetPlugVersion(Me.Device.ProductVersion)
        If er.Trim.Length <= 0 Then
            desc = Language.GetString("screenshot-plugin-desc")
            If Me.Device.ProductVersion.Trim.Length = 0 Then
                desc = Language.GetString("")
            End If
            MessageBox.Show(desc, Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        ' The two parts are joined as they are, with no separator added.
        scdaemon_plist = String.Concat(Folder.Plugins, er)

        ' If the plugin is already on disk, downloading is skipped and the daemon check runs
        ' directly.
        If File.Exists(scdaemon_plist) = True Then
            Me.CheckScreenshotScdaemon()
            Exit Sub
        End If

        ' Any exception in the local-copy attempts is swallowed, so the method falls through to
        ' the download path.
        Try
            Dim plist_file As String = scdaemon_plist.Replace("", "")

            If File.Exists(plist_file) = True Then
                File.Copy(plist_file, scdaemon_plist)
                Me.CheckScreenshotScdaemon()
                Exit Sub
            Else
                plist_file = scdaemon_plist.Replace("", "")

                If File.Exists(plist_file) = True Then
                    File.Copy(plist_file, scdaemon_plist)
                    Me.CheckScreenshotScdaemon()
                    Exit Sub
                End If
            End If

        Catch ex As Exception
        End Try

        '对下载的项目进行绑定
        If Me.BindScreenshotPluginControls() Then
            ' Reached when a matching download is already running; BindScreenshotPluginControls
            ' has already reattached this form's handlers, so only a message is shown.
            MessageBox.Show(Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Exit Sub
        End If

        mgr = New MessageInfoForm(Me.App, MessageInfoType.OKCancel, Language.GetString("common-tip"), Language.GetString("iphone-screenshot-tip"))
        mgr.cbxRememberChoice.Visible = False
        mgr.StartPosition = FormStartPosition.CenterScreen
        mgr.lblTitle.TextAlign = ContentAlignment.MiddleLeft
        mgr.ShowDialog()
        ' The result is read before Dispose, because the dialog is not touched after that.
        Dim choice As MessageInfoResult = mgr.Result
        mgr.Dispose()

        If choice <> MessageInfoResult.OK Then Exit Sub

        If Me.dm Is Nothing Then
            Me.dm = CType(Me.App.GetService(GetType(PluginDownloadManager)), PluginDownloadManager)
        End If

        '下载插件
        RemoveHandler Me.dm.DownloadItemCallBack, AddressOf DownloadPluginCallBack
        ' Removing before adding keeps exactly one subscription per handler however often this
        ' runs; removing a delegate that is not attached does nothing.
        AddHandler Me.dm.DownloadItemCallBack, AddressOf DownloadPluginCallBack
        RemoveHandler Me.dm.DownloadItemCompleted, AddressOf DownloadPlugCompleteCallBack
        AddHandler Me.dm.DownloadItemCompleted, AddressOf DownloadPlugCompleteCallBack
        Me.dm.ScreenshotPluginDownload(Me.Device.ProductVersion)
    End Sub

    ''' <summary>
    ''' Scans the manager's active downloads for one whose URL equals the plugin URL for this
    ''' device's version. On a match it re-hooks the progress and completion handlers and returns
    ''' True; otherwise it returns False with nothing attached.
    ''' </summary>
    Private Function BindScreenshotPluginControls() As Boolean
        Dim result As Boolean = False
        Dim url As String

        If Me.dm Is Nothing Then
            Me.dm = CType(Me.App.GetService(GetType(PluginDownloadManager)), PluginDownloadManager)
        End If

        url = ScreenshotPluginClass.GetInstance.GetScreenshotPluginDownloadUrl(Me.Device.ProductVersion)

        For Each item As MultiThreadDownloadItem In Me.dm.DownloadingList
            If item.ItemInfo.Url = url Then
                result = True
                RemoveHandler Me.dm.DownloadItemCallBack, AddressOf DownloadPluginCallBack
                AddHandler Me.dm.DownloadItemCallBack, AddressOf DownloadPluginCallBack
                RemoveHandler Me.dm.DownloadItemCompleted, AddressOf DownloadPlugCompleteCallBack
                AddHandler Me.dm.DownloadItemCompleted, AddressOf DownloadPlugCompleteCallBack
                Return result
            End If
        Next

        Return result
    End Function

    Private Sub DownloadPluginCallBack(ByVal sender As Object, _
                                       ByVal e As MultiThreadDownloadEventArgs)

        Dim item As MultiThreadDownloadItem

        ' Invoke blocks the calling thread until the UI thread has run the handler, and then the
        ' original call exits.
        If Me.InvokeRequired Then
            Me.Invoke(New MultiThreadDownloadHandler(AddressOf DownloadPluginCallBack), New Object() {sender, e})
            Exit Sub
        End If

        item = CType(sender, MultiThreadDownloadItem)

        ' Only tool-class plugin items update the label, so other downloads sharing the manager
        ' are ignored. Progress is shown with two decimals; for example, 42.5 becomes 42.50.
        If item.ItemInfo.[Class] = ResourceClass.Tools Then

            If item.ItemInfo.Type = ResourceType.Plugins Then
                Me.lblDownloadProgress.Text = String.Format(Language.GetString("download-plugin-isdownloading"), FormatNumber(e.Progress, 2))
                Me.lblDownloadProgress.Visible = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread. The handlers are detached and the daemon check runs only when the
    ''' downloaded file exists at its local path; otherwise the handlers stay attached.
    ''' </summary>
    Private Sub DownloadPlugCompleteCallBack(ByVal sender As Object, _
                                             ByVal e As MultiThreadDownloadCompletedEventArgs)
        Dim item As MultiThreadDownloadItem

        If Me.InvokeRequired Then
            Me.Invoke(New MultiThreadDownloadCompletedHandler(AddressOf DownloadPlugCompleteCallBack), New Object() {sender, e})
            Exit Sub
        End If

        item = CType(sender, MultiThreadDownloadItem)
        If item.ItemInfo.[Class] <> ResourceClass.Tools Then Exit Sub

        If item.ItemInfo.Type = ResourceType.Plugins Then
            Me.lblDownloadProgress.Visible = False

            If File.Exists(item.ItemInfo.LocalPath) = True Then
                RemoveHandler Me.dm.DownloadItemCallBack, AddressOf DownloadPluginCallBack

                RemoveHandler Me.dm.DownloadItemCompleted, AddressOf DownloadPlugCompleteCallBack

                Me.lblDownloadProgress.Text = String.Format(Language.GetString("download-plugin-complete"), Language.GetString("screenshot-plugin"))
                ' This blocks the UI thread for half a second before the daemon check.
                Utility.WaitSeconds(0.5)

                Me.CheckScreenshotScdaemon()
            End If
        End If
    End Sub

#End Region

End Class
End Namespace
