' Builds the device-app grid once the load timer fires, connects the install and authorization
' helpers to this form's handlers, and answers toolbar clicks for installing packages, updating,
' refreshing, searching and authorizing. Control starts in tmrLoad_Tick, which stops the timer and
' then creates the grid and the authorizer. The install helper and authorizer are fetched per
' device through GetInstance and kept in fields. BeforeFormClose tears down that shared state: it
' aborts the background threads held in the four thread fields and detaches the helper events
' before the base class decides on closing. Handlers are attached remove-then-add, so repeated
' initialization leaves exactly one subscription each.
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmDeviceApp
    Inherits Welmero.Components.tbBaseGuiForm

    Private dgvDeviceApp As tbDataGridViewEx
    Private m_device As Welmero.Device.iPhoneDevice

    Private waitForAppDataThread As System.Threading.Thread
    Private waitForToolbarThread As System.Threading.Thread
    Private waitForAuthorizeThread As System.Threading.Thread
    Private initUIThread As System.Threading.Thread

    Private appInstallHelper As iPhoneInstallHelper
    Private m_authorizer As Welmero.Device.AuthorizeHelper

    ''' <summary>
    ''' Each thread is aborted inside its own Try, so an exception from one Abort is swallowed and
    ''' cannot skip the threads after it. Helper events are then detached so the helpers no longer
    ''' call back into this form. The base call comes last and still receives pblnCancelClose by
    ''' reference.
    ''' </summary>
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)

        Try
            If Me.waitForAppDataThread IsNot Nothing Then
                ' Only a thread that exists and is not yet in the Stopped state is aborted; a
                ' finished thread is left alone.
                If Me.waitForAppDataThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                    Me.waitForAppDataThread.Abort()
                End If
            End If
        Catch ex As Exception
        End Try

        Try
            If Me.initUIThread IsNot Nothing Then
                If Me.initUIThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                    Me.initUIThread.Abort()
                End If
            End If
        Catch ex As Exception
        End Try

        Try
            If Me.waitForToolbarThread IsNot Nothing Then
                If Me.waitForToolbarThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                    Me.waitForToolbarThread.Abort()
                End If
            End If
        Catch ex As Exception
        End Try

        Try
            If Me.waitForAuthorizeThread IsNot Nothing Then
                If Me.waitForAuthorizeThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                    Me.waitForAuthorizeThread.Abort()
                End If
            End If
        Catch ex As Exception
        End Try

        ' m_Bpinstall stays Nothing if InitAppInstallHelper never ran, so the check avoids a
        ' NullReferenceException on close.
        If Me.m_Bpinstall IsNot Nothing Then
            RemoveHandler Me.m_Bpinstall.InstallEventHandler, AddressOf Me.OnInstallEventHandler
        End If

        ' m_authorizer is Nothing unless tmrLoad ticked or the authorize button was clicked.
        If Me.m_authorizer IsNot Nothing Then
            RemoveHandler Me.m_authorizer.AuthorizeStateChanged, AddressOf Me.OnAuthStateChanged
            RemoveHandler Me.m_authorizer.AuthorizeCompleted, AddressOf Me.DeviceApp_OnVisitAuthorize
        End If

        MyBase.BeforeFormClose(pblnCancelClose)
    End Sub

    ''' <summary>
    ''' Column order follows the Add calls. Categories comes first at 26 px, then Name at 230,
    ''' LatestVersion at 70, the two prices at 90 each, and CustomNotes at 230. Five 5-px columns
    ''' close the list: ReleaseDate, InstallOrUpdate, BuyOrUpdatePrice, BuyOrUpdatePriceContainer
    ''' and Action.
    ''' </summary>
    Private Sub InitDataGird()
        Dim linkCellStyle As DataGridViewCellStyle
        Dim tbColApplicationName As tbDataGridViewTextBoxColumnEx

        Me.m_dgvDeviceApp = New tbDataGridViewEx()
        With Me.m_dgvDeviceApp
            ' SuspendLayout and the ResumeLayout below keep the grid from laying out again after
            ' every column is added.
            .SuspendLayout()

            linkCellStyle = New DataGridViewCellStyle()
            ' This bold style is given only to the Name column, through its DefaultCellStyle. The
            ' other columns keep the grid's default font.
            linkCellStyle.Font = Welmero.CoreFoundation.Common.CreateFont("MicroSoft Sans Serif", 9.0!, FontStyle.Bold)

            tbColApplicationName = tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumnEx), "Name", Language.GetString("Name"), 230, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.False, SortOrder.None, Nothing)
            tbColApplicationName.DefaultCellStyle = linkCellStyle

            .tbMouseHoverResponse = True
            ' The row template height of 58 applies to every row added to the grid afterwards.
            .RowTemplate.Height = 58

            ' Clearing first guarantees the grid ends with exactly the eleven columns added below,
            ' whatever the new grid's defaults are.
            .Columns.Clear()
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(CellMultilineTextHelperEx), "Categories", String.Empty, 26, True, False, DataGridViewContentAlignment.MiddleCenter, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbColApplicationName)
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "LatestVersion", Language.GetString("LatestVersion"), 70, True, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "Price", Language.GetString("Price"), 90, True, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "SalePrice", Language.GetString("PriceAfterSale"), 90, True, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(CellMultilineButtonHelper), "CustomNotes", String.Empty, 230, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "ReleaseDate", String.Empty, 5, False, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.False, SortOrder.None, Nothing))

            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "InstallOrUpdate", String.Empty, 5, False, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "BuyOrUpdatePrice", String.Empty, 5, False, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "BuyOrUpdatePriceContainer", String.Empty, 5, False, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.False, SortOrder.None, Nothing))
            .Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(GetType(tbDataGridViewTextBoxColumn), "Action", String.Empty, 5, True, True, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))

            .AllowDrop = True
            .ResumeLayout()
        End With

        ' RemoveHandler on a handler that isn't attached does nothing. Each remove-then-add pair
        ' therefore leaves one subscription, even if this method runs again.
        RemoveHandler Me.m_dgvDeviceApp.CellButtonClick, AddressOf Me.app_CellButtonClick
        AddHandler Me.m_dgvDeviceApp.CellButtonClick, AddressOf Me.app_CellButtonClick
        RemoveHandler Me.m_dgvDeviceApp.ShowToolTip, AddressOf Me.app_CellMouseEnter
        AddHandler Me.m_dgvDeviceApp.ShowToolTip, AddressOf Me.app_CellMouseEnter
        RemoveHandler Me.m_dgvDeviceApp.DragEnter, AddressOf Me.dgvwAppList_DragEnter
        AddHandler Me.m_dgvDeviceApp.DragEnter, AddressOf Me.dgvwAppList_DragEnter
        RemoveHandler Me.m_dgvDeviceApp.DragDrop, AddressOf Me.dgvwAppList_DragDrop
        AddHandler Me.m_dgvDeviceApp.DragDrop, AddressOf Me.dgvwAppList_DragDrop

        ' 自控件加入setup中的生成代码不好处理，故在此从系统画布移动到主画布
        Me.pnlContainer.Controls.Add(Me.m_dgvDeviceApp)
    End Sub

    ''' <summary>
    ''' Fetches the install helper for the current device only when none is held yet. The event
    ''' subscription is redone on every call, and remove-then-add keeps it single.
    ''' </summary>
    Private Sub InitAppInstallHelper()
        If Me.m_Bpinstall Is Nothing Then
            Me.m_Bpinstall = iPhoneInstallHelper.GetInstance(Me.m_CurDevice)
        End If

        RemoveHandler Me.m_Bpinstall.InstallEventHandler, AddressOf Me.OnInstallEventHandler
        AddHandler Me.m_Bpinstall.InstallEventHandler, AddressOf Me.OnInstallEventHandler
    End Sub

