' Checks locally stored app packages for available updates, fills the update grid, fetches app
' icons on a background thread and tracks download progress and outcomes. LoadLocalSoftUpdate asks
' the package reader for packages, either at once or through its reload-completed event.
' OnAppsReloadCompleted keeps one package per identifier and splits them into pirated and store
' lists. It checks each list for updates into m_softUpdateList and hands the result to LoadList
' and HasLocalSoftUpdate. The download event handlers turn each item's state into a row status
' through UpdateInstallStatus.
#If PocketAnyWhere Then
#Else
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports System.IO
Imports System.Threading

#If PocketAnyWhere Then
#Else
Namespace Welmero.AppUnion
Partial Public Class LocalSoftUpdateForm
    Inherits tbBaseGuiForm
    Implements IPluginCheckLocalSoftUpdate

    Private dgvSoftUpdate As tbDataGridView
    ''' <summary>
    ''' Maps a row identifier to the icon URL for that row; the icon thread reads it and empties it
    ''' after each pass.
    ''' </summary>
    Private m_DownLoadListPara As Dictionary(Of String, String)
    Private m_updateIconUrlThread As Thread
    ''' <summary>
    ''' Makes the update check run only once; it is also set when the network is unavailable, so
    ''' later reload callbacks skip the check.
    ''' </summary>
    Private m_hasLoadLocalSoftUpdate As Boolean
    ''' <summary>
    ''' Holds the highest-version package seen for each identifier; it is rebuilt on each check.
    ''' </summary>
    Private m_fullPackageList As Dictionary(Of String, PackageInfo)
    ''' <summary>
    ''' Collects update results from both the pirated and the store check before the grid is loaded.
    ''' </summary>
    Private m_softUpdateList As Dictionary(Of FileSharingPackageInfo, List(Of Welmero.CoreFoundation.SoftUpdatePara))
    Private m_application As IApplication

    ' Methods
