' Keeps one device's download and install progress shown in the update grid, and chooses which
' package file to install. Finished downloads go through DownloadItemEvent, which gets a path from
' GetInstallPackagePath and passes it to DownloadHelper.ReDownload. GetInstallPackagePath checks
' both the local package reader and the cached file-sharing list. Install events from
' iPhoneInstallHelper arrive in ArgsChanged and become row statuses through ChangeStatus. Package
' mismatches are logged on a background thread. ShowGuestForm and SetInfoVisible switch the panel
' to an embedded web page.
Namespace Welmero.AppUnion
Partial Public Class iPhoneUpdateForm
    Inherits Components.tbBaseGuiForm

    ''' <summary>
    ''' Holds the single log-upload thread; UploadDownloadUrlLog starts a new one only once this one
    ''' has ended.
    ''' </summary>
    Private mythread As Threading.Thread
    ''' <summary>
    ''' Filled on first use by GetFileSharingPackageInfo and then reused; if the fetch returns
    ''' Nothing, the next call fetches again.
    ''' </summary>
    Private NonJailbreakGetDownloadPackageList As List(Of CoreFoundation.FileSharingPackageInfo)
    Private InstallHelper As iPhoneInstallHelper
    ''' <summary>
    ''' Maps the package identifier read from a downloaded file to the version of the download item
    ''' that produced it; written only when the two identifiers differ.
    ''' </summary>
    Private AppVersionList As Dictionary(Of String, String)
    Private MainAppObject As Components.IApplication
    Private Device As Global.Welmero.Device.iPhoneDevice

