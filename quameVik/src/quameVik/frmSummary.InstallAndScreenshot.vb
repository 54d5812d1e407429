Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmSummary

    ''' <summary>Whether the device is an Android phone (the framework knows Apple devices only: anything else).</summary>
    Private Shared Function IsAndroidDevice(ByVal device As Object) As Boolean
        Return device IsNot Nothing AndAlso Not (TypeOf device Is iPhoneDevice OrElse TypeOf device Is iPhoneRecoveryDevice)
    End Function

    ''' <summary>
    ''' What the helper's (Tui) package for that phone is chosen by on the download server: the
    ''' phone's iOS version (the program's own Tui download sends it so, CheckDownloadUrlHelper).
    ''' </summary>
    Private Shared Function GetTuiPath(ByVal device As iPhoneDevice) As String
        If device Is Nothing Then Return String.Empty
        Return device.ProductVersion
    End Function

    ''' <summary>Progress of the helper's (Tui) download, shown beside its button.</summary>
    Private Sub downloader_DownloadItemCallBack(ByVal sender As Object, ByVal e As MultiThreadDownloadEventArgs)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MultiThreadDownloadHandler(AddressOf downloader_DownloadItemCallBack), sender, e)
            Return
        End If
        If e.ItemInfo Is Nothing OrElse e.ItemInfo.Type <> ResourceType.Tui Then Return
        Me.lblTuiProgress.Visible = True
        Me.lblTuiProgress.Text = String.Format(Language.GetString("frmLaunchMcpe.download") & "    {0}%", e.Progress)
    End Sub

    ''' <summary>The helper (Tui) is downloaded: it is installed on the phone.</summary>
    Private Sub downloader_DownloadItemCompleted(ByVal sender As Object, ByVal e As MultiThreadDownloadCompletedEventArgs)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MultiThreadDownloadCompletedHandler(AddressOf downloader_DownloadItemCompleted), sender, e)
            Return
        End If
        If e.ItemInfo Is Nothing OrElse e.ItemInfo.Type <> ResourceType.Tui Then Return
        If e.Cancel OrElse Not File.Exists(e.FilePath) OrElse mIlityHelper Is Nothing Then
            Me.lblTuiProgress.Text = String.Empty
            Return
        End If
        mIlityHelper.InstallApplication(New List(Of String)(New String() {e.FilePath}), False)
    End Sub

    ''' <summary>How the helper's (Tui) install on the phone goes, shown beside its button.</summary>
    Private Sub mIlityHelper_InstallEventHandler(ByVal sender As Object, ByVal e As Welmero.AppUnion.InstallArgs)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of Object, Welmero.AppUnion.InstallArgs)(AddressOf mIlityHelper_InstallEventHandler), sender, e)
            Return
        End If
        Select Case e.InstallState
            Case Welmero.AppUnion.InstallState.Transfering
                Me.lblTuiProgress.Text = String.Format(Language.GetString("frmLaunchMcpe.download") & "    {0}%", e.TransferProgress)
            Case Welmero.AppUnion.InstallState.Installing
                Me.lblTuiProgress.Text = Language.GetString("frmScreenshot-setup.installing")
            Case Welmero.AppUnion.InstallState.Succeed
                Me.lblTuiProgress.Text = Language.GetString("frmLaunchMcpe.installed")
                Me.btnTui.Visible = False
            Case Welmero.AppUnion.InstallState.UnSucceed, Welmero.AppUnion.InstallState.HaveNotInstall
                Me.lblTuiProgress.Text = e.ErrorMsg
        End Select
    End Sub

    ' Callbacks of the screenshot plugin's install (frmSummary.DownloadAndShortcuts) onto the window's thread.
    Private Delegate Sub ShowScreenshotHandler(ByVal text As String)
    Private Delegate Sub UpdateButtonStatuHandler()
    Private Delegate Sub DisableEnableButtonHandler(ByVal enabled As Boolean)

    ''' <summary>A short state text under the device name (from any thread).</summary>
    Private Sub ShowTip(ByVal text As String)
        Me.SetStatus(text)
    End Sub

    ''' <summary>Enables the page's function buttons (while a phone is connected) or disables them while a job runs (from any thread).</summary>
    Private Sub EnableFormControls(ByVal enabled As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New SetEnabledDelegate(AddressOf EnableFormControls), enabled)
            Return
        End If
        Me.RefreshButtons(enabled)
    End Sub

    ''' <summary>Takes a screenshot into the preview window, where it is saved.</summary>
    Private Sub SaveScreenshot()
        Me.DoScreenshot()
    End Sub

    ''' <summary>Shows the device's screen live (the play button's job).</summary>
    Private Sub PlayScreenshot()
        Me.ScreenButton_Click(Me.btnScreenshotPlay, EventArgs.Empty)
    End Sub

    ''' <summary>The screenshot as it is shown and shared: framed in the device's shell when the user chose so.</summary>
    Private Function ProcessScreenshotImage(ByVal image As Image) As Image
        Return Me.croptoSize(image)
    End Function

    ''' <summary>Enables or disables the helper (Tui) and repair buttons (from any thread).</summary>
    Private Sub DisableEnableToolButtons(ByVal enabled As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New SetEnabledDelegate(AddressOf DisableEnableToolButtons), enabled)
            Return
        End If
        Me.btnTui.Enabled = enabled
        Me.btnTuiMC.Enabled = enabled
        Me.btnRepair.Enabled = enabled
    End Sub

End Class
End Namespace
