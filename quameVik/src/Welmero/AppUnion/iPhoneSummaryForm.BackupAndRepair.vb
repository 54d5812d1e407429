' Handles the device-summary actions for renaming the device, live screenshots, smart backup and
' the two repair buttons. The screenshot viewer and a background polling thread are linked through
' m_bIsClosedForm: it is cleared when a viewer opens, set by the viewer's FormClosed handler, and
' checked by the polling loop on every pass. Backup and repair handlers disable their button while
' work is pending. Each repair click builds a new RepairClass whose progress events update a
' description button through SetRepairStatus.
#Region "Imports"

Imports System.Threading
Imports System.IO
Imports System.Drawing.Imaging
Imports System.ComponentModel
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.CoreFoundation
#End Region

Namespace Welmero.AppUnion
Partial Public Class iPhoneSummaryForm
    Inherits tbBaseGuiForm

#Region "Fields"

    ''' <summary>
    ''' Device read by renaming, screenshot polling and both repair actions, so it must be set
    ''' before those handlers run.
    ''' </summary>
    Private device As Welmero.Device.iPhoneDevice


    Private deviceInfo As tbDeviceInfo
    Private thumbnailThread As System.Threading.Thread
    ''' <summary>
    ''' Must be True for ShowScreenShotForm to open a viewer; otherwise only a message box is shown.
    ''' </summary>
    Private _threadScreenShotsExit As Boolean

    Dim _btnBackupEvent As tbButton
    Dim imgThumbnailForm As tbImageViewForm

    ''' <summary>
    ''' Written on the UI thread and read by the polling thread; it is the loop's only normal exit
    ''' condition.
    ''' </summary>
    Dim m_bIsClosedForm As Boolean

#End Region

#Region "Functions"

    ''' <summary>
    ''' With force False, a non-empty name that differs from the label is written to the device and
    ''' to the tree node keyed by DeviceID. With force True, the editor just closes and nothing is
    ''' saved.
    ''' </summary>
    Private Sub ChangeDeviceName(Optional ByVal force As Boolean = False)
        Dim rootNode As tbTreeNode
        If Not txtNameValue.Visible Then
            Return
        End If

        If Not force Then
            Dim value As String = txtNameValue.Text()

            ' Example: with the label showing "Phone", a text of "" or "Phone" is skipped and only
            ' the editor closes.
            If device IsNot Nothing _
                AndAlso value.Length > 0 _
                AndAlso value <> lblNameValue.Text Then

                device.DeviceName = txtNameValue.Text
                rootNode = mApplication.MainTreeView.Nodes(device.DeviceID)
                rootNode.Text = txtNameValue.Text
            End If
        End If

        ' The editor is hidden whether or not a rename happened; the label text itself is not
        ' changed here.
        lblNameValue.Visible = True
        txtNameValue.Visible = False
        pnlChangeDeviceName.Visible = False
    End Sub

    Private Sub ShowScreenShotForm()
        If Not _threadScreenShotsExit Then
            MessageBox.Show(Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return
        End If

        If Not CheckScreenshotEnvironment(GetScreenshotFolder()) Then
            ShowScreenshotError()
            Return
        End If

        imgThumbnailForm = New tbImageViewForm(mApplication)
        ' Removing before adding keeps each handler subscribed exactly once.
        RemoveHandler imgThumbnailForm.FormClosed, AddressOf frmImageView_FormClosed
        AddHandler imgThumbnailForm.FormClosed, AddressOf frmImageView_FormClosed
        RemoveHandler imgThumbnailForm.WeiboClick, AddressOf frmImageView_WeiboClick
        AddHandler imgThumbnailForm.WeiboClick, AddressOf frmImageView_WeiboClick

        imgThumbnailForm.ShowInTaskbar = False
        imgThumbnailForm.MaximizeBox = False
        imgThumbnailForm.ViewType = ViewType.ScreenShot
        imgThumbnailForm.Text = Language.GetString("")
        imgThumbnailForm.MainButtonType = MainButtonType.Save
        imgThumbnailForm.Show()
        ' Reset before the thread starts so that an earlier viewer's close does not stop the new
        ' loop at once.
        m_bIsClosedForm = False

        ' Any poller still running for an earlier viewer is aborted, and errors from Abort are
        ' ignored.
        If thumbnailThread IsNot Nothing AndAlso thumbnailThread.ThreadState <> Threading.ThreadState.Stopped Then
            Try
                thumbnailThread.Abort()
            Catch ex As Exception
            End Try
        End If

        thumbnailThread = New Thread(AddressOf ThumbnailThreadMessageCallback)
        With thumbnailThread
            ' A background thread does not keep the process alive after the forms close.
            .IsBackground = True
            .Start()
        End With
    End Sub

    ''' <summary>
    ''' Takes an Object so it fits a parameterized thread start. Only the file name is appended to
    ''' the shell URL, with a 3000 timeout. Nothing is written when the download returns Nothing,
    ''' and all errors are swallowed.
    ''' </summary>
    Private Sub DownloadScreenshotShell(ByVal filePathArg As Object)
        Dim shellImage As Image
        Try
            Dim filePath As String = CStr(filePathArg)
            shellImage = Common.DownloadImage(WebUrl.ScreenShotShellUrl & Path.GetFileName(filePath), 3000)
            If shellImage IsNot Nothing Then
                Try
                    shellImage.Save(filePath, ImageFormat.Png)
                Finally
                    shellImage.Dispose()
                End Try
            End If
        Catch ex As Exception
        End Try
    End Sub


#End Region


#Region "Events"


    ''' <summary>
    ''' Leaving the name box commits the edit through the non-forced path.
    ''' </summary>
    Private Sub TextBox1_Leave(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ChangeDeviceName()


    End Sub

    ''' <summary>
    ''' 缓存已安装应用
    ''' </summary>
    ''' <param name="lstPackageInfos"></param>
    ''' <remarks></remarks>
    Public Sub CacheInstalledSoft(ByRef lstPackageInfos As List(Of PackageInfo))

        '存一下软件列表。。
        tbDeviceCache.GetInstanse().AddSoft(lstPackageInfos, deviceInfo)
    End Sub

    ''' <summary>
    ''' The backup button stays disabled until the dialog closes with a result other than OK, or
    ''' until a Finish status event arrives.
    ''' </summary>
    Private Sub btnIntelligenceBackup_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim unitform As iPhoneUnInstallForm =
            DirectCast(mApplication, iPhoneUnInstallForm)

        If unitform IsNot Nothing Then
            RemoveHandler unitform.UpdateStatusEvent, AddressOf ProgressChanged_Backup
            AddHandler unitform.UpdateStatusEvent, AddressOf ProgressChanged_Backup
        End If

        btnBackup.Enabled = False
        Using backupForm As New iPhoneIntelligenceBackupForm(mApplication)

            ' On OK, re-enabling is left to ProgressChanged_Backup.
            If backupForm.ShowDialog() <> DialogResult.OK Then
                btnBackup.Enabled = True
            End If
        End Using

    End Sub
    Private Sub ProgressChanged_Backup(ByVal sender As Object, ByVal e As IntelligenceBackupEventArgs)
        If e.ProgressStatus = IntelligenceBackupStatus.Finish Then
            btnBackup.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' The description is cleared first. The button is enabled again as soon as
    ''' RepairWhiteAppleStartup returns.
    ''' </summary>
    Private Sub btnRepare_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles btnRepare.Click
        btnRepare.Enabled = False
        SetRepairStatus(btnRepareDescription, RepairStatus.None)

        ' A fresh instance on each click, so the RemoveHandler only guards against duplicates
        ' within this call.
        Dim rpc As New RepairClass(mApplication, device)

        RemoveHandler rpc.RepairingWhiteApple, AddressOf rpc_RepairingWhiteApple
        AddHandler rpc.RepairingWhiteApple, AddressOf rpc_RepairingWhiteApple
        rpc.RepairWhiteAppleStartup(False)
        btnRepare.Enabled = True
    End Sub

    ''' <summary>
    ''' DoEvents lets pending paint messages run so the new message shows before the status images
    ''' change.
    ''' </summary>
    Private Sub rpc_RepairingWhiteApple(ByVal sender As Object, ByVal e As RepairEventArgs)
        btnRepareDescription.Text = e.Message
        Application.DoEvents()
        SetRepairStatus(btnRepareDescription, e.Status)
    End Sub
    Private Sub btnRepareDownload_Click(ByVal sender As Object, ByVal e As System.EventArgs) _
            Handles btnRepareDownload.Click

        btnRepareDownload.Enabled = False
        SetRepairStatus(btnRepareDownloadDescription, RepairStatus.None)

        Dim rpc As New RepairClass(mApplication, device)

        RemoveHandler rpc.RepairingDownloaded, AddressOf rpc_RepairingDownloaded
        AddHandler rpc.RepairingDownloaded, AddressOf rpc_RepairingDownloaded

        rpc.RepairDisktopIconStartup()
        btnRepareDownload.Enabled = True
    End Sub


    ''' <summary>
    ''' 快速修复的events.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub rpc_RepairingDownloaded(ByVal sender As Object, ByVal e As RepairEventArgs)

        btnRepareDownloadDescription.Text = e.Message
        Application.DoEvents()
        SetRepairStatus(btnRepareDownloadDescription, e.Status)

    End Sub

    ''' <summary>
    ''' 设置修复状态。
    ''' </summary>
    ''' <param name="btn"></param>
    ''' <param name="status"></param>
    ''' <remarks></remarks>
    Private Sub SetRepairStatus(ByVal btn As tbButton, Optional ByVal status As RepairStatus = RepairStatus.None)
        ' Completed shows the asset-manager images, Error shows the bundled error icon and message
        ' background, and None or any other status clears both.
        Select Case status
            Case RepairStatus.Completed
                tbImage.SetTbBackgroundImage(btn, g_assMgr("bg").ToImage())
                btn.tbBackgroundImage = g_assMgr("bg_completed").ToImage()
            Case RepairStatus.Error
                tbImage.SetTbBackgroundImage(btn, My.Resources.icon_error)
                btn.tbBackgroundImage = My.Resources.bg_message
            Case Else
                tbImage.SetTbBackgroundImage(btn, Nothing)
                btn.tbBackgroundImage = Nothing
        End Select
    End Sub



    Public Sub frmImageView_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs)
        m_bIsClosedForm = True
    End Sub

    Public Sub frmImageView_WeiboClick(ByVal sender As Object, ByVal e As ImageEventArgs)
        If e.Image IsNot Nothing Then
            ' A clone is passed so the share call gets its own copy, independent of the image the
            ' viewer still holds.
            ShareImageToWeibo(DirectCast(e.Image.Clone(), Image))
        Else
            ShareImageToWeibo(Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Polls the device with no delay between frames and passes each non-null screenshot to
    ''' UpdateThumbnail. An exception, including a thread abort, ends the loop silently.
    ''' </summary>
    Private Sub ThumbnailThreadMessageCallback()
        Try
            Do
                If m_bIsClosedForm Then
                    Return
                End If

                Dim screenshot As Image = device.GetScreenshotImage()
                If screenshot IsNot Nothing Then
                    UpdateThumbnail(screenshot)
                End If
            Loop
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The sender is kept in _btnBackupEvent. SetScreenshotStatus(True) runs even when
    ''' ShowScreenShotForm returned early without opening a viewer.
    ''' </summary>
    Private Sub btnScreenshot_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        _btnBackupEvent = DirectCast(sender, tbButton)
        SetScreenshotButtonsEnabled(False)
        ShowScreenShotForm()
        SetScreenshotStatus(True)
    End Sub
#End Region

End Class

End Namespace
