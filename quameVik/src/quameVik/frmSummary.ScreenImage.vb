Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmSummary

    Private mShareImage As Image
    Private mWeibo As Welmero.AppUnion.PluginSinaWeiBo

    Private Function GetDeviceInfoCache() As tbDeviceInfoCache
        Return tbDeviceInfoCache.GetInstance()
    End Function

    ''' <summary>A picture of that device's screen (Nothing when it gives none).</summary>
    Private Function GetScreenshot(ByVal device As iPhoneDevice) As Image
        If device Is Nothing OrElse Not device.IsConnected Then Return Nothing
        Return device.GetScreenshotImage()
    End Function

    ''' <summary>Shows the picture in the live screen viewer.</summary>
    Private Sub SetImage(ByVal image As Image)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New SetImageDelegate(AddressOf SetImage), image)
            Return
        End If
        If Me.mImageViewForm IsNot Nothing AndAlso Not Me.mImageViewForm.IsDisposed Then
            Me.mImageViewForm.SrcPicture = image
        End If
    End Sub

    Private Sub SetButtonsEnabled(ByVal enabled As Boolean)
        Me.SetScreenshotButtonEnabled(enabled)
    End Sub

    ''' <summary>Whether the device's screen can be shown (connected, its screenshot service runs).</summary>
    Private Function CanShowScreen() As Boolean
        Return Me.ScreentShot()
    End Function

    ''' <summary>A short state text under the device name (hidden when empty).</summary>
    Private Sub SetStatus(ByVal text As String)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New SetTextDelegate(AddressOf SetStatus), text)
            Return
        End If
        Me.lblDownloadProgress.Text = text
        Me.lblDownloadProgress.Visible = Not String.IsNullOrEmpty(text)
    End Sub

    ''' <summary>The screen can't be shown: no viewer runs, the buttons are usable again and the user is told.</summary>
    Private Sub EnsureFlags()
        Me.hasClosed = True
        Me.SetButtonsEnabled(True)
        Me.ShowScreenshotFailed()
    End Sub

    ''' <summary>The local file a picture of that name (or path) is kept in.</summary>
    Private Function GetPictureFileName(ByVal c As Object) As String
        Dim name As String = CStr(c)
        If Path.IsPathRooted(name) Then Return name
        Folder.CheckFolder(Folder.CacheFolder)
        Return Path.Combine(Folder.CacheFolder, name)
    End Function

    ''' <summary>The picture at that address (Nothing when it can't be had in the time given, in ms).</summary>
    Private Function GetImage(ByVal url As String, ByVal timeout As Integer) As Image
        Return Common.DownloadImage(url, timeout)
    End Function

    ''' <summary>The server folder the device pictures are fetched from.</summary>
    Private Function ExApplicationPath() As String
        Return WebUrl.ScreenShotShellUrl
    End Function

    ''' <summary>Shares the picture through the program's Weibo plugin (after its sign-in).</summary>
    Private Sub ShareImage(ByVal image As Image)
        If image Is Nothing OrElse Me.mApplication Is Nothing Then Return
        Me.mShareImage = image
        If Me.mWeibo Is Nothing Then
            Me.mWeibo = TryCast(Me.mApplication.GetPlugin(GetType(Welmero.AppUnion.PluginSinaWeiBo)), Welmero.AppUnion.PluginSinaWeiBo)
        End If
        If Me.mWeibo Is Nothing Then Return
        Me.mWeibo.SetTextImgHander(New SinaWeiBoHandler(AddressOf SendSharedImage))
        Me.mWeibo.LoginSinaWeiBo()
    End Sub

    Private Sub SendSharedImage()
        If Me.InvokeRequired Then
            Me.Invoke(New InvokeDelegate(AddressOf SendSharedImage))
            Return
        End If
        If Me.mShareImage Is Nothing Then Return
        Dim file As String = String.Concat(Folder.TempFolder, Common.GenerateGuid(), ".png")
        Me.mShareImage.Save(file, Imaging.ImageFormat.Png)
        Me.mWeibo.ReadySendMessage(Language.GetString("s_share_assistant_for_devices_tip"), file, ScoreAction.GetScrenshot, "")
    End Sub

End Class
End Namespace
