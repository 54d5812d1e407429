Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports UpdaterSoftware = Welmero.AppUnion.iPhoneUpdateForm.AppUpdateData.AppUpdateItem

Namespace Welmero.AppUnion
''' <summary>
''' The update page's pieces joined: the one grid, device and application all pieces work on,
''' the update check (the CheckUpdates piece) and the rows' states (the InstallHelper piece), and the members they call.
''' </summary>
Partial Public Class iPhoneUpdateForm

#Region "One grid, one device, one application"

    ' Language keys the pieces name by themselves.
    Private Const VersionFormat As String = "VersionFormat"
    Private Const 万能精灵 As String = "万能精灵"
    Private Const 妙用软件_需要卖家账号 As String = "妙用软件_需要卖家账号"
    Private Const 妙用软件_从ipa中安装 As String = "妙用软件_从ipa中安装"
    Private Const 应用大小 As String = "应用大小"
    Private Const 更新 As String = "更新"

    ''' <summary>The installed packages were read (the application page passes them on).</summary>
    Friend Event FileSharingPackagesLoaded(ByRef packages As List(Of FileSharingPackageInfo))
    ''' <summary>The list was cleared to be read again (its count).</summary>
    Friend Event ListLoad(ByVal count As Integer)

    Private Delegate Sub SetInfoTextHandler(ByVal text As String)
    Private Delegate Sub SetInformationTextHandler(ByVal text As String, ByVal count As String)
    Private Delegate Sub LoadListDeleg(ByVal dictUpdate As Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara)))
    Private Delegate Function AddAppInfoToGridDeleg(ByVal app As FileSharingPackageInfo, ByVal lstPara As List(Of SoftUpdatePara), ByRef localFlag As Boolean) As Boolean
    Private Delegate Sub UpdateIconHandler(ByVal id As String, ByVal imagePath As String)

    ''' <summary>Every piece keeps the device, application and grid under its own name.</summary>
    Private Sub JoinFields()
        _currentApp = mApplication : _appProvider = mApplication : moApp = mApplication : hostApp = mApplication
        _application = mApplication : m_app = mApplication : MainAppObject = mApplication
        _iPhone = mDevice : currentDevice = mDevice : _device = mDevice : _Product = mDevice : m_device = mDevice : Device = mDevice
        grid = mDataGridView : dgvSoft = mDataGridView : _uIDataGridView = mDataGridView : dgvUpdate = mDataGridView : m_dgv = mDataGridView
        updateLocker = mLockObject
        downloadManager = mDownManage : pluginDownloadManager = mDownManage
        dictDownState = New Dictionary(Of String, UpdaterSoftware)()
        d_donwLoadUrl = New Dictionary(Of String, String)()
        m_dicIconUrls = d_donwLoadUrl
        updateItems = dictDownState
        identifierMap = New Dictionary(Of String, String)()
        appList = New List(Of FileSharingPackageInfo)()
        _dicCache = New Dictionary(Of String, MemCache)()
        _softDic = New Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara))()
        iconUrls = New Dictionary(Of String, String)()
        downloaders = New Dictionary(Of String, IPluginDownloader)()
        mappedIdentifiers = New Dictionary(Of String, String)()
        CurrentInstallApps = New Dictionary(Of String, UpdateAppData.RowData)()
        AppVersionList = New Dictionary(Of String, String)()
        m_dicDownloadingItems = New Dictionary(Of FileSharingPackageInfo, List(Of SoftUpdatePara))()
        m_lstDownloading = New List(Of FileSharingPackageInfo)()
        NonJailbreakGetDownloadPackageList = New List(Of FileSharingPackageInfo)()
        updateParas = _softDic
        _getData = AddressOf RaiseFileSharingPackagesLoaded
        _setCountHandler = AddressOf RaiseUpdateCount
        _blnStartCheck = True
        RemoveHandler Me.main_Timer.Tick, AddressOf main_Timer_Tick
        AddHandler Me.main_Timer.Tick, AddressOf main_Timer_Tick
    End Sub

    Private Sub RaiseFileSharingPackagesLoaded(ByVal packages As List(Of FileSharingPackageInfo))
        RaiseEvent FileSharingPackagesLoaded(packages)
    End Sub

    Private Sub RaiseUpdateCount(ByVal count As Integer)
        RaiseEvent UpdateCountChanged(count)
        RaiseEvent CheckUpdateFinished(count)
    End Sub

    ''' <summary>The update list: icon, name, identifier, versions, the update button, progress.</summary>
    Private Sub InitGridView(ByVal dgv As tbDataGridView, ByVal name As String)
        With dgv
            .SuspendLayout()
            .Name = "dgvUpdate"
            .Dock = DockStyle.Fill
            .AllowUserToAddRows = False
            .RowTemplate.Height = 50
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Image, "IconColumn", "", 58, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, "colName", Language.GetString("ActionAppName"), 200, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, "IdentifierEx", "", 5, False, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, "Summary", Language.GetString("Update*Version*"), 160, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Button, "colUpdate", "", 90, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Progress, "colProgress", "", 150, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, "colType", "", 5, False, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, "colStatus", "", 5, False, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, "CrackedInfo", "", 5, False, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            RemoveHandler dgv.CellClick, AddressOf _uIDataGridView_CellClick
            AddHandler dgv.CellClick, AddressOf _uIDataGridView_CellClick
            RemoveHandler dgv.GroupTextClick, AddressOf OnGroupUpdateClick
            AddHandler dgv.GroupTextClick, AddressOf OnGroupUpdateClick
            .ResumeLayout()
        End With
        Me.pnlContainer.Controls.Add(dgv)
    End Sub

    Private ReadOnly Property tbPicCol() As DataGridViewColumn
        Get
            Return mDataGridView.Columns("IconColumn")
        End Get
    End Property

    Private ReadOnly Property tbIdentifierCol() As DataGridViewColumn
        Get
            Return mDataGridView.Columns("IdentifierEx")
        End Get
    End Property

    Private ReadOnly Property tbInstallResultCol() As DataGridViewColumn
        Get
            Return mDataGridView.Columns("colUpdate")
        End Get
    End Property

    Private ReadOnly Property tbOperationCol() As DataGridViewColumn
        Get
            Return mDataGridView.Columns("colProgress")
        End Get
    End Property

    Private ReadOnly Property CACHEFOLDER() As String
        Get
            Dim path As String = IO.Path.Combine(Folder.CacheFolder, "UpdateIcon")
            Folder.CheckFolder(path)
            Return path & IO.Path.DirectorySeparatorChar
        End Get
    End Property

    Private Shared Function GetIconFileName(ByVal identifier As String) As String
        Return Common.ReplaceWinIllegalName(identifier) & ".png"
    End Function

    Private Shared Function CellBackColor() As Color
        Return Color.White
    End Function

    Private Shared Function CellForeColor() As Color
        Return Color.Black
    End Function

