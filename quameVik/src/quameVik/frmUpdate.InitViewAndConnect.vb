' Builds the update list grid, hooks the window to the shared download, update and install
' helpers, and loads the package list when a device connects. A connect goes through OnConnect and
' ChangeConnectState to ddlGuide, which either shows the packages already in mdicPackages or
' starts a background ReloadPackage thread. Every event hookup removes the handler before adding
' it, so running an init routine again does not subscribe twice. BeforeFormClose stops the loader
' threads and detaches the update-helper events before the base close logic runs.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports quameVik.FileSystem
Imports quameVik.Data
Imports quameVik.CloudService
Imports quameVik.Android
Imports quameVik.NetFramework
Imports System.Text
Imports System.Threading

Namespace quameVik
Partial Public Class frmUpdate
    Inherits frmDeviceBase

    Private mUpdateView As tbDataGridViewEx
    ''' <summary>
    ''' Package info keyed by string; ddlGuide binds it to the grid through __SetDataDict while a
    ''' reload thread has not stopped.
    ''' </summary>
    Private mdicPackages As Dictionary(Of String, UpdatePackageInfo)
    ''' <summary>
    ''' When true, ddlGuide calls StartAutoUpdate after binding. When false, BeforeFormClose
    ''' detaches the package reader's reload-completed handler.
    ''' </summary>
    Private mblnIsAutoUpdate As Boolean
    Private mblnIsLoadStarted As Boolean

    ''' <summary>
    ''' Runs ReloadPackage; ddlGuide and BeforeFormClose read its ThreadState.
    ''' </summary>
    Private mReloadPackageThread As Thread
    Private mPackageReader As ApplePackageReader

    Private mCheckPackageRedundantThread As Thread

    Private mUpdateHelper As CoreUpdateHelper

    Private mUpdateDownload As MultiThreadDownload
    Private mInstallHelper As iPhoneInstallHelper
    ''' <summary>
    ''' Holds the last argument given to ddlGuide.
    ''' </summary>
    Private mblnCanDownGuide As Boolean
    ''' <summary>
    ''' Sets the width of the applname column: 90 when true, 135 otherwise.
    ''' </summary>
    Private mblnIsEnglish As Boolean

#Region "Interface"

    ''' <summary>
    ''' Applies the base interface first, then sets the localized captions for this window's
    ''' controls.
    ''' </summary>
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        btnUpdateAll.Text = "update_all"
        txtSearch.SearchTipText = Language.GetString("update_search_tip")
        ttbtnBackupApp.Text = Language.GetString("update_app")
        ttbtnUpdateSelected.Text = Language.GetString("backup_apps_prepare")
        lblLoading.Text = Language.GetString("backup_apps_from_ios")
        btnRefresh.tbToolTip = Language.GetString("update_refresh_tip")
        ToolStripButton1.Text = Language.GetString("ignore_all")
    End Sub

#End Region

#Region "InitView"

    ''' <summary>
    ''' 初始化列表
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitUpdateView()
        BinDgv = New tbDataGridViewEx

        With BinDgv
            .tbInit()

            ' This bold style goes only on the bundleid column.
            Dim tb_dgvStyle As DataGridViewCellStyle = New DataGridViewCellStyle()

            tb_dgvStyle.Font = New System.Drawing.Font("SimHei", 9, FontStyle.Bold)
            tb_dgvStyle.ForeColor = Color.Black

            ' The bundleid column is built apart from the others so its style can be set before it
            ' is added in second position.
            Dim tbImg As tbDataGridViewTextBoxColumnEx = tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumnEx), "bundleid", Language.GetString("update_program_name"), 215, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.False, SortOrder.None, Nothing)

            tbImg.DefaultCellStyle = tb_dgvStyle

            .tbMouseHoverResponse = True

            ' Each row is 58 pixels high.
            .RowTemplate.Height = 58

            With .Columns
                ' Clearing first leaves exactly nine columns, in the order added here; the last
                ' three are only 5 wide.
                .Clear()
                .Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewCheckBoxColumn), "checkbox", "", 26, True, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.False, SortOrder.None, Nothing))
                .Add(tbImg)
                .Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumnEx), "applname", Language.GetString("quick_users"), CInt(IIf(mblnIsEnglish, 90, 135)), True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.False, SortOrder.None, Nothing))
                .Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "size", Language.GetString("space_capacity"), 90, True, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.False, SortOrder.None, Nothing))
                .Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "version", Language.GetString("sys_updates_version"), 80, True, False, DataGridViewContentAlignment.MiddleCenter, True, DataGridViewTriState.False, SortOrder.None, Nothing))
                ' The changelog column is a progress column type.
                .Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewProgressEx), "changelog", "", 240, True, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
                .Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "bundleVersion", "", 5, False, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.False, SortOrder.None, Nothing))
                .Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "hidden", "", 5, False, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.False, SortOrder.None, Nothing))
                .Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "colEnd", "", 5, True, True, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            End With

            .AllowUserToResizeColumns = True

            .ContextMenuStrip = menuUpdate
            .Dock = DockStyle.Fill

            ' tbInit and tbEndInit enclose all configuration, including the group row template
            ' taken from GetColumnNames.
            .GroupRowTemplateArray = GetColumnNames()
            .tbEndInit()
        End With

        ' In VB, removing a handler that is not attached does nothing, so remove-then-add leaves
        ' exactly one subscription even if this runs again.
        RemoveHandler BinDgv.CellButtonClick, AddressOf mUpdateView_CellButtonClick
        AddHandler BinDgv.CellButtonClick, AddressOf mUpdateView_CellButtonClick

        RemoveHandler BinDgv.ShowToolTip, AddressOf mUpdateView_ShowToolTip
        AddHandler BinDgv.ShowToolTip, AddressOf mUpdateView_ShowToolTip

        RemoveHandler BinDgv.GroupTextClick, AddressOf GroupClick
        AddHandler BinDgv.GroupTextClick, AddressOf GroupClick

        ' The finished grid is placed inside pnlContainer.
        Utility.AddForm2Panel(BinDgv, pnlContainer)
    End Sub

#End Region

#Region "PackageHelper"

    Private Sub InitInstallHelper()
        ' With no device the install helper is not fetched, and mInstallHelper keeps its earlier
        ' value.
        If mDevice IsNot Nothing Then
            mInstallHelper = iPhoneInstallHelper.GetInstance(mDevice)
            RemoveHandler mInstallHelper.InstallEventHandler, AddressOf OnInstallEventHandler
            AddHandler mInstallHelper.InstallEventHandler, AddressOf OnInstallEventHandler
        End If
    End Sub

    ''' <summary>
    ''' 初始版本升级信息
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InitUpdatePackageInfo()
        ' The download manager comes from a shared accessor; its seven events are re-hooked with
        ' the same remove-then-add pattern.
        mUpdateDownload = MultiThreadDownload.GetMultiThreadDownload()

        RemoveHandler mUpdateDownload.TaskAdd, AddressOf d_tmdiLocalFileLoaded
        AddHandler mUpdateDownload.TaskAdd, AddressOf d_tmdiLocalFileLoaded
        RemoveHandler mUpdateDownload.TaskUpdate, AddressOf UpdateTaskStatus
        AddHandler mUpdateDownload.TaskUpdate, AddressOf UpdateTaskStatus
        RemoveHandler mUpdateDownload.TaskStart, AddressOf d_tmdiStarting
        AddHandler mUpdateDownload.TaskStart, AddressOf d_tmdiStarting
        RemoveHandler mUpdateDownload.DownloadItemCallBack, AddressOf d_tmdiTransfereProgressItemChanged
        AddHandler mUpdateDownload.DownloadItemCallBack, AddressOf d_tmdiTransfereProgressItemChanged
        RemoveHandler mUpdateDownload.TaskDelete, AddressOf DeleteViewInstalDowing
        AddHandler mUpdateDownload.TaskDelete, AddressOf DeleteViewInstalDowing
        RemoveHandler mUpdateDownload.DownloadItemCompleted, AddressOf d_tmdiTransfereProgressStoped
        AddHandler mUpdateDownload.DownloadItemCompleted, AddressOf d_tmdiTransfereProgressStoped
        RemoveHandler mUpdateDownload.TaskHasDownloadSucceed, AddressOf d_tmdiTransfereProgressSucceed
        AddHandler mUpdateDownload.TaskHasDownloadSucceed, AddressOf d_tmdiTransfereProgressSucceed

        ' The update helper is taken from its shared Instance; its three events are hooked the
        ' same way.
        mUpdateHelper = CoreUpdateHelper.Instance()

        RemoveHandler mUpdateHelper.CheckDownloadEventHandler, AddressOf ck_tbeProPrograssCancel
        AddHandler mUpdateHelper.CheckDownloadEventHandler, AddressOf ck_tbeProPrograssCancel

        RemoveHandler mUpdateHelper.CombineSingling, AddressOf d_tmdiComplete
        AddHandler mUpdateHelper.CombineSingling, AddressOf d_tmdiComplete

        RemoveHandler mUpdateHelper.TaskExist, AddressOf d_tmdiDownloadActionChanged
        AddHandler mUpdateHelper.TaskExist, AddressOf d_tmdiDownloadActionChanged
    End Sub

    ''' <summary>
    ''' 正在升级时，关闭窗口回收资源
    ''' </summary>
    ''' <param name="pblnCancelClose"></param>
    ''' <remarks></remarks>
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        ' The reload-completed handler is detached only outside auto-update mode.
        If Not mblnIsAutoUpdate Then
            RemoveHandler mPackageReader.PackageReloadCompleted, AddressOf mPackageReader_PackageReloadCompleted
        End If

        Try
            ' Any thread whose state is not Stopped, including Unstarted, is aborted, and the
            ' empty Catch swallows any error so closing continues.
            If mReloadPackageThread IsNot Nothing Then
                If mReloadPackageThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                    mReloadPackageThread.Abort()
                End If
            End If
        Catch ex As Exception
        End Try

        Try
            If mCheckPackageRedundantThread IsNot Nothing Then
                If mCheckPackageRedundantThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                    mCheckPackageRedundantThread.Abort()
                End If
            End If
        Catch ex As Exception
        End Try

        ' Only these two update-helper handlers are detached here; the download, install and
        ' TaskExist handlers stay attached.
        RemoveHandler mUpdateHelper.CheckDownloadEventHandler, AddressOf ck_tbeProPrograssCancel

        RemoveHandler mUpdateHelper.CombineSingling, AddressOf d_tmdiComplete

        ' The base call comes last and gets pblnCancelClose ByRef, so it can still cancel the
        ' close.
        MyBase.BeforeFormClose(pblnCancelClose)
    End Sub