#Region "加载"
    ''' <summary>
    ''' All work happens only on the first call. It fetches the device's authorizer, sets
    ''' AuthVersion from the ini setting, subscribes both events and sets the repair state. Later
    ''' calls return without doing anything.
    ''' </summary>
    Private Sub InitAuthorizer()
        If Me.m_authorizer Is Nothing Then
            Me.m_authorizer = Welmero.Device.AuthorizeHelper.GetInstance(Me.m_CurDevice)
            Me.m_authorizer.AuthVersion = AuthIniSetting.GetAuthVersion()
            RemoveHandler Me.m_authorizer.AuthorizeStateChanged, AddressOf Me.OnAuthStateChanged
            AddHandler Me.m_authorizer.AuthorizeStateChanged, AddressOf Me.OnAuthStateChanged
            RemoveHandler Me.m_authorizer.AuthorizeCompleted, AddressOf Me.DeviceApp_OnVisitAuthorize
            AddHandler Me.m_authorizer.AuthorizeCompleted, AddressOf Me.DeviceApp_OnVisitAuthorize

            ' The second SetRepairState argument mirrors whether authorization was already running
            ' when the authorizer was obtained.
            If Me.m_authorizer.IsAuthorizing Then
                Me.SetRepairState(True, True)
            Else
                Me.SetRepairState(True, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The timer is disabled before anything else, so the grid and authorizer are built only once.
    ''' The grid is built before the authorizer.
    ''' </summary>
    Private Sub tmrLoad_Tick(ByVal c As Object, ByVal e As EventArgs) Handles tmrLoad.Tick
        Me.tmrLoad.Enabled = False
        Me.InitDataGird()
        Me.InitAuthorizer()
    End Sub

    ''' <summary>
    ''' Multi-select lets several .ipa, .deb or .dylib files go to the helper in one call. The
    ''' filter string is prefixed with the localized "LanguageStyle" value. This relies on
    ''' m_Bpinstall having been set, for example by InitAppInstallHelper.
    ''' </summary>
    Private Sub OnAppManagerInstallAppClick(ByVal c As Object, ByVal e As EventArgs) Handles btnInstall.Click
        Dim ofd As OpenFileDialog = New OpenFileDialog()
        ofd.Multiselect = True
        ofd.Title = Language.GetString("Select ipa/deb files you want to install..")
        ofd.Filter = Language.GetString("LanguageStyle") & "安装文件(*.ipa;*.deb;*.dylib)|*.ipa;*.deb;*.dylib|软件包(*.ipa)|*.ipa|打包文件(*.deb)|*.deb|已解包(*.dylib)|*.dylib"
        Dim pkgList As List(Of String) = New List(Of String)()
        If (ofd.ShowDialog() = System.Windows.Forms.DialogResult.OK) Then
            For Each file As String In ofd.FileNames
                pkgList.Add(file)
            Next

            ' Guards against an OK result that returns no file names.
            If pkgList.Count > 0 Then
                Me.m_Bpinstall.InstallApplication(pkgList, False, False)
            End If
        End If

    End Sub

    Private Sub OnAppManagerUpdateAllClick(ByVal c As Object, ByVal e As EventArgs)
        UpdateAllApplication()
    End Sub

    Private Sub OnAppManagerRefreshClick(ByVal c As Object, ByVal e As EventArgs)
        RefreshApplication()
    End Sub

    ''' <summary>
    ''' Clears the typed text, shows the previous search text as the tip text, and then switches
    ''' back to the installed view.
    ''' </summary>
    Private Sub OnSearchTextChanged(ByVal c As Object, ByVal e As EventArgs)
        Me.txtSearch.Text = String.Empty
        Me.txtSearch.SearchTipText = Me.txtSearch.SearchText
        Me.SetInstalledActive(True)
    End Sub

    ''' <summary>
    ''' Creates the authorizer on demand if the load timer has not done it yet, then starts
    ''' authorization with True.
    ''' </summary>
    Private Sub OnAuthorizeClick(ByVal c As Object, ByVal e As EventArgs)
        If Me.m_authorizer Is Nothing Then
            Me.InitAuthorizer()
        End If
        Me.m_authorizer.Authorize(True)
    End Sub

    Private Sub OnSearchClick(ByVal c As Object, ByVal e As EventArgs)
        ' The search text is trimmed, so leading or trailing spaces don't change the query.
        Me.SearchApplication(Me.txtSearch.Text.Trim())
    End Sub

#End Region

End Class
End Namespace