#End Region

#Region "Loading and checking"

    ''' <summary>Starts checking the installed applications for updates (once the page is shown).</summary>
    Private Sub LoadUpdateData()
        Me.mInitialized = True
        Me.Start2RecordInstalledSoft()
    End Sub

    Private Sub SetButtonState(ByVal busy As Boolean)
        Me.btnRefresh.Enabled = Not busy
        Me.btnUpdateBatch.Enabled = Not busy AndAlso Me.updateItems.Count > 0
    End Sub

    Private Sub SetInformationText(ByVal text As String)
        Me.SetInformationText(text, CStr(Me.updateItems.Count))
    End Sub

    Private Sub RecordInstalledSoft()
        Me.SaveSoftList(Me.GetPackages(True, Nothing))
    End Sub

    ''' <summary>The applications installed on the device (import gets a copy of the list).</summary>
    Private Function GetPackages(ByVal refresh As Boolean, ByVal import As List(Of FileSharingPackageInfo)) As List(Of FileSharingPackageInfo)
        Dim list As List(Of FileSharingPackageInfo) = Me.GetInstalledApps(refresh)
        If import IsNot Nothing AndAlso list IsNot Nothing Then
            import.Clear()
            import.AddRange(list)
        End If
        Return list
    End Function

    ''' <summary>The applications found are kept with the device's info (tbDeviceCache).</summary>
    Private Sub SaveSoftList(ByVal packages As List(Of FileSharingPackageInfo))
        If packages Is Nothing Then Return
        Dim list As List(Of PackageInfo) = packages.ConvertAll(Of PackageInfo)(Function(p) p)
        Dim info As tbDeviceInfo = tbDeviceCache.GetInstanse().GetDeviceSnCache(mDevice.SerialNumber)
        If info Is Nothing Then
            info = New tbDeviceInfo()
            info.SerialNumber = mDevice.SerialNumber
            info.Identifier = mDevice.Identifier
            info.ProductType = mDevice.ProductType
        End If
        tbDeviceCache.GetInstanse().AddSoft(list, info)
    End Sub

    Private Function NeedCheckUpdate() As Boolean
        Return My.Computer.Network.IsAvailable
    End Function

    Private Shared Function GetDetailString(ByVal ex As Exception) As String
        Return ex.ToString()
    End Function

    Private Shared Function GetFirmwareVersion(ByVal device As iPhoneDevice) As String
        Return CStr(device.GetDeviceValue(DeviceInfoKey.FirmwareVersion))
    End Function

    Private Sub DownloadIconFiles()
        Me.DownLoadingIcon()
    End Sub

    Private Sub DeleteOldCache()
        _dicCache.Clear()
    End Sub

    Private Sub UpdateItemCount(ByVal text As String, ByVal count As String)
        Me.SetInformationText(text, count)
    End Sub

    Private Sub SetStatusStripText()
        Me.RefreshUpdateCount()
    End Sub

    Private Sub SetWebFormState(ByVal visible As Boolean)
        Me.pnlInfo.Visible = visible
        Me.btnBack.Visible = visible
    End Sub

    Private Sub OnTopLevelVisibilityChanged(ByVal sender As Object, ByVal e As EventArgs)
        Me.SetInfoVisible(CType(sender, Control).Visible)
    End Sub

    Private Sub TopLevelGoBack()
        Me.HideWebForm()
        Me.SetInfoVisible(False)
    End Sub

    Private Function GetInfoFromInfoDict(ByVal identifier As String) As FileSharingPackageInfo
        For Each info As FileSharingPackageInfo In Me.GetInstalledApps(False)
            If info.Identifier = identifier Then Return info
        Next
        Return Nothing
    End Function

    Private Function GetNonJailbreakGetDownloadPackageInfolist(ByVal refresh As Boolean) As List(Of FileSharingPackageInfo)
        Dim list As New List(Of FileSharingPackageInfo)()
        Dim reader As IApplePackageReader = CType(mApplication.GetService(GetType(IApplePackageReader)), IApplePackageReader)
        If reader Is Nothing OrElse reader.Packages(False) Is Nothing Then Return list
        For Each package As PackageInfo In reader.Packages(False)
            list.Add(New FileSharingPackageInfo(package))
        Next
        Return list
    End Function

#End Region

#Region "Rows and states"

    Private Function GetRow(ByVal identifier As String) As DataGridViewRow
        Return Me.GetRowByIdentifier(identifier)
    End Function

    Private Function FindDataGridRowDownloadItem(ByVal identifier As String) As DataGridViewRow
        Return Me.GetRowByIdentifier(identifier)
    End Function

    Public Sub UpdateInstallStatus(ByVal installStatus As Status, ByVal row As DataGridViewRow, ByVal args As InstallArgs)
        If row Is Nothing Then Return
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Status, DataGridViewRow, InstallArgs)(AddressOf UpdateInstallStatus), installStatus, row, args)
            Return
        End If
        Me._registerInstallapphelper(installStatus, row, args)
    End Sub

    Private Sub SetRowStatus(ByVal status As Status, ByVal row As DataGridViewRow, ByVal args As InstallArgs)
        Me.UpdateInstallStatus(status, row, args)
    End Sub

    Private Sub ChangeStatus(ByVal status As Status, ByVal row As DataGridViewRow, ByVal args As InstallArgs)
        Me.UpdateInstallStatus(status, row, args)
    End Sub

    Private Sub SetDownloadStatus(ByVal status As Status, ByVal row As DataGridViewRow, ByVal args As InstallArgs)
        Me.UpdateInstallStatus(status, row, args)
    End Sub

    Private Shared Sub SetButtonCellEnable(ByVal cell As tbDataGridViewButtonCell, ByVal enabled As Boolean)
        cell.Enabled = enabled
    End Sub

    Private Shared Sub SetCellEnable(ByVal cell As tbDataGridViewProgressCell, ByVal enabled As Boolean)
        cell.ReadOnly = Not enabled
        If enabled Then cell.tbIsWaiting = False
    End Sub

    ''' <summary>The application of a row with its update sources.</summary>
    Private Function getDataRowCorresponRow(ByVal row As tbDataGridViewRow) As UpdateAppData.RowData
        Dim data As New UpdateAppData.RowData()
        data.Row = row
        Dim identifier As String = CStr(row.Cells("IdentifierEx").Value)
        Dim soft As UpdaterSoftware = Nothing
        If identifier IsNot Nothing AndAlso dictDownState.TryGetValue(identifier, soft) Then
            data.AppInfo = soft.Package
            data.UpdateParas = soft.Paras
        Else
            data.UpdateParas = New List(Of SoftUpdatePara)()
        End If
        Return data
    End Function

    Private Function GetRowMenuLocation(ByVal row As DataGridViewRow) As Point
        Return Me.GetTipLocation(row)
    End Function

    Private Sub SetDownLoadAlert(ByVal para As SoftUpdatePara, ByVal icon As Image, ByVal row As DataGridViewRow, ByVal app As FileSharingPackageInfo)
        Me.UpdateApp(para, icon, row, app)
    End Sub

    Private Sub downloadAppFromList(ByVal para As SoftUpdatePara, ByVal icon As Image, ByVal row As DataGridViewRow, ByVal app As FileSharingPackageInfo)
        Me.UpdateApp(para, icon, row, app)
    End Sub

    Private Function FindLocalPackage(ByVal identifier As String, ByVal version As String) As PackageInfo
        Return quameVik.iPhoneDeviceHelper.GetPackageInfoFromLocalPackages(mApplication, identifier, False, version)
    End Function

    Private Function ClosingRunning() As Boolean
        Return Me.IsDisposed OrElse Me.Disposing
    End Function

    ''' <summary>The update of a row from its package on this computer.</summary>
    Private Sub InstallLocalPackage(ByVal row As tbDataGridViewRow)
        Me.DownloadUpdate(row)
    End Sub

    ''' <summary>The update of a row from its first source.</summary>
    Private Sub DownloadUpdate(ByVal row As tbDataGridViewRow)
        Dim data As UpdateAppData.RowData = Me.getDataRowCorresponRow(row)
        If data.UpdateParas.Count = 0 OrElse data.AppInfo Is Nothing Then Return
        Me.UpdateApp(data.UpdateParas(0), CType(row.Cells("IconColumn").Value, Image), row, data.AppInfo)
    End Sub

    ''' <summary>Downloads the update; it is installed on the device when it is there.</summary>
    Private Sub AddDownloadTask(ByVal url As String, ByVal identifier As String, ByVal version As String, ByVal name As String, ByVal icon As Image, ByVal isBackInfo As Boolean, ByVal key As String)
        Dim info As MultiThreadDownloadItemInfo = CheckDownloadClass.GetNewDownloadInfo(url, identifier, version, name, isBackInfo, key, url)
        CheckDownloadClass.NewTask(True, CType(mApplication.GetService(GetType(MultiThreadDownload)), MultiThreadDownload), info, mDevice.Identifier)
    End Sub

    ''' <summary>A downloaded update goes on the device.</summary>
    Private Sub AfterDownloadItem(ByVal item As MultiThreadDownloadItem, ByVal cancel As Boolean)
        If cancel OrElse item Is Nothing Then Return
        Dim path As String = item.ItemInfo.FilePath
        If Not IO.File.Exists(path) Then Return
        iPhoneInstallHelper.GetInstance(mApplication, mDevice).InstallApplication(New List(Of String) From {path}, False)
    End Sub

    Private Function GetAppUnionInfoByIdentifier(ByVal identifier As String) As AppUnionInfo
        Dim soft As UpdaterSoftware = Nothing
        If dictDownState.TryGetValue(identifier, soft) Then
            Return New AppUnionInfo(soft.Row, soft.Package)
        End If
        Return New AppUnionInfo(Nothing, New FileSharingPackageInfo())
    End Function

