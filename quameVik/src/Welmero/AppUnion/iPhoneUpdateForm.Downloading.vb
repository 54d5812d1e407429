' Works out which installed packages have versions matching the tracked download list, keeps the
' grid's download entries in step with that result, and reports download progress and state in the
' grid rows. RefreshDatagridView takes the matches from FillDownloadingListBox and updates
' m_dicDownloadingItems from them. DownLoadingIcon runs a background thread that fetches icons
' listed in m_dicIconUrls into a cache folder and passes each one to UpdateAppIcon on the UI
' thread. The download callbacks find the row by identifier and set its status or progress, and
' both completion paths end in AfterDownloadItem.
Imports Welmero.Components
Imports System.Threading
Imports Welmero.CoreFoundation
Imports System.IO
Imports Welmero.Device
Imports System.Diagnostics
Imports System.Windows.Forms

Namespace Welmero.AppUnion
Partial Public Class iPhoneUpdateForm
    Inherits tbBaseGuiForm

#Region "Field"

    Private m_dgv As tbDataGridView
    Private m_tcDowning As Thread
    ''' <summary>
    ''' Identifier to icon URL; read by the icon thread and cleared once it finishes a pass.
    ''' </summary>
    Private m_dicIconUrls As Dictionary(Of String, String)
    ''' <summary>
    ''' Tracked packages, each with its update parameters; RefreshDatagridView adds and removes
    ''' keys.
    ''' </summary>
    Private m_dicDownloadingItems As Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara))
    ''' <summary>
    ''' Reference list that FillDownloadingListBox compares the installed packages against.
    ''' </summary>
    Private m_lstDownloading As List(Of FileSharingPackageInfo)
    Private m_app As IApplication
    Private m_device As iPhoneDevice