#Region " 方法 "
    ''' <summary>
    ''' Routes one download callback. A finished item whose file has an install task for this device
    ''' is queued again for install. If its grid row exists, the path comes from
    ''' GetInstallPackagePath and the file-sharing flag from the row's colType cell; otherwise the
    ''' raw file path is used with file-sharing off. A finished item without such a task is only
    ''' marked succeeded. Unfinished items are checked for deleted, then cancelled, and otherwise
    ''' count as failed.
    ''' </summary>
    Private Sub DownloadItemEvent(ByVal item As CoreFoundation.MultiThreadDownloadItem, ByVal cancelled As Boolean)
        If Me.Device Is Nothing Then Exit Sub

        If item.ItemInfo.Status = CoreFoundation.TaskState.Finished Then
            Dim tempidentifiers As List(Of String) = CoreFoundation.MultiThreadDownloadDB.GetInstance().Get_InstallTask_PhoneIdentifier_ByFilePath(item.ItemInfo.FilePath)
            If tempidentifiers IsNot Nothing AndAlso tempidentifiers.Contains(Me.Device.Identifier) Then
                Dim tempinfo As AppUnionInfo = Me.GetAppUnionInfoByIdentifier(item.ItemInfo.Version)
                Dim temprow As DataGridViewRow = tempinfo.ToDataGridViewRow()
                If temprow IsNot Nothing AndAlso temprow.Index > -1 Then
                    Dim temppath2 As String = Me.GetInstallPackagePath(tempinfo.GetPackageInfo().Identifier, tempinfo.GetPackageInfo().Version, item.ItemInfo.FilePath)
                    Dim temppackageinfo As CoreFoundation.PackageInfo = Global.Welmero.Device.PackageInfoReader.GetPackageInfo(temppath2)
                    If temppackageinfo.Identifier.Length > 0 Then
                        ' A mismatch means the file holds a different package than the download
                        ' named. Example: package com.a.app 2.1 from item com.a.old 2.0 logs
                        ' com.a.app|2.1|com.a.old|2.0|url, where url is the source URL, or the
                        ' plain URL when the source is empty.
                        If temppackageinfo.Identifier <> item.ItemInfo.Identifier Then
                            Me.AppVersionList(temppackageinfo.Identifier) = item.ItemInfo.Version
                            Dim temppath As String = item.ItemInfo.SourceUrl
                            If temppath.Length = 0 Then
                                temppath = item.ItemInfo.Url
                            End If
                            Dim templog As String = String.Format("{0}|{1}|{2}|{3}|{4}", temppackageinfo.Identifier, temppackageinfo.Version, item.ItemInfo.Identifier, item.ItemInfo.Version, temppath)
                            Me.UploadDownloadUrlLog(templog)
                        End If
                    End If

                    Dim isFileSharing As Boolean = temprow.Cells("colType").Value = CoreFoundation.PackageType.FileSharing.ToString()
                    Me.ChangeStatus(Status.Waiting, Me.GetRow(temppackageinfo.Identifier), Nothing)
                    DownloadHelper.ReDownload(Me.Device, item.ItemInfo.Version, Me.MainAppObject, Me.Device.Identifier, temppath2, isFileSharing)
                Else
                    Me.ChangeStatus(Status.Waiting, Me.GetRow(item.ItemInfo.Identifier), Nothing)
                    DownloadHelper.ReDownload(Me.Device, item.ItemInfo.Version, Me.MainAppObject, Me.Device.Identifier, item.ItemInfo.FilePath, False)
                End If
            Else
                Me.ChangeStatus(Status.DownloadSucceed, Me.GetRow(item.ItemInfo.Version), Nothing)
            End If
        ElseIf item.ItemInfo.IsDeleted = True Then
            Me.ChangeStatus(Status.DownloadDeleted, Me.GetRow(item.ItemInfo.Identifier), Nothing)
        ElseIf cancelled AndAlso item.ItemInfo.Status <> CoreFoundation.TaskState.Finished Then
            Me.ChangeStatus(Status.DownloadCancel, Me.GetRow(item.ItemInfo.Version), Nothing)
        Else
            Me.ChangeStatus(Status.DownloadFailed, Me.GetRow(item.ItemInfo.Version), Nothing)
        End If
    End Sub

    ''' <summary>
    ''' Skips the event while the download database still has an entry for this identifier, so only
    ''' a fully removed item turns its row to deleted.
    ''' </summary>
    Private Sub DownloadItemDeletedEvent(ByVal downloadItem As CoreFoundation.MultiThreadDownloadItem)
        If CoreFoundation.MultiThreadDownloadDB.GetInstance.IsExists(downloadItem.ItemInfo.Identifier) Then
            Exit Sub
        End If
        Me.ChangeStatus(Status.DownloadDeleted, Me.GetRow(downloadItem.ItemInfo.Version), Nothing)
    End Sub

    ''' <summary>
    ''' Returns "" and drops the install task for filePath on this device when both packages exist and the
    ''' comparison gives the local version or nothing. package is set only when just the file-sharing
    ''' package exists; in every other case filePath is returned unchanged.
    ''' </summary>
    Private Function GetInstallPackagePath(ByVal identifier As String, ByVal version As String, ByVal filePath As String, Optional ByRef package As CoreFoundation.PackageInfo = Nothing) As String
        Dim temppath As String = filePath
        Dim temppackageinfo As CoreFoundation.PackageInfo = GetLocalPackageInfo(identifier, version)
        Dim sharingPackageInfo As CoreFoundation.PackageInfo = GetFileSharingPackageInfo(identifier, version)
        If temppackageinfo IsNot Nothing AndAlso sharingPackageInfo IsNot Nothing Then
            Dim tempversion As String = CoreFoundation.VersionCompare.CompareVersion(temppackageinfo.Version, sharingPackageInfo.Version)
            If tempversion = temppackageinfo.Version OrElse tempversion.Length = 0 Then
                ' Dropping the task removes this device from the file's install list, which
                ' DownloadItemEvent reads through Get_InstallTask_PhoneIdentifier_ByFilePath.
                CoreFoundation.MultiThreadDownloadDB.GetInstance.Remove_InstallTask(filePath, Me.Device.Identifier)
                Return ""
            End If
        ElseIf sharingPackageInfo IsNot Nothing Then
            temppath = sharingPackageInfo.PackagePath
            package = sharingPackageInfo
        End If

        Return temppath
    End Function

    ''' <summary>
    ''' Returns the first package from the IApplePackageReader service that matches identifier after
    ''' trimming and lower-casing, passes the version check below and still exists on disk. Returns
    ''' Nothing when the service or its list is missing or no package matches.
    ''' </summary>
    Private Function GetLocalPackageInfo(ByVal identifier As String, ByVal version As String) As CoreFoundation.PackageInfo
        Dim tempfsinfo As CoreFoundation.PackageInfo = Nothing
        Dim tempsplist As List(Of CoreFoundation.PackageInfo) = Nothing
        Dim tempver As String = ""
        Dim temppackagereader As Components.IApplePackageReader = Nothing
        temppackagereader = CType(Me.MainAppObject.GetService(GetType(Components.IApplePackageReader)), Components.IApplePackageReader)
        If temppackagereader Is Nothing OrElse temppackagereader.Packages(False) Is Nothing Then
            Return tempfsinfo
        End If

        tempsplist = temppackagereader.Packages(False)

        For Each t As CoreFoundation.PackageInfo In tempsplist
            If t.Identifier.Trim().ToLower() <> identifier.Trim().ToLower() Then Continue For

            ' On a device that is not jailbroken, only packages whose CrackedInfo is
            ' KCrakedInfoIntegral or Normal are candidates.
            If Not Me.Device.Jailbreaked Then
                If t.CrackedInfo <> CoreFoundation.CrakedInfo.KCrakedInfoIntegral AndAlso t.CrackedInfo <> CoreFoundation.CrakedInfo.Normal Then Continue For
            End If

            ' A candidate is kept when CompareVersion(version, t.Version) is empty or equals
            ' t.Version; any other result skips it.
            tempver = CoreFoundation.VersionCompare.CompareVersion(version, t.Version)
            If tempver.Length > 0 Then
                If tempver <> t.Version Then Continue For
            End If

            If IO.File.Exists(t.PackagePath) = False Then Continue For
            tempfsinfo = t
            Exit For
        Next
        Return tempfsinfo
    End Function

    ''' <summary>
    ''' Unlike GetLocalPackageInfo, identifiers must match exactly, with no trimming or case
    ''' folding. Only the first entry with that identifier is examined: if its version fails the
    ''' check, Nothing is returned even if a later entry would pass.
    ''' </summary>
    Private Function GetFileSharingPackageInfo(ByVal identifier As String, ByVal version As String) As CoreFoundation.PackageInfo
        Dim tempinfo As CoreFoundation.PackageInfo = Nothing
        Dim tempversion As String = ""
        If Me.NonJailbreakGetDownloadPackageList Is Nothing Then
            Me.NonJailbreakGetDownloadPackageList = Me.GetNonJailbreakGetDownloadPackageInfolist(True)
        End If

        If Me.NonJailbreakGetDownloadPackageList Is Nothing Then
            Return tempinfo
        End If

        For Each t As CoreFoundation.PackageInfo In Me.NonJailbreakGetDownloadPackageList
            If t.Identifier <> identifier Then Continue For

            tempversion = CoreFoundation.VersionCompare.CompareVersion(version, t.Version)
            If tempversion.Length <> 0 AndAlso tempversion <> t.Version Then
                Exit For
            End If
            tempinfo = t
            Exit For
        Next
        Return tempinfo
    End Function

    ''' <summary>
    ''' Ignores events from a helper for another device, events without PackageInfo, and packages
    ''' with no grid row. HaveNotInstall and UnSucceed both become InstallUnSucceed. A
    ''' family-sharing check changes the row only when it did not pass, and unlisted states leave
    ''' the row unchanged.
    ''' </summary>
    Private Sub ArgsChanged(ByVal sender As Object, ByVal e As InstallArgs)
        Dim tempobj As iPhoneInstallHelper = sender
        If tempobj.DeviceIdentifier <> Me.InstallHelper.DeviceIdentifier Then Exit Sub
        If e.PackageInfo Is Nothing Then Exit Sub
        Dim portal As DataGridViewRow = Nothing
        portal = Me.GetRow(e.PackageInfo.Identifier)

        If portal Is Nothing Then Exit Sub
        Select Case Extension.InstallState(e)
            Case InstallState.Nomal
                Me.ChangeStatus(Status.Nomal, portal, e)
            Case InstallState.Waiting
                Me.ChangeStatus(Status.Waiting, portal, e)
            Case InstallState.HaveNotInstall
                Me.ChangeStatus(Status.InstallUnSucceed, portal, e)
            Case InstallState.UnSucceed
                Me.ChangeStatus(Status.InstallUnSucceed, portal, e)
            Case InstallState.Transfering
                Me.ChangeStatus(Status.Transfering, portal, e)
            Case InstallState.Installing
                Me.ChangeStatus(Status.Installing, portal, e)
            Case InstallState.Succeed
                Me.ChangeStatus(Status.InstallSucceed, portal, e)
                Exit Select
            Case InstallState.AuthBegin
                Me.ChangeStatus(Status.AuthBegin, portal, e)
                Exit Select
            Case InstallState.CheckFamilySharingStatus
                If e.CheckFamilySharingStatus = CheckFamilySharingStatus.UnPass Then
                    Me.ChangeStatus(Status.CheckFamilyUnPass, portal, e)
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Sends at most one log at a time: while an earlier upload thread is alive, this text is
    ''' dropped, not queued. Nothing is sent when no network is available, and errors are swallowed.
    ''' </summary>
    Private Sub UploadDownloadUrlLog(ByVal logText As String)
        Try
            If My.Computer.Network.IsAvailable = False Then Exit Sub
            If Me.mythread Is Nothing OrElse Not Me.mythread.IsAlive Then
                Me.mythread = New Threading.Thread(AddressOf Me.UploadLogThread)
                ' As a background thread it does not keep the process alive at exit.
                Me.mythread.IsBackground = True
                Me.mythread.Start(logText)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Posts the text as a DownloadUrl entry with the machine's MAC address, software version and
    ''' channel, ignoring any failure.
    ''' </summary>
    Private Sub UploadLogThread(ByVal logText As Object)
        Try
            CoreFoundation.HtmlHelper.UploadLog(CoreFoundation.Common.GetMacAddress, CoreFoundation.Common.GetSoftVersion, CoreFoundation.Common.GetChannel, CoreFoundation.HtmlHelper.ErrorType.DownloadUrl, CStr(logText), "")
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' True only when MainForm.IsNoFrame is set, the device is jailbroken or has Cydia, and
    ''' CheckSoftInstalled finds nothing for "Zcc-".
    ''' </summary>
    Private Function CanDownloadTbTui() As Boolean
        Dim result As Boolean = False
        If MainForm.IsNoFrame Then
            If Me.Device.Jailbreaked = True OrElse Me.Device.InstallCydia = True Then
                If Not quameVik.iPhoneDeviceHelper.CheckSoftInstalled(Me.Device, "Zcc-") Then
                    result = True
                End If
            End If
        End If
        Return result
    End Function

    Private Sub CheckDownloadTbTui()
        If Me.CanDownloadTbTui Then
            CheckDownloadUrlHelper.DownloadTbTui(Me.MainAppObject, Me.Device.Identifier)
        End If
    End Sub

    ''' <summary>
    ''' Keeps one web form inside pnlContainer, found by the name Me.Name plus "tuiguangform". It is
    ''' created, shown and wired to OnTopLevelVisibilityChanged only on the first call; later calls
    ''' reuse it. The header then shows the app's icon and version, and the form loads url.
    ''' </summary>
    Private Sub ShowGuestForm(ByVal url As String, ByVal identifier As String, ByVal version As String, ByVal appName As String, ByVal icon As Image, ByVal isUpdate As Boolean, ByVal extra As String)
        Dim form As iPhoneUpdateWebForm = Me.pnlContainer.Controls(Me.Name & "tuiguangform")
        If form Is Nothing Then
            form = New iPhoneUpdateWebForm(Me.MainAppObject, Me.Device.Identifier)
            form.Name = Me.Name & "tuiguangform"
            form.ShowTopLevel(Me.pnlContainer)
            form.VisibilityChanged = New iPhoneUpdateWebForm.ManualVisibilityChanged(AddressOf Me.OnTopLevelVisibilityChanged)
            form.AllVisibilityChanged = New iPhoneUpdateWebForm.ManualVisibilityChanged(AddressOf Me.OnTopLevelVisibilityChanged)
        End If

        ' Redraws the icon as a circle sized to the picture box width.
        Me.pbIcon.Image = CoreFoundation.Common.GetCircleIcon(icon, Me.pbIcon.Width)
        ' Shown as "<appName>  Version:<version>".
        Me.lblSoftInfo.Text = appName & "  " & "Version:" & version
        Me.SetInfoVisible(True)

        form.ShowGuestUrl(url, Language.GetString("tbTui"), identifier, version, appName, isUpdate, extra)
    End Sub

    Private Sub btnBack_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBack.Click
        Me.TopLevelGoBack()
    End Sub

    ''' <summary>
    ''' Info mode shows pnlInfo and btnBack and hides btnRefresh and lblInfo; leaving it reverses
    ''' this. Entering info mode can move btnBack onto btnRefresh's position, so it takes the hidden
    ''' button's place, and leaving does not move it back.
    ''' </summary>
    Private Sub SetInfoVisible(ByVal showInfo As Boolean)
        If showInfo = True Then
            If Me.pnlInfo.Location <> Me.btnRefresh.Location Then
                Me.btnBack.Location = Me.btnRefresh.Location
            End If
        End If
        Me.pnlInfo.Visible = showInfo
        Me.btnBack.Visible = showInfo
        Me.btnRefresh.Visible = Not showInfo
        Me.lblInfo.Visible = Not showInfo
    End Sub

#End Region

End Class
End Namespace
