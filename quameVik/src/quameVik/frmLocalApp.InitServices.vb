' Builds the installed-app grid for the local app form and connects it to the package reader, the
' device install helper and the device authorization helper, then detaches them when the form
' closes. InitListView creates the grid, its columns and its UI handlers. InitServices and
' InitInstallHelper subscribe to reader and install events. CheckFactoryState and
' OnConnect/OnDisconnect follow the device's connection state. RefreshList empties the shared row
' dictionary and grid when asked, then has the reader reload packages. The grid, row dictionary,
' helpers and mDevice live in fields shared with the rest of the partial class.
Imports System.Threading
Imports System.Text
Imports System.Web
Imports System.Linq


Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Components.Encrypt
Imports quameVik.Development
Imports Welmero.Device
Imports quameVik.DeviceUtilities
Imports quameVik.Android
Imports System.ComponentModel


Namespace quameVik
Partial Public Class frmLocalApp
    Inherits quameVik.frmDeviceBase

        ''' <summary>
        ''' Read-only wrapper over mFrmApp; OnConnect asks it whether the tip for the current
        ''' function key should be shown.
        ''' </summary>
        Private ReadOnly Property frmAppStore As frmApp
            Get
                Return mFrmApp
            End Get
        End Property
        ''' <summary>
        ''' 已安装列表
        ''' </summary>
        ''' <remarks></remarks>
        Private Property dgvInstallList As tbDataGridViewEx
            Get
                Return mDgvApp
            End Get
            Set(ByVal value As tbDataGridViewEx)
                ' Both fields are assigned so that mDgvApp and dgvApp always point at the same
                ' grid instance.
                mDgvApp = value
                dgvApp = value
            End Set
        End Property

        ''' <summary>
        ''' 数据源
        ''' </summary>
        ''' <remarks></remarks>
        Private ReadOnly Property dicDataList As Dictionary(Of String, Object())
            Get
                ' Exposes mDictPackageRows without a setter; RefreshList empties it when called
                ' with isClear set, and the dictionary object itself is never replaced here.
                Return mDictPackageRows
            End Get
        End Property


        Private Property installHelper As iPhoneInstallHelper
            Get
                Return mInstallHelper
            End Get
            Set(ByVal value As iPhoneInstallHelper)
                mInstallHelper = value
            End Set
        End Property
        Private ReadOnly Property packageReader As ApplePackageReader
            Get
                ' ReaderOfProgram() is called on every access, so no reader reference is cached in
                ' this property.
                Return ReaderOfProgram()
            End Get
        End Property
        ''' <summary>
        ''' Set when an iPhone connects in CheckFactoryState and reset to Nothing on disconnect;
        ''' BeforeFormClose checks it for Nothing before removing handlers.
        ''' </summary>
        Private Property iDeviceAuth As Welmero.Device.AuthorizeHelper
            Get
                Return mAuthorizeHelper
            End Get
            Set(ByVal value As Welmero.Device.AuthorizeHelper)
                mAuthorizeHelper = value
            End Set
        End Property

