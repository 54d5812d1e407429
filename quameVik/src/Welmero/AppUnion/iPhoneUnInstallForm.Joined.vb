Imports System.IO
Imports System.Threading
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
''' <summary>
''' The installed-applications page of a device: the list of its applications with name, version
''' and size (loaded by the LoadApps piece's loader), uninstall (the CellButtons piece queues, the UnInstallQueue piece's worker removes),
''' backup as .ipa (the CellButtons piece asks, the UnInstallQueue piece's worker archives) and the list exported as XML. The
''' pieces name the grid, the device and the application each in their own way; they all get the
''' one grid, device and application made here, and the grid has the columns they read.
''' </summary>
Partial Public Class iPhoneUnInstallForm

#Region "Columns"

    ' The grid's columns by the names the pieces use.
    Private Const COLUMN_UIOBJECT As String = "colunCheck"
    Private Const COLUMN_APPDATA As String = "colName"
    Private Const COLUMN_PACKAGEINFO As String = "colBundleIdentifier"
    Private Const COLUMN_STATUS As String = "colStatus"
    Private Const COLUMN_ACTIONBUTTON As String = "colUnInstall"
    Private Const COLUMN_TYPE As String = "colType"
    Private Const UNINSTALLSTATUSINDEX As String = "colOperate"
    Private Const UNINSTALLKEYINDEX As String = "colUnInstall"
    Private Const PROGRESSINDEX As String = "colProcess"
    Private Const PACKAGENAMEINDEX As String = "colStatus"
    Private Const PACKAGENGINPUTINDEX As String = "colName"
    Private Const BacckupdColumnName As String = "colOperate"
    Private Const EncryColumnName As String = "colOperate"
    Private Const c_colName As String = "colName"
    Private Const c_colBackup As String = "colunCheck"

    Private ReadOnly Property NameColumn() As DataGridViewColumn
        Get
            Return mDataGridView.Columns("colName")
        End Get
    End Property

    Private ReadOnly Property DiskUsageColumn() As DataGridViewColumn
        Get
            Return mDataGridView.Columns("colSize")
        End Get
    End Property

    Private ReadOnly Property DocumentUseColmn() As DataGridViewColumn
        Get
            Return mDataGridView.Columns("colDocSize")
        End Get
    End Property

    Private ReadOnly Property ProgressColumn() As DataGridViewColumn
        Get
            Return mDataGridView.Columns("colProcess")
        End Get
    End Property

    Private ReadOnly Property InstallfailedColumn() As DataGridViewColumn
        Get
            Return mDataGridView.Columns("colProcess")
        End Get
    End Property

    Friend WithEvents btnSearch As tbButton
    Private menuDSActionDownloadList As ContextMenuStrip

#End Region

#Region "States"

    ''' <summary>What a row's uninstall button shows.</summary>
    Friend Enum ActionButtonStatus
        Normal
        Uninstalling
        UnInstalled
        UnInstallFailed
    End Enum

    ''' <summary>Where the uninstall or backup of a row stands.</summary>
    Friend Enum UnInstallStatus
        Normal
        Waiting
        Backuping
        Archived
        Succeed
        Failed
        Skipped
        NoData
    End Enum

    Private Delegate Sub ThreadInvokeHandler()
    Private Delegate Sub InvokeBandHandler()
    Private Delegate Sub InvokeRowHandler(ByVal row As tbDataGridViewRow)
    Private Delegate Sub BackupAndUnInstallCallbackHandler()
    Private Delegate Sub DeleteApp_pk(ByVal row As DataGridViewRow)
    Private Delegate Sub AddApplicationsHandler(ByVal applications As Dictionary(Of String, FileSharingPackageInfo))
    Private Delegate Sub RowHandler(ByVal row As DataGridViewRow)
    Private Delegate Sub CancelStateHandler(ByVal loading As Boolean, ByVal showPanel As Boolean)

    ''' <summary>The backup settings of a row: target file, batch, with data, remove afterwards, done.</summary>
    Partial Private Class BackupSettings
        Public ReadOnly Property GetPath() As String
            Get
                Return targetFile
            End Get
        End Property

        Public ReadOnly Property BackupFile() As String
            Get
                Return targetFile
            End Get
        End Property

        ''' <summary>The file name the archive is saved under.</summary>
        Public ReadOnly Property GetPackageName() As String
            Get
                Return Path.GetFileName(targetFile)
            End Get
        End Property

        ''' <summary>A batch: a file already there is not replaced, the backup gets a new name.</summary>
        Public Function IsBatchBackup() As Boolean
            Return batchMode
        End Function

        ''' <summary>The backup holds the application's data too.</summary>
        Public ReadOnly Property IsInstallResignPackage() As Boolean
            Get
                Return installResignPackage
            End Get
        End Property

        ''' <summary>The application is removed from the device once it is backed up.</summary>
        Public ReadOnly Property RemoveAfterBackup() As Boolean
            Get
                Return removeAfter
            End Get
        End Property
    End Class

#End Region

#Region "Constructor and grid"

    ''' <summary>The uninstall tab of the application page (found by its name, "pnlUnInstall").</summary>
    Public Sub New(ByVal name As String, ByVal application As IApplication, ByVal device As iPhoneDevice, ByVal functionMappingKey As FunctionKey)
        MyBase.New()
        Me.InitializeComponent()
        Me.Name = If(name.Length > 0, name, "pnlUnInstall")
        Me.Language = application.Language
        Me.Initialize(functionMappingKey)
        Me.CanbeMove = False

        mApplication = application : IApp = application : m_pApp = application : mainApp = application
        mDevice = device : m_iPhone = device : iPhoneDevice = device : AppBackUpdevice = device : m_Device = device : appDevice = device

        mDataGridView = New tbDataGridView()
        dataGridView1 = mDataGridView : dgvAppList = mDataGridView : dgvSoftwareList = mDataGridView : _downloadGrid = mDataGridView
        dgvUnInstall = mDataGridView : m_dataGridView = mDataGridView : tbDataGridView_TimeArea = mDataGridView : appGrid = mDataGridView

        mLockObj = New Object() : _lockObject = mLockObj : Locker = mLockObj : _lockObjectQueue = New Object()
        mQueueRows = New Queue(Of DataGridViewRow)() : m_queue = mQueueRows
        m_backupQueue = New Queue(Of DataGridViewRow)()
        m_replaceAppList = New Dictionary(Of String, String)()
        uninstallSuccessMap = New Dictionary(Of String, String)()
        unInstallDict = New Dictionary(Of String, String)()
        beginUninstall = True

        Me.btnSearch = New tbButton()
        Me.btnSearch.Visible = False
        Me.menuDSActionDownloadList = Me.menuUnInInstalGrid

        AddHandler Me.btnUnInstall.Click, AddressOf Me.OnUnInstallClick
        AddHandler Me.btnBackup.Click, AddressOf Me.OnConnectToDevice
        AddHandler Me.btnBackupList.Click, AddressOf Me.Configuration_Changed
        AddHandler Me.btnRefresh.Click, AddressOf Me.OnRefreshClick
        AddHandler Me.tbSearch.TextChanged, AddressOf Me.tbSearch_TextChanged
        AddHandler Me.menuItemGetIdentifier.Click, AddressOf Me.tsmiCopyIdentifier_Click
        AddHandler Me.menuItemShareApp.Click, AddressOf Me.tsmiShare_Click
        AddHandler Me.menuUnInInstalGrid.Opening, AddressOf Me.menuApp_Opening
    End Sub

    ''' <summary>The one grid of the page, with the columns every piece reads.</summary>
    Private Sub InitGrid(ByVal dgv As tbDataGridView, ByVal model As String)
        With dgv
            .SuspendLayout()
            .Name = "dgvUnInstall"
            .Dock = DockStyle.Fill
            .AllowUserToAddRows = False
            .RowTemplate.Height = 50
            .ContextMenuStrip = Me.menuUnInInstalGrid
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Boolean, "colunCheck", "", 30, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Image, "colIcon", "", 50, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, "colName", Language.GetString("ActionAppName"), 220, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, "ActionAppn", "", 5, False, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, "colAppName", "", 5, False, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, "colBundleIdentifier", "", 5, False, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, "colVersion", Language.GetString("Version"), 80, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, "colSize", Language.GetString("Size"), 80, True, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, "colDocSize", Language.GetString("Documents"), 80, True, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, "colStatus", "", 5, False, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Progress, "colProcess", "", 120, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Button, "colUnInstall", "", 80, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.Button, "colOperate", "", 80, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.String, "colType", "", 5, False, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            RemoveHandler dgv.CellClick, AddressOf Me.dgvUnInstall_CellButtonClick
            AddHandler dgv.CellClick, AddressOf Me.dgvUnInstall_CellButtonClick
            .ResumeLayout()
        End With
        Me.pnlContainer.Controls.Add(dgv)
        dgv.BringToFront()
    End Sub

    ''' <summary>The look of the page's grid: white rows, grey lines, one row selected at a time.</summary>
    Private Sub SetDataGridViewStyle(ByVal dgv As DataGridView, ByVal model As String)
        dgv.BackgroundColor = Color.White
        dgv.GridColor = Color.FromArgb(230, 230, 230)
        dgv.RowHeadersVisible = False
        dgv.AllowUserToAddRows = False
        dgv.AllowUserToResizeRows = False
        dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect
        dgv.BorderStyle = BorderStyle.None
    End Sub

    Private Sub OnAppListCellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
        Me.dgvUnInstall_CellButtonClick(sender, e)
    End Sub

    ''' <summary>Reads the device's applications into the list (on a worker thread).</summary>
    Private Sub LoadApps(ByVal refresh As Boolean)
        Me.uninstallApp(refresh)
    End Sub

    Private Sub OnRefreshClick(ByVal sender As Object, ByVal e As EventArgs)
        Me.LoadApps(True)
    End Sub

    ''' <summary>An application installed through the install helper joins the list.</summary>
    Private Sub OnInstallEvent(ByVal sender As Object, ByVal args As InstallArgs)
        Dim helper As iPhoneInstallHelper = CType(sender, iPhoneInstallHelper)
        If helper.DeviceIdentifier <> mDevice.Identifier OrElse args.InstallState <> InstallState.Succeed Then
            Return
        End If
        ' The helper raises this on its install thread; the list reloads from the page's own thread.
        If Me.IsDisposed OrElse Not Me.IsHandleCreated Then Return
        If Me.InvokeRequired Then
            Me.BeginInvoke(New iPhoneInstallHelper.InstallEventHandlerEventHandler(AddressOf OnInstallEvent), sender, args)
            Return
        End If
        Me.LoadApps(True)
    End Sub

#End Region

#Region "Loading (the LoadApps piece's loader)"

    Private Shared Sub WaitSeconds(ByVal seconds As Double)
        Utility.WaitSeconds(seconds)
    End Sub

    ''' <summary>Shows the loading panel and locks the buttons while the list loads.</summary>
    Private Sub CancelState(ByVal loading As Boolean, ByVal showPanel As Boolean)
        Do While Not Me.IsHandleCreated
            If Me.IsDisposed Then Return
            Utility.WaitSeconds(0.05)
        Loop
        If Me.InvokeRequired Then
            Me.Invoke(New CancelStateHandler(AddressOf CancelState), loading, showPanel)
            Return
        End If
        Me.isloading = loading
        Me.btnUnInstall.Enabled = Not loading
        Me.btnBackup.Enabled = Not loading
        Me.btnRefresh.Enabled = Not loading
        If showPanel Then
            Me.pnlLoading.Visible = loading
            Me.pnlLoading.BringToFront()
            Me.lblLoading.Text = Language.GetString("正在获取设备")
        End If
    End Sub

    ''' <summary>Keeps the applications the user installed (the system's own ones cannot be removed).</summary>
    Private Sub FilterApplications(ByVal applications As Dictionary(Of String, FileSharingPackageInfo))
        For Each key As String In New List(Of String)(applications.Keys)
            If applications(key).ApplicationType = ApplicationType.System Then
                applications.Remove(key)
            End If
        Next
    End Sub

    ''' <summary>One row per application (replacing the list): name and version, size, documents, buttons.</summary>
    Private Sub AddApplications(ByVal applications As Dictionary(Of String, FileSharingPackageInfo))
        Do While Not Me.IsHandleCreated
            If Me.IsDisposed Then Return
            Utility.WaitSeconds(0.05)
        Loop
        If Me.InvokeRequired Then
            Me.Invoke(New AddApplicationsHandler(AddressOf AddApplications), applications)
            Return
        End If
        mDataGridView.SuspendLayout()
        mDataGridView.Rows.Clear()
        For Each info As FileSharingPackageInfo In applications.Values
            Me.AddRowAndSetValue(info, 0, 0)
        Next
        mDataGridView.ResumeLayout()
        isFormLoaded = True
    End Sub

    ''' <summary>Adds the application's row (or updates its row when it is listed already).</summary>
    Private Sub AddRowAndSetValue(ByVal info As FileSharingPackageInfo, ByVal current As Integer, ByVal total As Integer)
        Dim index As Integer = -1
        Dim row As DataGridViewRow
        If Me.GetCount(info, index) Then
            row = mDataGridView.Rows(index)
        Else
            index = mDataGridView.Rows.Add(False, My.Resources.download_software_40, info.Name & " " & info.Version, "", info.Name, info.Identifier,
                                           info.Version, info.AppDiskUsageDisplay, info.AppDocomentDiskUsageDisplay, "", -1,
                                           Language.GetString("Menu.UnInstall"), Language.GetString("Welmero.Backup.AppBackUp.Backup"), info.PackageType.ToString())
            row = mDataGridView.Rows(index)
        End If
        row.Cells("colName").Tag = info
        row.Cells("ActionAppn").Tag = info
        row.Cells("colBundleIdentifier").Tag = info
        row.Cells("colSize").Value = info.AppDiskUsageDisplay
        row.Cells("colDocSize").Value = info.AppDocomentDiskUsageDisplay
        row.Tag = info.Identifier
        If info.AppIcon IsNot Nothing Then
            row.Cells("colIcon").Value = info.AppIcon
        End If
    End Sub

    ''' <summary>An application's icon kept on this computer (an application not from the store).</summary>
    Private Function GetLocalIcon(ByVal identifier As String, ByVal version As String) As Image
        Return quameVik.iPhoneDeviceHelper.GetDevicePXLPNGIcon(identifier, version)
    End Function

    Private Sub OnAppInstallInfo(ByVal row As tbDataGridViewRow)
        Me.SetRowAppIcon(row)
    End Sub

    Private Sub RefreshAppList()
        If Me.InvokeRequired Then
            Me.Invoke(New ThreadInvokeHandler(AddressOf RefreshAppList))
            Return
        End If
        mDataGridView.Invalidate()
        mDataGridView.ClearSelection()
    End Sub

    ''' <summary>The sizes read again from the device go into the rows.</summary>
    Private Sub UpdateAppDetails()
        Me._appgrid_VaildChangedEvent()
    End Sub

    ''' <summary>The check of registered (authorized) applications ends with the load.</summary>
    Private Sub CloseRegDetect()
        Me.closeTheRegDetect = False
    End Sub

    ''' <summary>Reads the Apple ID an application was bought with (its iTunesMetadata on the device).</summary>
    Private Sub LoadAppleId(ByVal device As iPhoneDevice, ByVal info As FileSharingPackageInfo, ByVal refresh As Boolean)
        device.UpdateFileSharingPackageInfo(info, refresh)
    End Sub

    Private Sub UpdateAppleIdCell(ByVal row As tbDataGridViewRow)
        Me.SetRowOstatus(row)
    End Sub

    Private Sub SearchSoftware(ByVal grid As DataGridView, ByVal keyword As String)
        Me.FilterRows(grid, keyword)
    End Sub

    ''' <summary>The form a search compares in: lower case, no spaces around.</summary>
    Private Shared Function NormalizeForSearch(ByVal text As String) As Object
        Return If(text, "").Trim().ToLower()
    End Function

    Private Function GetRowIndex(ByVal info As FileSharingPackageInfo, ByRef index As Integer) As Boolean
        Return Me.GetCount(info, index)
    End Function

    Private Shared Function getAppKey(ByVal info As PackageInfo) As String
        If info Is Nothing Then Return ""
        Return info.Identifier & info.Version
    End Function

    Private Shared Function getPrevsionVesrion(ByVal info As PackageInfo) As String
        Return info.Version
    End Function

    ''' <summary>An application put on the device by the install helper belongs to it from now on.</summary>
    Private Sub ModifyAppForSync(ByVal package As PackageInfo, ByVal index As Integer)
        package.DeviceId = mDevice.Identifier
    End Sub

#End Region

#Region "Uninstall (the CellButtons piece queues, the UnInstallQueue piece's worker removes)"

    Private Sub UnInstallThread()
        Me.UnInstallCallback()
    End Sub

    Private Sub CanbckApp(ByVal working As Boolean, ByVal backup As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New CancelStateHandler(AddressOf CanbckApp), working, backup)
            Return
        End If
        Me.isWorking = working
        Me.btnRefresh.Enabled = Not working
    End Sub

    Private Function CanUnInstallRow(ByVal row As DataGridViewRow) As Boolean
        Dim button As tbDataGridViewButtonCell = TryCast(row.Cells(COLUMN_ACTIONBUTTON), tbDataGridViewButtonCell)
        Return button Is Nothing OrElse button.Enabled
    End Function

    Private Function CheckCanBackup(ByVal row As DataGridViewRow) As Boolean
        Return Me.CanUnInstallRow(row) AndAlso TypeOf row.Cells(COLUMN_APPDATA).Tag Is FileSharingPackageInfo
    End Function

    Private Sub SetRowStatus(ByVal status As UnInstallStatus, ByVal button As tbDataGridViewButtonCell, ByVal row As DataGridViewRow, ByVal message As String)
        Me.SetBackupStatus(status, row, -1, message)
    End Sub

    ''' <summary>The uninstall button and the progress text of a row during a removal.</summary>
    Private Sub SetButtonColunmInfo(ByVal status As ActionButtonStatus, ByVal button As tbDataGridViewButtonCell, ByVal row As DataGridViewRow, ByVal message As String)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of ActionButtonStatus, tbDataGridViewButtonCell, DataGridViewRow, String)(AddressOf SetButtonColunmInfo), status, button, row, message)
            Return
        End If
        Dim progress As tbDataGridViewProgressCell = CType(row.Cells(PROGRESSINDEX), tbDataGridViewProgressCell)
        Select Case status
            Case ActionButtonStatus.Uninstalling
                button.Enabled = False
                button.Value = Language.GetString("uninstallStatus4")
                progress.tbIsWaiting = True
            Case ActionButtonStatus.UnInstalled
                button.Enabled = False
                button.Value = Language.GetString("uninstallStatus128")
                progress.tbIsWaiting = False
            Case ActionButtonStatus.UnInstallFailed
                button.Enabled = True
                button.Value = Language.GetString("Menu.UnInstall")
                progress.tbIsWaiting = False
                progress.tbIsInstallFailed = True
                progress.tbInstallFailedText = message
            Case Else
                button.Enabled = True
                button.Value = Language.GetString("Menu.UnInstall")
        End Select
    End Sub

    ''' <summary>The removed application's row leaves the list.</summary>
    Private Sub RemoveAppRow(ByVal row As DataGridViewRow)
        Me.DeleteApp(row)
    End Sub

    ''' <summary>A row's state during its backup (or while it waits to be removed).</summary>
    Private Sub SetBackupStatus(ByVal status As UnInstallStatus, ByVal row As DataGridViewRow, ByVal progress As Integer, ByVal message As String)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of UnInstallStatus, DataGridViewRow, Integer, String)(AddressOf SetBackupStatus), status, row, progress, message)
            Return
        End If
        Dim cell As tbDataGridViewProgressCell = CType(row.Cells(PROGRESSINDEX), tbDataGridViewProgressCell)
        Dim button As tbDataGridViewButtonCell = CType(row.Cells(UNINSTALLSTATUSINDEX), tbDataGridViewButtonCell)
        cell.tbIsWaiting = (status = UnInstallStatus.Waiting OrElse status = UnInstallStatus.Backuping)
        If progress >= 0 Then cell.Value = progress
        Select Case status
            Case UnInstallStatus.Waiting
                button.Enabled = False
                button.Value = Language.GetString("Welmero.Backup.AppBackUp.BackupSunwait1")
            Case UnInstallStatus.Backuping
                button.Enabled = False
                button.Value = Language.GetString("Welmero.Backup.AppBackUp.BackupSun")
            Case UnInstallStatus.Archived
                button.Value = Language.GetString("Welmero.Backup.AppBackUp.BackupSun")
            Case UnInstallStatus.Succeed
                button.Enabled = True
                button.Value = Language.GetString("Welmero.Backup.AppBackUp.BackupSunwait11")
                cell.Value = -1
            Case UnInstallStatus.Failed, UnInstallStatus.NoData
                button.Enabled = True
                button.Value = Language.GetString("Welmero.Backup.AppBackUp.Backup")
                cell.tbIsInstallFailed = True
                cell.tbInstallFailedText = If(message.Length > 0, message, Language.GetString("uninstallStatusFailed"))
            Case Else
                button.Enabled = True
                button.Value = Language.GetString("Welmero.Backup.AppBackUp.Backup")
        End Select
        row.Cells(COLUMN_STATUS).Value = status.ToString()
    End Sub

    Private Sub SetProgressText(ByVal cell As tbDataGridViewProgressCell, ByVal message As String)
        cell.tbInstallFailedText = message
    End Sub

    ''' <summary>The backup button of a row backs that application up.</summary>
    Private Sub OperateRow(ByVal row As DataGridViewRow)
        Me.UnInstall(row)
    End Sub

    ''' <summary>Every application of the list is backed up.</summary>
    Private Sub uninstallAllApps(ByVal backup As Boolean)
        Dim rows As New List(Of DataGridViewRow)()
        For Each row As DataGridViewRow In mDataGridView.Rows
            If Me.CheckCanBackup(row) Then rows.Add(row)
        Next
        Me.ProcessSelectedRows(rows)
    End Sub

    ''' <summary>The folder the backups go to (the user chooses it).</summary>
    Private Function GetBackupFolder() As String
        Dim folderPath As String = Me.GetFolderPath()
        If folderPath.Length = 0 Then Return ""
        Return folderPath.TrimEnd("\"c, "/"c) & Path.DirectorySeparatorChar
    End Function

    Private Function GetBackupFileName(ByVal package As PackageInfo, ByVal withData As Boolean) As String
        Return quameVik.iPhoneDeviceHelper.GetBackupFileName(package, withData)
    End Function

    ''' <summary>The chosen rows are backed up by the UnInstallQueue piece's worker.</summary>
    Private Sub ProcessSelectedRows(ByVal rows As List(Of DataGridViewRow))
        Me.UnInstall(rows)
    End Sub

    Private Sub SelectRows(ByVal rows As List(Of DataGridViewRow))
        Me.ProcessSelectedRows(rows)
    End Sub

    ''' <summary>The file the backup of one application goes to (the user chooses it); "" when cancelled.</summary>
    Private Function CheckBackupPath(ByVal fileName As String, ByVal isPackage As Boolean) As String
        Return Me.GetSaveFilePath(fileName, isPackage)
    End Function

    ''' <summary>An application the device reports no size for has nothing to back up.</summary>
    Private Shared Function IsSizeInvalid(ByVal size As Long) As Boolean
        Return size < 0
    End Function

    ''' <summary>The path the archive is saved to: a batch gets a name no other file has.</summary>
    Private Function OnAppBackup(ByVal filePath As String, ByVal info As BackupSettings) As String
        Dim target As String = Me.GetNoRepeatFilePath(filePath, info)
        Folder.CheckFolder(Path.GetDirectoryName(target))
        Return target
    End Function

    ''' <summary>A backup that keeps the application: its row stays in the list.</summary>
    Private Shared Function IsIPA(ByVal info As BackupSettings) As Boolean
        Return Not info.RemoveAfterBackup
    End Function

    Private Sub OnTalkingStatusChangedEventHandler(ByVal e As TalkingStatusEventArgs)
        Dim row As tbDataGridViewRow = Me.GetDataGridViewRowByIdentifier(m_CurrentIdentifier)
        If row Is Nothing Then Return
        If e.ApplicationStatus = kApplicationStatus.kApplicationStatusFailed Then
            Me.SetBackupStatus(UnInstallStatus.Failed, row, -1, e.ErrMsg)
        Else
            Me.SetBackupStatus(UnInstallStatus.Backuping, row, e.Progress, "")
        End If
    End Sub

    Private Sub OnDataTransferProgressChangedEventHandler(ByVal e As DataTransferEventArgs)
        Dim row As tbDataGridViewRow = Me.GetDataGridViewRowByIdentifier(m_CurrentIdentifier)
        If row Is Nothing OrElse e.FileSize <= 0 Then Return
        Me.SetBackupStatus(UnInstallStatus.Backuping, row, CInt(e.TransSize * 100 \ e.FileSize), "")
    End Sub

    Private Sub OnIntelligenceBackuped(ByVal e As IntelligenceBackupEventArgs)
        Me.RaiseUpdateStatus(e)
    End Sub

#End Region

#Region "Smart backup (the IntelligenceBackup piece)"

    Private Function HasExistInstalledPackages(ByVal package As FileSharingPackageInfo, ByRef index As Integer) As Boolean
        Return Me.GetCount(package, index)
    End Function

    ''' <summary>A row can take part in a backup when it is not busy with one already.</summary>
    Private Function NeedIntelligenceBackup(ByVal row As DataGridViewRow) As Boolean
        Return Me.CanUnInstallRow(row) AndAlso row.Cells(c_colBackup).Tag Is Nothing
    End Function

    ''' <summary>The device's page comes to the front for the backup.</summary>
    Private Sub DoActivatedThenBackupApps(ByVal parent As tbBaseGuiForm)
        parent.Show()
        parent.BringToFront()
    End Sub

#End Region

End Class
End Namespace