#End Region

#Region "The download manager and the install helper"

    Private Sub OnDownloadItemCompleted(ByVal sender As Object, ByVal e As MultiThreadDownloadCompletedEventArgs)
        Me.DownloadItemEvent(CType(sender, MultiThreadDownloadItem), e.Cancel)
    End Sub

    Private Sub OnTaskHasDownloadSucceed(ByVal item As MultiThreadDownloadItem)
        Me.DownloadItemEvent(item, False)
    End Sub

    Private Sub OnTaskAdd(ByVal item As MultiThreadDownloadItem)
        Me.DownloadQueueStarted(item)
    End Sub

    Private Sub OnTaskUpdate(ByVal item As MultiThreadDownloadItem)
        Me.DownloadItemWaiting(item)
    End Sub

    Private Sub OnTaskStart(ByVal item As MultiThreadDownloadItem)
        Me.DownLoadStart(item)
    End Sub

    Private Sub OnTaskDelete(ByVal item As MultiThreadDownloadItem)
        Me.DownloadItemDeletedEvent(item)
    End Sub

    Private Sub OnDownloadItemCallBack(ByVal sender As Object, ByVal e As MultiThreadDownloadEventArgs)
        Me.m_Downloads_DownloadProgressChanged(sender, e)
    End Sub

    Private Sub OnInstallEventHandler(ByVal sender As Object, ByVal e As InstallArgs)
        Me.InstallHelper = Me.mInstallHelper
        Me.ArgsChanged(sender, e)
    End Sub