#End Region

#Region "ConnectEvent"

    ''' <summary>
    ''' 设备连接进来，改变界面到可低级版本状态
    ''' </summary>
    ''' <param name="device"></param>
    ''' <remarks></remarks>
    Public Overrides Sub OnConnect(device As Welmero.Device.iPhoneDevice)
        ' Base connect logic runs before the device is recorded and the list is loaded.
        MyBase.OnConnect(device)
        Me.ChangeConnectState(device)
    End Sub

    Public Overrides Sub OnDisconnect(device As Welmero.Device.iPhoneDevice)
        MyBase.OnDisconnect(device)
        ' The device reference is cleared first; the UI is updated only when a window handle
        ' exists.
        mDevice = Nothing
        If Me.IsHandleCreated Then
            Me.SetDeviceConnected(False)
        End If
    End Sub

    ''' <summary>
    ''' DDLGuide 传入设备只是为了记录来源 都传本窗体的设备
    ''' </summary>
    ''' <param name="device"></param>
    ''' <remarks></remarks>
    Public Sub ChangeConnectState(device As Welmero.Device.iPhoneDevice)
        ' Returns only when both the new device and mDevice are Nothing. If device is Nothing but
        ' mDevice is set, mDevice becomes Nothing and ddlGuide still runs.
        If device Is Nothing Then
            If mDevice Is Nothing Then
                Return
            End If
        End If
        mDevice = device

        ' Before the form finishes initializing, only the device is stored and nothing loads.
        If Me.InitCompleted Then
            Me.ddlGuide(True)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' 加载可低级版本列表
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ddlGuide(Optional ByVal c As Boolean = True)
        ' Saves the flag before any early return.
        mblnCanDownGuide = c

        Try
            ' If a reload thread has not stopped, no new thread starts. The call returns when
            ' there is no handle, the grid has rows or the dictionary is empty; otherwise it binds
            ' the dictionary and may start auto-update. If mdicPackages is Nothing, the exception
            ' is caught and execution falls through to starting a thread.
            If mReloadPackageThread IsNot Nothing Then
                If mReloadPackageThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                    If Not Me.IsHandleCreated OrElse BinDgv.Rows.Count <> 0 Then
                        Return
                    End If
                    If mdicPackages.Count <= 0 Then
                        Return
                    End If
                    __SetDataDict(mdicPackages, True)
                    If mblnIsAutoUpdate Then
                        StartAutoUpdate()
                    End If
                    Return
                End If
            End If
        Catch ex As Exception
        End Try

        ' Otherwise a new ReloadPackage thread starts; as a background thread it does not keep the
        ' process alive.
        mReloadPackageThread = New Thread(AddressOf ReloadPackage)
        With mReloadPackageThread
            .IsBackground = True
            .Start()
        End With
        ' Marked only after the thread has been started.
        mblnIsLoadStarted = True
    End Sub

End Class
End Namespace