#Region "检查本地软件更新"
    ''' <summary>
    ''' Controls are disabled here and turned back on at the end of OnAppsReloadCompleted; the
    ''' offline branch only sets the flag and leaves the controls as they are.
    ''' </summary>
    Private Sub LoadLocalSoftUpdate()
        Try
            If My.Computer.Network.IsAvailable Then
                Me.UpdateControlStatus(False)
                Dim appReader As IApplePackageReader = CType(Me.m_application.GetService(GetType(IApplePackageReader)), IApplePackageReader)
                If appReader.IsLoadCompleted Then
                    Me.OnAppsReloadCompleted(appReader.Packages(False), MyBase.Name)
                Else
                    ' Removing the handler before adding it means repeated calls keep a single
                    ' subscription, so one reload does not run the handler twice.
                    RemoveHandler appReader.PackageReloadCompleted, New IApplePackageReader.PackageReloadCompletedEventHandler(AddressOf Me.OnAppsReloadCompleted)
                    AddHandler appReader.PackageReloadCompleted, New IApplePackageReader.PackageReloadCompletedEventHandler(AddressOf Me.OnAppsReloadCompleted)
                    appReader.Load(MyBase.Name, True)
                End If
            Else
                Me.m_hasLoadLocalSoftUpdate = True
            End If
        Catch ex As Exception
        End Try
    End Sub
    Private Sub OnAppsReloadCompleted(ByVal lstPackages As List(Of PackageInfo), ByVal sender As String)
        ' The reader's event is shared by other forms, so only reloads requested under this form's
        ' Name are handled.
        If String.Compare(sender, MyBase.Name, True) <> 0 Then
            Return
        End If

        If Not Me.m_hasLoadLocalSoftUpdate Then
            Me.m_hasLoadLocalSoftUpdate = True
            Dim appReader As IApplePackageReader = CType(Me.m_application.GetService(GetType(IApplePackageReader)), IApplePackageReader)
            Dim lstStorePacks As New List(Of PackageInfo)
            Dim lstDevicePacks As New List(Of PackageInfo)

            ' The setting decides whether packages in the iTunes folder are left out of the list.
            Dim fullPacks As List(Of PackageInfo) = appReader.Packages(IniSetting.GetCheckLocalAppUpdateNoIncludeiTunesFolder())
            m_fullPackageList.Clear()
            For Each pack As PackageInfo In fullPacks
                If Not (m_fullPackageList.ContainsKey(pack.Identifier)) Then
                    m_fullPackageList.Add(pack.Identifier, pack)
                Else
                    Dim oldPack As PackageInfo = m_fullPackageList.Item(pack.Identifier)
                    ' The new package replaces the stored one only when the comparison returns its
                    ' version string. For example, if the result for 2.1 against a stored 2.0 is
                    ' "2.1", the 2.1 package is kept.
                    Dim retVersion As String = VersionCompare.CompareVersion(pack.Version, oldPack.Version)

                    If retVersion = pack.Version Then
                        m_fullPackageList.Item(pack.Identifier) = pack
                    End If
                End If
            Next

            For Each pack As PackageInfo In m_fullPackageList.Values
                If (pack.CrackedInfo = CrakedInfo.Pirated OrElse pack.CrackedInfo = CrakedInfo.Piratedx) Then
                    lstDevicePacks.Add(pack)
                Else
                    lstStorePacks.Add(pack)
                End If
            Next

            ' CheckLocalSoftUpdate only appends with Dictionary.Add, so the map is cleared once
            ' before both calls; a result key already present would throw.
            Me.m_softUpdateList.Clear()
            ' Pirated packages are checked with AppStore False and store packages with True, so
            ' each group is queried in its own mode.
            Me.CheckLocalSoftUpdate(lstDevicePacks, False)
            Me.CheckLocalSoftUpdate(lstStorePacks, True)

            Me.LoadList(Me.m_softUpdateList)
            Me.HasLocalSoftUpdate(Me.m_softUpdateList)
        End If
        ' Runs even when the check was skipped, so the controls become usable again.
        Me.UpdateControlStatus(True)
    End Sub
    Private Sub CheckLocalSoftUpdate(ByVal lstLocalPacks As List(Of PackageInfo), ByVal AppStore As Boolean)
        If (lstLocalPacks Is Nothing) OrElse (lstLocalPacks.Count = 0) Then
            Return
        End If
        Dim forwardupdate As Boolean = False
        Dim s As Dictionary(Of FileSharingPackageInfo, List(Of Welmero.CoreFoundation.SoftUpdatePara)) = CoreFoundation.HtmlHelper.CheckSoftUpdate(lstLocalPacks, "", "", "", AppStore, forwardupdate)
        Dim info As FileSharingPackageInfo
        If (s Is Nothing) Then
            Return
        End If
        ' Results are copied key by key into the shared map, which lets the two calls add to one
        ' collection.
        For Each info In s.Keys
            Dim para As List(Of Welmero.CoreFoundation.SoftUpdatePara) = s.Item(info)
            Me.m_softUpdateList.Add(info, para)
        Next info
    End Sub
#End Region

