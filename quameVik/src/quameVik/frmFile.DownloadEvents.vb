' Turns download and install events for one helper package into progress text on this form's bar.
' The flow starts in _coreUpdate_CanImportPackage, which calls CheckSiriSofts once the raised
' identify matches this form. CheckSiriSofts records the package's item id in mDownloadingItemId,
' then installs a local copy or starts a download. Download events pass through the two
' UpdateTaskStatus overloads, and install events go to ShowInstallProgress. A pending mCancel is
' turned into a cancel request and reset by the completed-download handler or the install handler.
' GetMyResource is a separate gate for the selected tree node.
Imports Welmero.CoreFoundation
Imports quameVik.Android
Imports System.Runtime.InteropServices
Imports PkgInstaller
Imports quameVik.iPhone

Namespace quameVik
Partial Public Class frmFile
    Inherits frmFileBase

#Region " Update Core "
    ''' <summary>
    ''' Starts the download in CheckSiriSofts when no local package is found.
    ''' </summary>
    Private mAppDownloadHelper As CoreUpdateHelper
    ''' <summary>
    ''' Installs a local package found by CheckSiriSofts, and is told to cancel from
    ''' ShowInstallProgress when mCancel is set.
    ''' </summary>
    Private mAppInstallHelper As Welmero.AppUnion.iPhoneInstallHelper
    ''' <summary>
    ''' Item id of the package in flight. CheckSiriSofts sets it, the download and install handlers
    ''' compare against it to pick their events, and it is reset to an empty string on install
    ''' success or when all installs complete.
    ''' </summary>
    Private mDownloadingItemId As String
