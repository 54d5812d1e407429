Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmSummary

    Private Delegate Sub SetPictureHandler(ByVal img As Image)

    ''' <summary>Shows the device's screen in the preview window (the screenshot service's disk image is in place).</summary>
    Private Sub DoScreenshot()
        Me.mReGetScreenshot = Me.mDevice IsNot Nothing AndAlso Me.mDevice.IsConnected
        Me.ShowReGetScreenshotWindow()
    End Sub

    ''' <summary>Progress of the screenshot plug-in's download, shown under the device name.</summary>
    Private Sub OnDownloading(ByVal sender As Object, ByVal e As MultiThreadDownloadEventArgs)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MultiThreadDownloadHandler(AddressOf OnDownloading), sender, e)
            Return
        End If
        If Not Me.IsScreenshotPluginItem(e.ItemInfo) Then Return
        Me.lblDownloadProgress.Text = String.Format(Language.GetString("下载进度：{0}%"), e.Progress.ToString.PadLeft(2, " "c))
        Me.lblDownloadProgress.Visible = True
    End Sub

    ''' <summary>The screenshot plug-in is downloaded: the screenshot is taken.</summary>
    Private Sub OnDownloaded(ByVal sender As Object, ByVal e As MultiThreadDownloadCompletedEventArgs)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MultiThreadDownloadCompletedHandler(AddressOf OnDownloaded), sender, e)
            Return
        End If
        If Not Me.IsScreenshotPluginItem(e.ItemInfo) Then Return
        RemoveHandler devUpdateDownload.DownloadItemCallBack, AddressOf OnDownloading
        RemoveHandler devUpdateDownload.DownloadItemCompleted, AddressOf OnDownloaded
        Me.lblDownloadProgress.Visible = False
        If Not e.Cancel AndAlso File.Exists(e.FilePath) AndAlso Me.mDevice IsNot Nothing Then
            Me.DoScreenshot()
        End If
    End Sub

    Private Function IsScreenshotPluginItem(ByVal info As MultiThreadDownloadItemInfo) As Boolean
        If info Is Nothing OrElse Me.mDevice Is Nothing Then Return False
        Return info.Url = ScreenshotHelper.GetInstance().GetScreenshotPluginDownloadUrl(Me.mDevice.ProductVersion)
    End Function

    ''' <summary>Downloads the picture of the device's shell a screenshot is framed in to the path given (a String).</summary>
    Private Sub GetMGetScreenPath(ByVal obj As Object)
        Try
            Dim filePath As String = CStr(obj)
            Dim shellImage As Image = Common.DownloadImage(WebUrl.ScreenShotShellUrl & Path.GetFileName(filePath), 3000)
            If shellImage IsNot Nothing Then
                Try
                    shellImage.Save(filePath, Imaging.ImageFormat.Png)
                Finally
                    shellImage.Dispose()
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>Whether the device is connected and runs its screenshot service.</summary>
    Private Function ScreentShot() As Boolean
        Return Me.mDevice IsNot Nothing AndAlso Me.mDevice.IsConnected AndAlso Me.mDevice.StartScreenshot()
    End Function

    Private Sub ShowScreenshotFailed()
        MessageBox.Show(Language.GetString("screenshot-iphone-no-activation"), Language.GetString("common_info"), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>Hides the tip windows shown over this page (those of that name; all when the name is empty).</summary>
    Private Sub HideAPopupWindow(ByVal name As String)
        For Each frm As Form In New List(Of Form)(Application.OpenForms.Cast(Of Form)())
            If TypeOf frm Is frmTipInfo AndAlso (String.IsNullOrEmpty(name) OrElse frm.Name = name) Then
                frm.Hide()
            End If
        Next
    End Sub

    ''' <summary>A picture of the device's screen (Nothing when it gives none after a few tries).</summary>
    Private Function GetScreenshotImg() As Image
        Return Me.GetScreenshot()
    End Function

    ''' <summary>A black screenshot: the device hid its screen (locked), the preview tells so.</summary>
    Private Function CheckScreenshotSize(ByVal image As Image) As Boolean
        Return Me.IsBlackScreen(image)
    End Function

    Private Sub SetImageByPreview(ByVal preview As frmPreview, ByVal image As Image)
        preview.SetPictureBoxImage(image)
    End Sub

    Private Sub SetScreenshotButtonEnabled(ByVal enabled As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New SetEnabledDelegate(AddressOf SetScreenshotButtonEnabled), enabled)
            Return
        End If
        Me.btnScreenshot.Enabled = enabled
        Me.btnScreenshotSetUp.Enabled = enabled
        Me.btnScreenshotPlay.Enabled = enabled
        Me.btnScreenshotWeiBo.Enabled = enabled
    End Sub

End Class
End Namespace