#Region "异步更新IconUrl"
    ''' <summary>
    ''' Any running icon thread is aborted before a new one starts; errors from the abort are
    ''' ignored so the new thread still starts. Background threads do not keep the process alive on
    ''' exit.
    ''' </summary>
    Private Sub AbortCheckIconListAsynStateTask()
        Try
            If Not Me.m_updateIconUrlThread Is Nothing Then
                If Me.m_updateIconUrlThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                    Me.m_updateIconUrlThread.Abort()
                End If
            End If
        Catch
        End Try
        Me.m_updateIconUrlThread = New Thread(AddressOf Me.CheckIconListAsynStateTask)
        Me.m_updateIconUrlThread.IsBackground = True
        Me.m_updateIconUrlThread.Start()
    End Sub
    Private Sub CheckIconListAsynStateTask()
        Try
            If Not (Me.m_DownLoadListPara Is Nothing) AndAlso (Me.m_DownLoadListPara.Count > 0) Then
                Dim slibUrl As String = ""
                Dim downloadPath As String = ""
                Dim http As New Http
                Dim key As String
                For Each key In Me.m_DownLoadListPara.Keys
                    ' The icon is cached under AppIconFolder, named after the identifier with
                    ' characters Windows forbids in names replaced.
                    downloadPath = Path.Combine(Me.AppIconFolder, Common.ReplaceWinIllegalName(key))
                    ' Each item has its own try block, so one failed download does not stop the
                    ' rest.
                    Try
                        If Not File.Exists(downloadPath) Then
                            slibUrl = Me.m_DownLoadListPara.Item(key)
                            If (slibUrl.Length > 0) Then
                                http.DownLoadFile(slibUrl, downloadPath)
                            End If
                        End If
                        ' Checked again after the download, so both cached and newly fetched icons
                        ' reach the grid.
                        If File.Exists(downloadPath) Then
                            Me.updateIcon(key, downloadPath)
                        End If
                    Catch exception As Exception
                    End Try
                Next key
                ' Emptied after the pass, so the next run only handles entries added later.
                Me.m_DownLoadListPara.Clear()
            End If
        Catch exception2 As Exception
        End Try
    End Sub
#End Region

#Region "UpdateIconCellValue"
    ''' <summary>
    ''' filepath holds the row identifier that CheckIconListAsynStateTask passes in. Invoke blocks
    ''' the worker until the grid cell is set on the UI thread.
    ''' </summary>
    Private Sub updateIcon(ByVal filepath As String, ByVal iconPath As String)
        If Me.InvokeRequired Then
            Dim caller As New doUpdateIconHandler(AddressOf Me.updateIcon)
            Me.Invoke(caller, New Object() {filepath, iconPath})
            Return
        End If
        Dim icon As Image = Utility.LoadImageNoLocker(iconPath)
        If icon Is Nothing Then
            Return
        End If
        Dim row As DataGridViewRow
        For Each row In Me.dgvSoftUpdate.Rows
            ' Appending "" turns a Nothing cell value into an empty string, so the comparison does
            ' not fail on empty cells.
            If (row.Cells.Item("identifier").Value & "") = filepath Then
                row.Cells.Item(0).Value = Utility.GetThumbnailImage(icon, _
                                                                    PackageInfo.AppLocalIconSize)
                ' Only the first matching row gets the thumbnail, and the loaded source image is
                ' disposed afterwards.
                Exit For
            End If
        Next row
        icon.Dispose()
    End Sub
#End Region

#Region "安装文件后状态改变"
    Private Sub DownLoadFileOnWaiting(ByVal e As MultiThreadDownloadItem)
        If String.IsNullOrEmpty(e.ItemInfo.Identifier) Then
            Return
        End If
        Me.UpdateInstallStatus(e.ItemInfo.FilePath, e.ItemInfo.Identifier, Status.Waiting)
    End Sub
    Private Sub DowloadIpaFileOnWaiting(ByVal e As MultiThreadDownloadItem)
        If String.IsNullOrEmpty(e.ItemInfo.Identifier) Then
            Return
        End If
        ' Uses the IPA path from Utility.GetIpaPath rather than the item's FilePath.
        Me.UpdateInstallStatus(Utility.GetIpaPath(e.ItemInfo), CType(e.ItemInfo, MultiThreadDownloadItemInfo).Identifier, Status.Waiting)
    End Sub
    Private Sub OnPackageDownloadBegin(ByVal e As MultiThreadDownloadItem)
        Me.UpdateInstallStatus(e.ItemInfo.FilePath, CType(e.ItemInfo, MultiThreadDownloadItemInfo).Identifier, Status.Downloading)
    End Sub
    Private Sub OnAppDownLoadProgressChangedEventHandler(ByVal sender As Object, ByVal e As MultiThreadDownloadEventArgs)
        If Me.dgvSoftUpdate.InvokeRequired Then
            Dim handler As New MultiThreadDownloadHandler(AddressOf Me.OnAppDownLoadProgressChangedEventHandler)
            Me.dgvSoftUpdate.Invoke(handler, New Object() {sender, e})
        Else
            Try
                Dim args As MultiThreadDownloadItem = CType(sender, MultiThreadDownloadItem)
                ' Updates with zero progress are ignored, which keeps a new download from
                ' overwriting the row's state.
                If args.ItemInfo.Progress = 0L Then
                    Return
                End If
                Me.dgvSoftUpdate.SuspendLayout()
                Dim iplc As DataGridViewRow = Me.FindRow(args.ItemInfo.Identifier)
                If Not iplc Is Nothing Then
                    Me.UpdateInstallStatus(iplc, Status.Downloading)
                    Dim cell As tbDataGridViewProgressCell = CType(iplc.Cells.Item("progress"), tbDataGridViewProgressCell)
                    ' The remaining size is ResourceSize minus ReceiveSize; for example, 10 MB
                    ' total with 4 MB received shows 6 MB. When more has been received than the
                    ' reported size, the localized "NetworkIgnored" text is shown instead.
                    If e.ResourceSize >= e.ReceiveSize Then
                        SetLeftFileSize(cell, Utility.FormatFileSize(e.ResourceSize - e.ReceiveSize))
                    Else
                        SetLeftFileSize(cell, Language.GetString("NetworkIgnored"))
                    End If
                    cell.Value = e.Progress
                End If
                Me.dgvSoftUpdate.ResumeLayout()
            Catch exception As Exception
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Checks run in order: success first, then deleted, then cancelled, and anything else counts
    ''' as failed. A cancelled item is reported with its IPA path.
    ''' </summary>
    Private Sub OnAppDownLoadCompletedEventHandler(ByVal sender As Object, ByVal e As MultiThreadDownloadCompletedEventArgs)
        Dim args As MultiThreadDownloadItem = CType(sender, MultiThreadDownloadItem)
        If String.IsNullOrEmpty(args.ItemInfo.Identifier) Then
            Return
        End If
        If CType(args.ItemInfo, MultiThreadDownloadItemInfo).Status = TaskState.Succeed Then
            Me.UpdateInstallStatus(CType(args.ItemInfo, MultiThreadDownloadItemInfo).FilePath, CType(args.ItemInfo, MultiThreadDownloadItemInfo).Identifier, Status.DownloadSucceed)
        ElseIf args.ItemInfo.IsDeleted Then
            Me.UpdateInstallStatus(args.ItemInfo.FilePath, args.ItemInfo.Identifier, Status.DownloadDeleted)
        ElseIf e.Cancel AndAlso (args.ItemInfo.Status <> TaskState.Succeed) Then
            Me.UpdateInstallStatus(Utility.GetIpaPath(args.ItemInfo), args.ItemInfo.Identifier, Status.DownloadCancel)
        Else
            Me.UpdateInstallStatus(args.ItemInfo.FilePath, args.ItemInfo.Identifier, Status.DownloadFailed)
        End If
    End Sub
    Private Sub AppDownLoadDeletedEventHandler(ByVal e As MultiThreadDownloadItem)
        If Not String.IsNullOrEmpty(e.ItemInfo.Identifier) Then
            Me.UpdateInstallStatus(CType(e.ItemInfo, MultiThreadDownloadItemInfo).FilePath, e.ItemInfo.Identifier, Status.DownloadDeleted)
        End If
    End Sub
    Private Sub OnIpaDownLoadSuccessEventHandler(ByVal e As MultiThreadDownloadItem)
        If Not String.IsNullOrEmpty(e.ItemInfo.Identifier) Then
            Me.UpdateInstallStatus(CType(e.ItemInfo, MultiThreadDownloadItemInfo).FilePath, e.ItemInfo.Identifier, Status.DownloadSucceed)
        End If
    End Sub
#End Region

End Class
End Namespace
#End If
#End If