#End Region
#Region " MultiThreadDownloadItem Event "
    ''' <summary>
    ''' While no cancel is pending, a newly added task turns the translate state off and shows the
    ''' waiting text.
    ''' </summary>
    Private Sub tsdownload_Adding(item As MultiThreadDownloadItem)
        If Not Me.mCancel Then
            Me.UpdateTranslateStatus(False)
            Me.UpdateTaskStatus(item, DownloadStatus.Waiting)
        End If
    End Sub

    ''' <summary>
    ''' Turns the translate state back on only when the existing task is the tracked application and
    ''' the chosen action is Cancel. The ByRef action is only read here.
    ''' </summary>
    Public Sub OnTaskExist(item As MultiThreadDownloadItem, ByRef action As DownloadAction)
        If item.ItemInfo.[Class] = ResourceClass.Application AndAlso Me.mDownloadingItemId = item.ItemInfo.ItemId AndAlso action = DownloadAction.Cancel Then
            Me.UpdateTranslateStatus(True)
        End If
    End Sub

    Private Sub TSExportToLocal(item As MultiThreadDownloadItem)

    End Sub

    ''' <summary>
    ''' Like tsdownload_Adding, but it leaves the translate state unchanged.
    ''' </summary>
    Private Sub ResumeAdding(item As MultiThreadDownloadItem)
        If Not Me.mCancel Then
            Me.UpdateTaskStatus(item, DownloadStatus.Waiting)
        End If
    End Sub
    ''' <summary>
    ''' Shows the normal text even when a cancel is pending.
    ''' </summary>
    Private Sub ResumeShow(item As MultiThreadDownloadItem)
        Me.UpdateTaskStatus(item, DownloadStatus.Nomal)
    End Sub
    ''' <summary>
    ''' Each tick either forwards the percentage or, with a cancel pending, sets Cancel on the args.
    ''' mCancel is not reset here; the completed handler resets it.
    ''' </summary>
    Private Sub tsdownload_DownloadProgressChanged(sender As Object, e As MultiThreadDownloadEventArgs)
        Dim item As MultiThreadDownloadItem = DirectCast(sender, MultiThreadDownloadItem)
        If Not Me.mCancel Then
            Me.UpdateTaskStatus(item, DownloadStatus.Downloading, DirectCast(e, MultiThreadDownloadCompletedEventArgs).Progress)
        Else
            DirectCast(e, MultiThreadDownloadCompletedEventArgs).Cancel = True
        End If
    End Sub
    ''' <summary>
    ''' Checks in this order: a completed task state wins, then a deleted item, then failure when
    ''' the args were not cancelled. Only a cancelled, undeleted, incomplete task reaches the last
    ''' branch, which uses up the pending cancel. Example: e.Cancel True, IsDeleted False and a
    ''' state other than Completed give DownloadCancel, and mCancel goes back to False.
    ''' </summary>
    Private Sub tsdownload_DownloadCompleted(sender As Object, e As MultiThreadDownloadCompletedEventArgs)
        Dim item As MultiThreadDownloadItem = DirectCast(sender, MultiThreadDownloadItem)
        If GetTaskState(item.ItemInfo) = TaskState.Completed Then
            Me.UpdateTaskStatus(item, DownloadStatus.DownloadSucceed)
        ElseIf item.ItemInfo.IsDeleted Then
            Me.UpdateTaskStatus(item, DownloadStatus.DownloadCancel)
        ElseIf Not e.Cancel OrElse GetTaskState(item.ItemInfo) = TaskState.Completed Then
            Me.UpdateTaskStatus(item, DownloadStatus.DownloadFailed)
        Else
            Me.UpdateTaskStatus(item, DownloadStatus.DownloadCancel)
            Me.mCancel = False
        End If
    End Sub
    Private Sub tsdownload_DownloadSucceed(item As MultiThreadDownloadItem)
        UpdateTaskStatus(item, DownloadStatus.DownloadSucceed)
    End Sub
    ''' <summary>
    ''' Maps a status to a localized message and a percentage out of 100; item is not read. Succeed
    ''' always shows 100 whatever progress is passed. Cancel also turns the translate state back on,
    ''' and Combining is the only status reported as CombineApp.
    ''' </summary>
    Private Sub UpdateTaskStatus(status As DownloadStatus, Optional item As MultiThreadDownloadItem = Nothing, Optional progress As Integer = 0)
        Select Case status
            Case DownloadStatus.Waiting
                Me.ShowProgress(Me.Language.GetString("DownloadFirmware"), progress, 100L, ProgressAction.DownloadApp)
                Exit Select
            Case DownloadStatus.Downloading
                Me.ShowProgress(Me.Language.GetString("DownloadFirmware0"), CLng(progress), 100L, ProgressAction.DownloadApp)
                Exit Select
            Case DownloadStatus.DownloadCancel
                Me.ShowProgress(Me.Language.GetString("DownloadFirmware1"), CLng(progress), 100L, ProgressAction.DownloadApp)
                Me.UpdateTranslateStatus(True)
                Exit Select
            Case DownloadStatus.DownloadSucceed
                Me.ShowProgress(Me.Language.GetString("DownloadFirmwareCompleted"), 100L, 100L, ProgressAction.DownloadApp)
                Exit Select
            Case DownloadStatus.DownloadFailed
                Me.ShowProgress(Me.Language.GetString("DownloadFirmwareFailed"), CLng(progress), 100L, ProgressAction.DownloadApp)
                Exit Select
            Case DownloadStatus.DownloadDeleted
                Me.ShowProgress(Me.Language.GetString("DownloadFirmware"), progress, 100L, ProgressAction.DownloadApp)
                Exit Select
            Case DownloadStatus.DownloadCombining
                Me.ShowProgress(Me.Language.GetString("DownloadFirmwareCombining"), CLng(progress), 100L, ProgressAction.CombineApp)
                Exit Select
            Case DownloadStatus.Nomal
                Me.ShowProgress(Me.Language.GetString("DownloadFirmware"), progress, 100L, ProgressAction.DownloadApp)
                Exit Select
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Filters events before they are shown. Any application-class item passes, and so does an item
    ''' whose id equals the tracked download or whose identifier equals the device identifier.
    ''' </summary>
    Private Sub UpdateTaskStatus(item As MultiThreadDownloadItem, status As DownloadStatus, Optional progress As Integer = 0)
        If item.ItemInfo.[Class] = ResourceClass.Application OrElse Me.mDownloadingItemId = item.ItemInfo.ItemId OrElse item.ItemInfo.Identifier = Me.mDevice.Identifier Then
            Me.UpdateTaskStatus(status, item, progress)
        End If
    End Sub
#End Region
#Region " PkgInstaller "
    ''' <summary>
    ''' An event is ignored only when its item id differs from the tracked one and its identifier
    ''' also differs from the device's GetTuiAppSKU value. A match on either one lets it through.
    ''' </summary>
    Private Sub ShowInstallProgress(sender As Object, e As InstallArgs)
        Try
            If Me.mDownloadingItemId <> e.PackageInfo.ItemId AndAlso e.PackageInfo.Identifier <> Me.mDevice.GetTuiAppSKU() Then Return
            ' A pending cancel is used up by the first matching event, and the flag is reset.
            ' The state switch below is skipped for that same event.
            If Me.mCancel Then
                '取消安装
                e.Cancel = True
                ' The helper is asked to cancel the same package the event reports, besides
                ' setting Cancel on the args.
                Me.mAppInstallHelper.Cancel(e.PackageInfo)
                Me.mCancel = False
                Me.UpdateTranslateStatus(True)
                Return
            End If
            ' Waiting, Installing and AuthBegin set the bar's tbIsWaiting flag, while Succeed and
            ' AllInstallCompleted clear it. The other states leave it as it is.
            Select Case e.State
                Case InstallState.Transfering
                    ' The bar is hidden before the transfer percentage is passed to ShowProgress.
                    Me.pbarShowProgress.Visible = False
                    Me.ShowProgress(Me.Language.GetString("Progress_Install"), e.TransferProgress, 100L, ProgressAction.DownloadApp)
                    Exit Select
                Case InstallState.Nomal
                    Exit Select
                Case InstallState.Waiting
                    Me.pbarShowProgress.tbIsWaiting = True
                    Me.ShowProgress(Me.Language.GetString("Progress_Install_TBWaiting"), 0L, 100L, ProgressAction.DownloadApp)
                    Me.UpdateTranslateStatus(False)
                    Exit Select
                Case InstallState.AlreadyInstall
                    Me.ShowProgress(Me.Language.GetString("Progress_Install_AlreadyInstall"), e.TransferProgress, 100L, ProgressAction.DownloadApp)
                    Exit Select
                Case InstallState.Succeed
                    Me.pbarShowProgress.tbIsWaiting = False
                    Me.ShowProgress(Me.Language.GetString("Progress_Install_Succeed"), 100L, 100L, ProgressAction.DownloadApp)
                    ' With the tracked id cleared, later events for this package pass the filter
                    ' at the top only through the SKU identifier.
                    Me.mDownloadingItemId = ""
                    Me.UpdateTranslateStatus(True)
                    Me.UpdateProgress()
                    Exit Select
                Case InstallState.UnZipping

                    Exit Select
                Case InstallState.Installing
                    Me.pbarShowProgress.tbIsWaiting = True
                    Me.ShowProgress(Me.Language.GetString("Progress_Installing"), e.TransferProgress, 100L, ProgressAction.DownloadApp)
                    Exit Select
                Case InstallState.AllInstallCompleted
                    Me.pbarShowProgress.tbIsWaiting = False
                    ' Goes through ChangeUiVisibility, so the bar is hidden on the UI thread even
                    ' when this event arrives on another thread.
                    Me.ChangeUiVisibility(False)
                    Me.mDownloadingItemId = ""
                    Exit Select
                Case InstallState.AuthBegin

                    Me.pbarShowProgress.tbIsWaiting = True
                    Me.ShowProgress(Me.Language.GetString("Progress_Install_AuthBegin"), 0, 100L, ProgressAction.DownloadApp)
                    Me.UpdateTranslateStatus(False)

                Case InstallState.RestoreContainer, CType(8, InstallState), InstallState.Ready2Install, InstallState.Add2DataGridView, InstallState.CheckFamilySharingStatus
                    Exit Select
                Case InstallState.HaveNotInstall
                    ' HaveNotInstall and UnSucceed show the installer's own error text instead of
                    ' a localized string.
                    Me.ShowProgress(e.ErrorMsg, CLng(e.TransferProgress), 100L, ProgressAction.DownloadApp)
                    Exit Select
                Case InstallState.UnSucceed
                    Me.ShowProgress(e.ErrorMsg, CLng(e.TransferProgress), 100L, ProgressAction.DownloadApp)
                    Exit Select
                Case InstallState.CancelInstall
                    Me.ShowProgress(Me.Language.GetString("Progress_Install_CancelInstall"), e.TransferProgress, 100L, ProgressAction.DownloadApp)
                    Exit Select
                Case Else
            End Select
        Catch ex As Exception
        End Try
    End Sub
#End Region

#Region " UI Visibility "
    Private Delegate Sub ChangeUiVisibilityDelegate(visible As Boolean)
    ''' <summary>
    ''' When called off the UI thread it re-invokes itself there and returns, so Visible is only set
    ''' on the UI thread.
    ''' </summary>
    Private Sub ChangeUiVisibility(visible As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New ChangeUiVisibilityDelegate(AddressOf Me.ChangeUiVisibility), visible)
            Return
        End If
        Me.pbarShowProgress.Visible = visible
    End Sub
#End Region
#Region " Init "
    ''' <summary>
    ''' Builds this form's key from the form name plus the device identifier. Example: name frmFile
    ''' and identifier abc give frmFileabc, which is lowered to frmfileabc and compared with
    ''' identify ignoring case.
    ''' </summary>
    Private Sub _coreUpdate_CanImportPackage(lstPackages As List(Of Welmero.CoreFoundation.PackageInfo), identify As String)
        Dim myIdentify As String = Me.Name
        If Me.mDevice IsNot Nothing Then
            myIdentify &= Me.mDevice.Identifier
        End If

        ' The match is case-insensitive on form name plus device identifier. With no device, no
        ' check is started.
        If Me.mDevice IsNot Nothing AndAlso String.Compare(identify, myIdentify.ToLower(), True) = 0 Then
            Me.CheckSiriSofts()
        End If
    End Sub
    ''' <summary>
    ''' Re-enters itself on the UI thread first, because it reads form state and starts the download
    ''' or install from there.
    ''' </summary>
    Private Sub CheckSiriSofts()
        Dim pInfo As Welmero.CoreFoundation.PackageInfo = Nothing
        Dim localPackage As Welmero.CoreFoundation.PackageInfo = Nothing
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf CheckSiriSofts))
            Return
        End If

        pInfo = New Welmero.CoreFoundation.PackageInfo()
        pInfo.ItemId = "274362"
        pInfo.DeviceId = Me.mDevice.Identifier
        ' Ringtone, wallpaper, app, video app and Siri types all share the same package
        ' identifiers. Other types keep only the item id and device id.
        Select Case Me.mSelectedSharingType
            Case FileSharingType.Ringtone, FileSharingType.Wallpaper, FileSharingType.AppSoft, FileSharingType.VideoApp, FileSharingType.Siri
                pInfo.Identifier = "com.itongzhuomian.ringtones"
                pInfo.BundleIdentifier = "com.itongtui.ringtones"
            Case FileSharingType.ScreenSaver
                ' For screen savers, a device whose product type contains the checked name keeps
                ' the item id. Any other device has ItemId cleared, so mDownloadingItemId becomes
                ' empty for it.
                If Me.mDevice.ProductType.Contains("AppleTV3") Then
                    pInfo.Identifier = "com.itongtui.ringtones"
                    pInfo.Name = ""
                Else
                    pInfo.ItemId = ""
                    pInfo.Name = ""
                End If
            Case Else
        End Select
        Me.mDownloadingItemId = pInfo.ItemId
        ' The local lookup first tries with the third argument True and then falls back to False.
        ' Both tries use the default identify for the current sharing type and product type.
        localPackage = iPhoneDeviceHelper.GetPackageInfoFromLocalPackages(Me.mApplication, GetDefaultIdentify(Me.mSelectedSharingType, Me.mDevice.ProductType), True, "")
        If localPackage Is Nothing Then
            localPackage = iPhoneDeviceHelper.GetPackageInfoFromLocalPackages(Me.mApplication, GetDefaultIdentify(Me.mSelectedSharingType, Me.mDevice.ProductType), False, "")
        End If

        ' Only the download path uses pInfo. A local package is installed as it was found.
        If localPackage Is Nothing Then
            Me.mAppDownloadHelper.DownloadAppleSoft(pInfo)
        Else
            Me.mAppInstallHelper.InstallApplication(localPackage, False)
        End If
    End Sub

    ''' <summary>
    ''' Returns True without any message for a form that is not FileSharingApp, a VersionNumber
    ''' below 600, a jailbroken or recovery-mode device, no selected node, or the myRingtone,
    ''' Music-prefixed or myWallper nodes. Any other node shows an information box and returns
    ''' False.
    ''' </summary>
    Private Function GetMyResource() As Boolean
        Dim hasResource As Boolean = True
        If Me.mFormType <> FileFormType.FileSharingApp Then
            Return hasResource
        End If
        If Me.mDevice.VersionNumber < 600 Then
            Return hasResource
        End If
        If Me.mDevice.Jailbreaked OrElse Me.mDevice.IsInRecoveryMode Then
            Return hasResource
        End If
        If Me.tvwLeft.SelectedNode Is Nothing Then
            Return hasResource
        End If
        Dim text As String = Me.tvwLeft.SelectedNode.Name

        If text.Equals("myRingtone", StringComparison.OrdinalIgnoreCase) OrElse text.StartsWith("Music", StringComparison.OrdinalIgnoreCase) OrElse text.Equals("myWallper", StringComparison.OrdinalIgnoreCase) Then
            Return hasResource
        End If

        Dim msg As String = String.Format(Me.Language.GetString(""), text)
        tbMessageBox.Show(msg, Me.Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
        hasResource = False
        Return hasResource
    End Function

#End Region
End Class
End Namespace