#End Region
#Region "Method"
    Private Sub RefreshDatagridView()
        Dim dicAvaiablePackage As Dictionary(Of String, FileSharingPackageInfo) = FillDownloadingListBox()
        Dim lstPkg As List(Of PackageInfo) = New List(Of PackageInfo)
        ' Entries are gathered in lstPkg and removed after the loop, because removing keys from a
        ' Dictionary while enumerating it throws.
        For Each info As PackageInfo In m_dicDownloadingItems.Keys
            If (dicAvaiablePackage.ContainsKey(info.Identifier)) Then
                Dim StrVersion As String = dicAvaiablePackage(info.Identifier).Version
                ' If CompareVersion gives back something other than the tracked version, the entry
                ' is dropped; otherwise the identifier leaves dicAvaiablePackage so the second
                ' loop does not add it again.
                If (VersionCompare.CompareVersion(info.Version, StrVersion) <> info.Version) Then
                    lstPkg.Add(info)
                Else
                    dicAvaiablePackage.Remove(info.Identifier)
                End If
            End If
        Next
        For Each pkg As PackageInfo In lstPkg
            m_dicDownloadingItems.Remove(CType(pkg, FileSharingPackageInfo))
        Next
        lstPkg.Clear()
        ' Each match still left is added with a single parameter built from its icon URL and
        ' package path; the indexer assignment adds a new key or replaces an equal one.
        For Each key As String In dicAvaiablePackage.Keys
            Dim info As PackageInfo = dicAvaiablePackage(key)
            Dim lstDownLoading As New List(Of SoftUpdatePara)
            Dim para As New SoftUpdatePara(info.AppIconUrl, info.PackagePath, True)
            lstDownLoading.Add(para)
            m_dicDownloadingItems(CType(info, FileSharingPackageInfo)) = lstDownLoading
        Next
        dicAvaiablePackage.Clear()
    End Sub
    Private Function FillDownloadingListBox() As Dictionary(Of String, FileSharingPackageInfo)
        Dim dicMatchPackages As Dictionary(Of String, FileSharingPackageInfo) = New Dictionary(Of String, FileSharingPackageInfo)
        Dim dicPackagAvaiable As Dictionary(Of String, FileSharingPackageInfo) = New Dictionary(Of String, FileSharingPackageInfo)
        Dim packageReader As IApplePackageReader = CType(m_app.GetService(GetType(IApplePackageReader)), IApplePackageReader)
        ' With no reader or no package list, an empty dictionary comes back, so
        ' RefreshDatagridView adds nothing but can still drop tracked entries.
        If (packageReader Is Nothing OrElse packageReader.Packages(False) Is Nothing) Then Return dicMatchPackages
        Dim packages As List(Of PackageInfo) = packageReader.Packages(False)
        For Each pkg In packages
            ' Packages without an identifier are skipped because the identifier is the dictionary
            ' key.
            If (pkg.Identifier.Length = 0) Then Continue For
            ' On a device that is not jailbroken, only packages whose CrackedInfo is one of these
            ' two values go on.
            If (Not m_device.Jailbreaked AndAlso pkg.CrackedInfo <> CrakedInfo.Installed_InstallationUrl AndAlso pkg.CrackedInfo <> CrakedInfo.Installed_Warranty) Then
                Continue For
            End If
            ' Keeps a single entry per identifier, replacing the stored one when
            ' CompareVersion(old, new) returns the new package's version string.
            If (Not dicPackagAvaiable.ContainsKey(pkg.Identifier)) Then
                Dim newKeyVersion As FileSharingPackageInfo = New FileSharingPackageInfo(pkg)
                dicPackagAvaiable.Add(pkg.Identifier, newKeyVersion)
            Else
                Dim oldVersion = dicPackagAvaiable(pkg.Identifier).Version
                Dim compareStr = VersionCompare.CompareVersion(oldVersion, pkg.Version)
                If (compareStr = pkg.Version) Then
                    Dim newKeyVersion As FileSharingPackageInfo = New FileSharingPackageInfo(pkg)
                    dicPackagAvaiable(pkg.Identifier) = newKeyVersion
                End If
            End If
        Next
        ' An installed package matches a reference entry with the same identifier when
        ' CompareVersion returns the installed version; for example, installed "2.0" against
        ' listed "1.5" matches whenever the call yields "2.0".
        For Each s In m_lstDownloading
            If Not dicPackagAvaiable.ContainsKey(s.Identifier) Then Continue For
            Dim avaiablePkg = dicPackagAvaiable(s.Identifier)
            Dim compareStr = VersionCompare.CompareVersion(avaiablePkg.Version, s.Version)
            If (compareStr = avaiablePkg.Version) Then
                dicMatchPackages(avaiablePkg.Identifier) = avaiablePkg
            End If
        Next
        dicPackagAvaiable.Clear()
        Return dicMatchPackages
    End Function
    Private Sub DownLoadingIcon()
        Try
            ' An earlier icon thread that has not stopped is aborted first, and any exception from
            ' the check or the abort is ignored, so only one icon pass runs at a time.
            If m_tcDowning IsNot Nothing Then
                If m_tcDowning.ThreadState = System.Threading.ThreadState.Stopped Then
                Else
                    m_tcDowning.Abort()
                End If
            End If
        Catch ex As Exception

        End Try
        m_tcDowning = New Thread(AddressOf Me.DownLoadingIconImplementation)
        ' A background thread does not keep the process running after the form's foreground
        ' threads end.
        m_tcDowning.IsBackground = True
        m_tcDowning.Start()
    End Sub
    Private Sub DownLoadingIconImplementation()
#Region "Download icon"
        Try
            If m_dicIconUrls Is Nothing OrElse m_dicIconUrls.Count <= 0 Then
                Return
            End If
            Dim imageUrl As String = ""
            Dim savePath As String = ""
            Dim httpDown As Http = New Http()
            For Each identifier As String In m_dicIconUrls.Keys
                ' Icons are cached per identifier, so a file that already exists is reused and not
                ' downloaded again.
                savePath = CACHEFOLDER & "" & GetIconFileName(identifier)
                ' Each icon has its own try block, so one failed download or load does not stop
                ' the rest of the loop.
                Try
                    If Not File.Exists(savePath) Then
                        imageUrl = m_dicIconUrls(identifier)
                        If imageUrl.Length > 0 Then
                            httpDown.DownloadFile(imageUrl, savePath)
                        End If
                    End If
                    If (System.IO.File.Exists(savePath)) Then
                        UpdateAppIcon(identifier, savePath)
                    End If
                Catch e As Exception

                End Try
            Next
            ' Clearing the map afterwards means a later call does nothing unless new URLs are
            ' added.
            m_dicIconUrls.Clear()
        Catch ex As Exception

        End Try