#End Region

#Region "Small types"

    ''' <summary>An application of the list: its row and its package.</summary>
    Friend Class AppUnionInfo
        Private ReadOnly mRow As DataGridViewRow
        Private ReadOnly mPackage As PackageInfo

        Public Sub New(ByVal row As DataGridViewRow, ByVal package As PackageInfo)
            mRow = row
            mPackage = package
        End Sub

        Public Function ToDataGridViewRow() As DataGridViewRow
            Return mRow
        End Function

        Public Function GetPackageInfo() As PackageInfo
            Return mPackage
        End Function
    End Class

    Friend NotInheritable Class Extension
        Public Shared Function InstallState(ByVal args As InstallArgs) As InstallState
            Return args.InstallState
        End Function
    End Class

    ''' <summary>A downloaded update (again) on its way to the device.</summary>
    Friend NotInheritable Class DownloadHelper
        Public Shared Sub ReDownload(ByVal device As iPhoneDevice, ByVal version As String, ByVal application As IApplication, ByVal deviceId As String, ByVal packagePath As String, ByVal isFileSharing As Boolean)
            If String.IsNullOrEmpty(packagePath) OrElse Not IO.File.Exists(packagePath) Then Return
            iPhoneInstallHelper.GetInstance(application, device).InstallApplication(New List(Of String) From {packagePath}, False)
        End Sub
    End Class

#End Region

End Class
End Namespace