#Region "Windows 窗体设计器生成的代码"
#End Region

        ''' <summary>
        ''' Creates a new grid on every call and replaces the one held in dgvInstallList. The
        ''' columns are added in a fixed order, and several settings depend on FunctionMappingKey.
        ''' </summary>
        Private Sub InitListView()
            Me.dgvInstallList = New tbDataGridViewEx
            With dgvInstallList

                ' Paired with ResumeLayout below so the batch of column and style changes is laid
                ' out once rather than after each change.
                .SuspendLayout()

                Dim ListFont As New DataGridViewCellStyle
                ListFont.Font = New System.Drawing.Font("微软雅黑", 9.0!, System.Drawing.FontStyle.Bold)
                ListFont.WrapMode = DataGridViewTriState.True

                Dim columnDisplay As tbDataGridViewTextBoxColumnEx
                columnDisplay = tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumnEx), "columnDisplay", Language.GetString("应用名称"), 230, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.False, SortOrder.None, Nothing)

                columnDisplay.DefaultCellStyle = ListFont

                .tbShowNoData = True
                .RowTemplate.Height = 58

                ' Columns are cleared first, so the grid holds exactly the list added below, in
                ' that order.
                .Columns.Clear()
                .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(DataGridViewImageColumn), "columnIcon", "", 26, True, False, DataGridViewContentAlignment.MiddleCenter, True, DataGridViewTriState.False, SortOrder.None, Nothing))
                .Columns.Add(columnDisplay)
                ' In iPod mode the header is the literal "固件版本" and is not passed through
                ' Language.GetString; other modes get the localized "系统版本".
                .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumnEx), "columnVersion", CStr(IIf(FunctionMappingKey = FunctionKey.iPod, "固件版本", Language.GetString("系统版本"))), 70, True, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.False, SortOrder.None, Nothing))
                ' The fifth argument is True here only in iPod mode. The next unnamed column and
                ' the checkbox column use the opposite setting, so the two modes switch which of
                ' these columns get True.
                .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumnEx), "", "", 80, CBool(IIf(FunctionMappingKey = FunctionKey.iPod, True, False)), False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.False, SortOrder.None, Nothing))
                .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumnEx), "columnSize", Language.GetString("大小"), 90, True, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.False, SortOrder.None, Nothing))
                .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumnEx), "", Language.GetString(""), 90, CBool(IIf(FunctionMappingKey = FunctionKey.iPod, False, True)), False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.False, SortOrder.None, Nothing))
                .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewCheckBoxColumn), "columnCheckBox", "", 20, CBool(IIf(FunctionMappingKey = FunctionKey.iPod, False, True)), False, DataGridViewContentAlignment.MiddleCenter, True, DataGridViewTriState.False, SortOrder.None, Nothing))
                .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewProgressColumn), "", "", 210, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
                ' Artwork and package-name columns are 5 wide and pass False where the shown
                ' columns pass True, so they carry row data for the code rather than for display.
                .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumnEx), "columnItunesArtwork", "", 5, False, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
                .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumnEx), "columnPackageName", "", 5, False, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
                .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumnEx), "columnUnInstall", "", 5, True, True, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
                .AllowDrop = True
                .ContextMenuStrip = CType(Me.menuLocalApp, ContextMenuStrip)
                .ResumeLayout()
            End With

            ' Each RemoveHandler before its AddHandler keeps a single subscription per event even
            ' if this block runs again on the same grid; removing a handler that was never
            ' attached does nothing.
            RemoveHandler dgvInstallList.CellButtonClick, AddressOf DgvInstallListCellButtonClick
            AddHandler dgvInstallList.CellButtonClick, AddressOf DgvInstallListCellButtonClick
            RemoveHandler dgvInstallList.ShowCollectToolTip, AddressOf HandleShowCollectToolTip
            AddHandler dgvInstallList.ShowCollectToolTip, AddressOf HandleShowCollectToolTip
            RemoveHandler dgvInstallList.ShowToolTip, AddressOf Dgv_ShowToolTip
            AddHandler dgvInstallList.ShowToolTip, AddressOf Dgv_ShowToolTip
            RemoveHandler dgvInstallList.CellCollectButtonClick, AddressOf DgvInstallListCellCollectButtonClick
            AddHandler dgvInstallList.CellCollectButtonClick, AddressOf DgvInstallListCellCollectButtonClick
            RemoveHandler dgvInstallList.DragEnter, AddressOf dgvInstallList_DragEnter
            AddHandler dgvInstallList.DragEnter, AddressOf dgvInstallList_DragEnter
            RemoveHandler dgvInstallList.DragDrop, AddressOf dgvInstallList_DragDrop
            AddHandler dgvInstallList.DragDrop, AddressOf dgvInstallList_DragDrop

            ' The grid only appears once it is added to pnlContent, after all columns and handlers
            ' are set.
            Me.pnlContent.Controls.Add(Me.dgvInstallList)

        End Sub

        ''' <summary>
        ''' 初始化相关事件
        ''' </summary>
        ''' <remarks></remarks>
        Protected Sub InitServices()

            ' No RemoveHandler comes before these calls, so each call to InitServices adds another
            ' subscription. BeforeFormClose removes one subscription per event.
            AddHandler Me.packageReader.LoadProgress, AddressOf packageReader_LoadProgress
            AddHandler Me.packageReader.PackageReloadCompleted, AddressOf packageReader_PackageReloadCompleted
            AddHandler Me.packageReader.PackageLoadSchedule, AddressOf packageReader_PackageLoadSchedule
            AddHandler Me.packageReader.PackageAdd, AddressOf packageReader_PackageAdd
            AddHandler Me.packageReader.PackageRemoved, AddressOf packageReader_PackageRemoved

        End Sub

        Private Sub InitInstallHelper()

            ' Requires mDevice to be set already, since it is passed to
            ' tbManagedDevice.GetInstance to obtain the device's FileSystem helper.
            Me.installHelper = tbManagedDevice.GetInstance(Me.mDevice).FileSystem

            AddHandler Me.installHelper.InstallEventHandler, AddressOf installHelper_InstallEventHandler

        End Sub
        ''' <summary>
        ''' 检测设备原厂状态
        ''' </summary>
        ''' <param name="isConnect"></param>
        ''' <remarks></remarks>
        Private Sub CheckFactoryState(ByVal isConnect As Boolean)

            ' Factory-state checks apply only to the iPhone function key; other modes return
            ' without touching iDeviceAuth.
            If FunctionMappingKey <> FunctionKey.iPhone Then Exit Sub

            If isConnect Then
                If mDevice Is Nothing Then Exit Sub
                iDeviceAuth = tbManagedDevice.GetInstance(mDevice).AuthHelper
                ' The auth version is set before the handlers are attached, so any authorization
                ' started afterwards uses "4.0".
                If tools.IsSupportDAC Then
                    iDeviceAuth.AuthVersion = "4.0"
                End If

                RemoveHandler iDeviceAuth.AuthorizeStart, AddressOf iDeviceAuth_AuthorizeStart
                RemoveHandler iDeviceAuth.AuthorizeCompleted, AddressOf iDeviceAuth_AuthorizeCompleted
                AddHandler iDeviceAuth.AuthorizeStart, AddressOf iDeviceAuth_AuthorizeStart
                AddHandler iDeviceAuth.AuthorizeCompleted, AddressOf iDeviceAuth_AuthorizeCompleted

                ' If authorization is already running when the device connects, the progress state
                ' starts in the authorizing state instead of waiting for AuthorizeStart.
                If iDeviceAuth.IsAuthorizing Then
                    SetProgressSateWithCheckAuth(True, True)
                Else
                    SetProgressSateWithCheckAuth(True, False)
                End If
            Else
                ' Nothing was attached if no connect ran, so the disconnect path stops here.
                ' Otherwise it detaches, drops the helper and resets the progress state.
                If iDeviceAuth Is Nothing Then Exit Sub
                RemoveHandler iDeviceAuth.AuthorizeStart, AddressOf iDeviceAuth_AuthorizeStart
                RemoveHandler iDeviceAuth.AuthorizeCompleted, AddressOf iDeviceAuth_AuthorizeCompleted
                iDeviceAuth = Nothing
                SetProgressSateWithCheckAuth(False, False)
            End If

        End Sub

        ''' <summary>
        ''' Cleanup runs only when the close is not cancelled. Workers are asked to cancel, and any
        ''' exception from that is swallowed so unsubscribing still happens. The base method is
        ''' called in both cases.
        ''' </summary>
        Protected Overloads Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
            If pblnCancelClose = False Then
                Try
                    If Me.bgwAddFiles.IsBusy Then
                        Me.bgwAddFiles.CancelAsync()
                    End If

                    If Me.bgwDeleteFiles.IsBusy Then
                        Me.bgwDeleteFiles.CancelAsync()
                    End If
                Catch
                End Try

                Me.ClearUploadMan()

                If Me.installHelper IsNot Nothing Then
                    RemoveHandler Me.installHelper.InstallEventHandler, AddressOf installHelper_InstallEventHandler
                End If

                If Me.iDeviceAuth IsNot Nothing Then
                    RemoveHandler iDeviceAuth.AuthorizeStart, AddressOf iDeviceAuth_AuthorizeStart
                    RemoveHandler iDeviceAuth.AuthorizeCompleted, AddressOf iDeviceAuth_AuthorizeCompleted
                End If

                If Me.packageReader IsNot Nothing Then
                    RemoveHandler Me.packageReader.LoadProgress, AddressOf packageReader_LoadProgress
                    RemoveHandler Me.packageReader.PackageReloadCompleted, AddressOf packageReader_PackageReloadCompleted
                    RemoveHandler Me.packageReader.PackageLoadSchedule, AddressOf packageReader_PackageLoadSchedule
                    RemoveHandler Me.packageReader.PackageAdd, AddressOf packageReader_PackageAdd
                    RemoveHandler Me.packageReader.PackageRemoved, AddressOf packageReader_PackageRemoved
                End If
            End If

            MyBase.BeforeFormClose(pblnCancelClose)

        End Sub

        ''' <summary>
        ''' For non-iPod modes the not-installed filter starts checked. The tip is shown only when a
        ''' main form exists, the clicked main item is the app entry, the store wants the tip for
        ''' this key and the box is checked, so iPod mode never shows it.
        ''' </summary>
        Public Overrides Sub OnConnect(ByVal device As iPhoneDevice)
            MyBase.OnConnect(device)

            If FunctionMappingKey <> FunctionKey.iPod Then
                Me.chkNotInstall.Checked = True
            Else
                Me.chkNotInstall.Checked = False
            End If

            Dim frmMain As Form = My.Application.GetMainForm()
            If frmMain IsNot Nothing Then
                Dim rdoItem As tbRadioButton = mApplication.GetClickedItem()
                If rdoItem IsNot Nothing AndAlso rdoItem.AccessibleName = MainForm.CONSTAPP Then
                    If CBool(frmAppStore.IsShowTip(FunctionMappingKey)) AndAlso Me.chkNotInstall.Checked Then
                        frmTipInfo.ShowTip("", Me.chkNotInstall, HorizontalAlignment.Center, 0)
                    End If
                End If
            End If

            ' The device is stored after the base call and the tip logic; the progress state
            ' changes only once InitCompleted is True.
            Me.mDevice = device

            If Me.InitCompleted Then
                Me.SetProgressStateWithConnect(True)
            End If

            Me.btnRepair.Enabled = True
        End Sub

        ''' <summary>
        ''' Undoes the connect-time UI state: unchecks the filter, sets the progress state for
        ''' disconnection and disables repair.
        ''' </summary>
        Public Overrides Sub OnDisconnect(ByVal device As iPhoneDevice)
            MyBase.OnDisconnect(device)

            Me.chkNotInstall.Checked = False
            Me.SetProgressStateWithConnect(False)
            Me.btnRepair.Enabled = False
        End Sub

        Private Sub ClearInstallList()
            ' Called off the UI thread, it re-invokes itself through Invoke so the grid is only
            ' changed on the thread that owns it.
            If Me.InvokeRequired Then
                Me.Invoke(New ThreadStart(AddressOf ClearInstallList))
            Else
                Me.dgvInstallList.tbShowNoData = False
                Me.dgvInstallList.Rows.Clear()
                Me.dgvInstallList.Enabled = False
            End If
        End Sub

        ''' <summary>
        ''' isClear disposes row icons and empties the dictionary and grid; isRefresh resets the
        ''' progress state. ReloadPackage always runs. For example, RefreshList(False, True) clears
        ''' everything and reloads with isRefresh False, leaving the progress state as it is.
        ''' </summary>
        Private Sub RefreshList(ByVal isRefresh As Boolean, ByVal isClear As Boolean)
            Dim img As Image = Nothing

            If isClear Then
                Me.dicDataList.Clear()

                ' Walks from the last row down to index 0; with no rows, Count - 1 is -1 and the
                ' loop body never runs.
                For index As Integer = Me.dgvInstallList.Rows.Count - 1 To 0 Step -1
                    Dim cell As tbDataGridViewTextBoxCell = CType(Me.dgvInstallList.Rows(index).Cells(""), tbDataGridViewTextBoxCell)
                    img = cell.tbIcon
                    ' The icon is taken off the cell before Dispose so the grid no longer holds a
                    ' disposed image if it repaints before the rows are cleared.
                    cell.tbIcon = Nothing
                    If img IsNot Nothing Then
                        img.Dispose()
                    End If
                Next

                ' Empties the rows, hides the no-data display and disables the grid before the
                ' selection count and buttons are reset.
                Me.ClearInstallList()
                Me.ResetSelectCount()
                Me.SetButtonState(False)
            End If

            If isRefresh Then
                Me.SetProgressState(False)
            End If

            Me.packageReader.ReloadPackage(Me.Name, isRefresh)
        End Sub
    End Class
End Namespace
