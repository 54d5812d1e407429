' Takes a device screenshot, checks whether it is entirely black, and manages the screenshot menu
' and the plugin that the capture needs. CheckScreenshotPlugin is the entry point. It works out
' the plugin file for the device's ProductVersion. If the file is present, or another local copy
' can be copied in, it calls DoScreenshot. Otherwise it asks the user and hands off to
' ScreenshotPluginDownload through the shared MultiThreadDownload. IsPluginDownloading must run
' before the download step, because it is what fills devUpdateDownload. Both paths wire
' OnDownloading and OnDownloaded to the downloader.
Imports System.IO
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports System.Runtime.InteropServices

Namespace quameVik
Partial Public Class frmSummary
    Inherits frmDeviceBase

    ''' <summary>
    ''' Downloader shared with the rest of the form. IsPluginDownloading sets it lazily from
    ''' MultiThreadDownload.Instance(), so it is Nothing until that method has run.
    ''' </summary>
    Private devUpdateDownload As MultiThreadDownload
    ''' <summary>
    ''' Viewer that SetScreenshotPicture writes into. It must already exist when a picture arrives.
    ''' </summary>
    Private frmImageView As tbImageViewForm

    ''' <summary>
    ''' Tries up to four captures: one immediately, one retry after 0.5 s, then two more in the
    ''' loop, for at most 1.5 s of waiting. If every try fails, it warns the user and returns
    ''' Nothing, so callers must handle a null image.
    ''' </summary>
    Private Function GetScreenshot() As Image
        Dim image As Image = mDevice.GetScreenshotImage()
        If image Is Nothing Then
            Utility.WaitSeconds(0.5)
            image = mDevice.GetScreenshotImage()
        End If

        Dim nTimeOut As Integer = 2
        While image Is Nothing AndAlso nTimeOut > 0
            Utility.WaitSeconds(0.5)
            image = mDevice.GetScreenshotImage()
            nTimeOut -= 1
        End While

        If image Is Nothing Then
            tbMessageBox.Show(
                Language.GetString(LNG.FullScreenshot_Screenshot_Error_Manual_Message), 
                Language.GetString(LNG.Screenshot_Failed), 
                MessageBoxButtons.OK, 
                MessageBoxIcon.Information)
        End If

        Return image
    End Function

    ''' <summary>
    ''' Returns True for Nothing, or when every pixel along the centre column and then the centre
    ''' row is opaque black (A, R, G and B all equal to Color.Black). Any other pixel, including a
    ''' partly transparent black one, gives False.
    ''' </summary>
    Private Function IsBlackScreen(image As Image) As Boolean
        Dim ret As Boolean = True
        If image Is Nothing Then
            Return ret
        End If

        ' Copies the image into a Bitmap so that GetPixel can be used on any Image subtype.
        Dim bmp As Bitmap = New Bitmap(image)
        ' CInt rounds half to even. A width of 101 gives 50.5, which becomes 50, and a width of 3
        ' gives 1.5, which becomes 2. Both stay inside 0..Width-1.
        Dim centerX As Integer = CInt(bmp.Width / 2)
        Dim centerY As Integer = CInt(bmp.Height / 2)
        Dim pix As Color = Color.Black
        For y As Integer = 0 To bmp.Height - 1
            pix = bmp.GetPixel(centerX, y)

            If pix.A <> Color.Black.A Then
                ret = False
                Exit For
            End If

            If pix.R <> Color.Black.R OrElse
                pix.G <> Color.Black.G OrElse
                pix.B <> Color.Black.B Then
                ret = False
                Exit For
            End If
        Next y

        ' The row is scanned only if the column found nothing but black.
        If ret = True Then
            For x As Integer = 0 To bmp.Width - 1
                Dim c As Color = bmp.GetPixel(x, centerY)
                If c.A <> Color.Black.A Then
                    ret = False
                    Exit For
                End If

                If c.R <> Color.Black.R OrElse
                    c.G <> Color.Black.G OrElse
                    c.B <> Color.Black.B Then
                    ret = False
                    Exit For
                End If
            Next x
        End If

        Return ret
    End Function

    ''' <summary>
    ''' Updates the two check marks from the stored setting before showing the menu, so the menu
    ''' reflects the saved choice and not whatever was last clicked. The menu opens just below the
    ''' button, offset by its Bottom plus one.
    ''' </summary>
    Private Sub btnScreenshotSetUp_Click(ByVal sender As Object, ByVal e As EventArgs)
        If IniSetting.GetScreenshotShell() = True Then
            tsmiScreenshotShell.Image = My.Resources.Resources.tsmi_checked
            tsmiScreenshot.Image = Nothing
        Else
            tsmiScreenshotShell.Image = Nothing
            tsmiScreenshot.Image = My.Resources.Resources.tsmi_checked
        End If
        cmsSetting.Show(btnScreenshotSetUp, New Point(0, btnScreenshotSetUp.Bottom + 1))
    End Sub

    ''' <summary>
    ''' This handler and the next one keep exactly one of the two items checked and save the choice.
    ''' </summary>
    Private Sub tsmiScreenshot_Click(ByVal sender As Object, ByVal e As EventArgs)
        tsmiScreenshotShell.Image = Nothing
        tsmiScreenshot.Image = My.Resources.Resources.tsmi_checked
        IniSetting.SetScreenshotShell(False)
    End Sub

    Private Sub tsmiScreenshotShell_Click(ByVal sender As Object, ByVal e As EventArgs)
        tsmiScreenshotShell.Image = My.Resources.Resources.tsmi_checked
        tsmiScreenshot.Image = Nothing
        IniSetting.SetScreenshotShell(True)
    End Sub

    ''' <summary>
    ''' Marshals itself onto the UI thread when called from a worker. BeginInvoke is asynchronous,
    ''' so the picture may not be set yet when this returns.
    ''' </summary>
    Private Sub SetScreenshotPicture(ByVal img As Image)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New SetPictureHandler(AddressOf SetScreenshotPicture), New Object() {img})
        Else
            frmImageView.SrcPicture = img
        End If
    End Sub

    Private Sub CheckScreenshotPlugin()
        Dim strFileName As String = ScreenshotHelper.GetInstance().GetFileNameForVersion(mDevice.ProductVersion)
        If strFileName.Trim().Length <= 0 Then
            tbMessageBox.Show(mApplication, Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Return
        End If

        ' The plugin path is built by plain concatenation, so Folder.Plugins is expected to end
        ' with a separator.
        Dim strFilePath As String = Folder.Plugins & strFileName
        If File.Exists(strFilePath) Then
            DoScreenshot()
            Return
        End If

        ' The x64 and other branches each try two other local copies. The first one found is
        ' copied to strFilePath and the screenshot starts at once. Any exception here falls
        ' through to the download path.
        Try
            Dim strOtherPath As String = ""
            If Common.IsX64() Then
                strOtherPath = strFilePath.Replace("", "")
                If File.Exists(strOtherPath) Then
                    File.Copy(strOtherPath, strFilePath)
                    DoScreenshot()
                    Return
                End If

                strOtherPath = strFilePath.Replace("", "")
                If File.Exists(strOtherPath) Then
                    File.Copy(strOtherPath, strFilePath)
                    DoScreenshot()
                    Return
                End If
            Else
                strOtherPath = strFilePath.Replace("", "")
                If File.Exists(strOtherPath) Then
                    File.Copy(strOtherPath, strFilePath)
                    DoScreenshot()
                    Return
                End If

                strOtherPath = strFilePath.Replace("", "")
                If File.Exists(strOtherPath) Then
                    File.Copy(strOtherPath, strFilePath)
                    DoScreenshot()
                    Return
                End If
            End If
        Catch ex As Exception
        End Try

        ' Besides checking the state, this call creates devUpdateDownload, which the handler
        ' wiring below relies on.
        If IsPluginDownloading() Then
            tbMessageBox.Show(mApplication, Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
            Return
        End If

        If tbMessageBox.Show(mApplication, Language.GetString(""), Language.GetString(""), MessageBoxButtons.OKCancel, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = DialogResult.Cancel Then
            Return
        End If

        ' Removing before adding leaves a single subscription, so repeated clicks never make the
        ' handlers fire twice.
        RemoveHandler devUpdateDownload.DownloadItemCallBack, AddressOf OnDownloading
        AddHandler devUpdateDownload.DownloadItemCallBack, AddressOf OnDownloading
        RemoveHandler devUpdateDownload.DownloadItemCompleted, AddressOf OnDownloaded
        AddHandler devUpdateDownload.DownloadItemCompleted, AddressOf OnDownloaded
        ScreenshotPluginDownload(mDevice.ProductVersion)
    End Sub

    ''' <summary>
    ''' Reuses any existing plugin task with the same URL, in any state, and restarts it. A new task
    ''' into Folder.Plugins is created only when none matches and the URL is not blank.
    ''' </summary>
    Public Sub ScreenshotPluginDownload(ByVal strVersion As String)
        Dim lstItems As List(Of MultiThreadDownloadItem) = devUpdateDownload.GetItems(ResourceClass.Plugins, ResourceType.DMG, TaskState.All)
        Dim strUrl As String = ScreenshotHelper.GetInstance().GetScreenshotPluginDownloadUrl(strVersion)

        For Each item As MultiThreadDownloadItem In lstItems
            If item.ItemInfo.Url = strUrl Then
                devUpdateDownload.Start(item)
                Return
            End If
        Next

        Dim info As New MultiThreadDownloadItemInfo()
        If String.IsNullOrEmpty(strUrl.Trim()) Then
            Return
        End If

        info.Url = strUrl
        info.Type = ResourceType.DMG
        info.Class = ResourceClass.Plugins
        info.Name = ""
        info.SaveFolder = Folder.Plugins
        devUpdateDownload.NewTask(info)
    End Sub

    ''' <summary>
    ''' Reports whether the plugin URL for this device is in the active download list. When it is,
    ''' it rewires the progress and completion handlers so that this form still receives them.
    ''' </summary>
    Private Function IsPluginDownloading() As Boolean
        Dim blnResult As Boolean = False
        If devUpdateDownload Is Nothing Then
            devUpdateDownload = MultiThreadDownload.Instance()
        End If

        Dim strUrl As String = ScreenshotHelper.GetInstance().GetScreenshotPluginDownloadUrl(mDevice.ProductVersion)
        For Each item As MultiThreadDownloadItem In devUpdateDownload.DownloadingList
            If item.ItemInfo.Url = strUrl Then
                blnResult = True
                RemoveHandler devUpdateDownload.DownloadItemCallBack, AddressOf OnDownloading
                AddHandler devUpdateDownload.DownloadItemCallBack, AddressOf OnDownloading
                RemoveHandler devUpdateDownload.DownloadItemCompleted, AddressOf OnDownloaded
                AddHandler devUpdateDownload.DownloadItemCompleted, AddressOf OnDownloaded
                Exit For
            End If
        Next

        Return blnResult
    End Function
End Class
End Namespace