#End Region

    End Sub
    Private Sub UpdateAppIcon(ByVal id As String, ByVal imagePath As String)
        ' Called from the icon thread, so it re-enters itself through Invoke to touch the grid on
        ' the UI thread.
        If (Me.InvokeRequired) Then
            Me.Invoke(New UpdateIconHandler(AddressOf Me.UpdateAppIcon), id, imagePath)
            Return
        End If
        Dim iconImage As Image = Common.ImageFromFile(imagePath)

        If (Not Object.Equals(iconImage, Nothing)) Then
            For Each row As DataGridViewRow In Me.m_dgv.Rows
                ' Appending "" turns an empty cell value into an empty string before the
                ' comparison; only the first row that matches is updated.
                If (row.Cells("colIdentifier").Value & "" = id) Then
                    ' The image is copied into a new Bitmap at the local icon size, so the loaded
                    ' image can be disposed just below.
                    row.Cells("colIcon").Value = New Bitmap(iconImage, CType(PackageInfo.AppLocalIconSize, Size))
                    Exit For
                End If
            Next
            iconImage.Dispose()
        End If
        iconImage = Nothing
    End Sub
#Region "MultiDownLoad"
    Private Sub DownloadQueueStarted(ByVal downloadItem As MultiThreadDownloadItem)
        If (String.IsNullOrEmpty(downloadItem.ItemInfo.Identifier)) Then
            Return
        End If
        Me.SetDownloadStatus(Status.Waiting, Me.FindDataGridRowDownloadItem(downloadItem.ItemInfo.Identifier), Nothing)
    End Sub
    Private Sub DownloadItemWaiting(ByVal downloadItem As MultiThreadDownloadItem)
        If (String.IsNullOrEmpty(downloadItem.ItemInfo.Identifier)) Then
            Return
        End If
        Me.SetDownloadStatus(Status.Waiting, Me.FindDataGridRowDownloadItem(downloadItem.ItemInfo.Identifier), Nothing)
    End Sub
    Private Sub DownLoadStart(ByVal downloadItem As MultiThreadDownloadItem)
        If (String.IsNullOrEmpty(downloadItem.ItemInfo.Identifier)) Then
            Return
        End If

        Me.SetDownloadStatus(Status.Downloading, Me.FindDataGridRowDownloadItem(downloadItem.ItemInfo.Identifier), Nothing)
    End Sub
    Private Sub m_Downloads_DownloadProgressChanged(ByVal sender As Object, ByVal e As MultiThreadDownloadEventArgs)
        ' Progress events can come from worker threads, so the call is passed to the grid's thread
        ' with the same arguments.
        If (Me.m_dgv.InvokeRequired) Then
            Dim args = {(sender), e}
            Me.m_dgv.Invoke(New MultiThreadDownloadHandler(AddressOf Me.m_Downloads_DownloadProgressChanged), args)
            Return
        End If
        Try
            Dim downloadItem = CType(sender, MultiThreadDownloadItem)
            Dim progress As tbDataGridViewProgressCell
            ' Items whose stored ResourceSize is zero are skipped.
            If downloadItem.ItemInfo.ResourceSize = 0 Then
                Return
            End If
            Me.m_dgv.SuspendLayout()
            Dim row = Me.FindDataGridRowDownloadItem(downloadItem.ItemInfo.Identifier)
            If Not row Is Nothing Then
                Me.SetDownloadStatus(Status.Downloading, row, Nothing)
                progress = CType(row.Cells("colProgress"), tbDataGridViewProgressCell)
                ' Remaining size is the event's total minus the progress so far; for example 1000
                ' and 400 show the formatted size of 600.
                progress.tbLeftFileSize = Common.GetFileSizeStr(e.ResourceSize - e.Progress)
                progress.Value = e.Progress
            End If
            Me.m_dgv.ResumeLayout()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub m_Downloads_DownloadCompleted(ByVal sender As Object, _
                                              ByVal e As MultiThreadDownloadCompletedEventArgs)
        Dim downloadItem = CType(sender, MultiThreadDownloadItem)
        ' The event's Cancel flag is passed on, so AfterDownloadItem can tell a cancelled item
        ' from a finished one.
        Me.AfterDownloadItem(downloadItem, e.Cancel)
    End Sub

    Private Sub DownLoadLast(ByVal downloadItem As MultiThreadDownloadItem)

        ' Always passed as not cancelled.
        Me.AfterDownloadItem(downloadItem, False)

    End Sub
#End Region
#End Region
End Class
End Namespace
