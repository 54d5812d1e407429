' Builds the application grid for a connected device and fills it on a background thread. It also
' stops that thread and its sibling threads when the form closes. uninstallApp stops any running
' load and starts loadApp with a show-image flag. loadApp fetches the installed apps, filters them
' and adds them as rows, then walks the rows to set icons, asks the device for details, and
' finally fills in Apple IDs. The ThCanel flag is shared between these methods so each row loop
' can stop early. CheckReg stays false until the details have loaded.
#Region "Imports"

Imports Welmero.Device
Imports WelmeRo.Tools
Imports Welmero.Components
Imports WelmeRo.Work
Imports System.Threading
Imports Welmero.CoreFoundation

#End Region

Namespace Welmero.AppUnion
Partial Public Class iPhoneUnInstallForm
    Inherits Welmero.Components.tbBaseGuiForm
    Implements IAppleIntelligenceBackup

    ''' <summary>
    ''' Each row is expected to hold a FileSharingPackageInfo in the Tag of its "ActionAppn" cell,
    ''' which both row loops in loadApp read; seleted instead treats a row whose own Tag is Nothing
    ''' as empty.
    ''' </summary>
    Private dgvAppList As tbDataGridView
    Private uninstallAppThread As Thread
    ''' <summary>
    ''' Replaced on every uninstallApp call; the old instance is aborted there or in
    ''' BeforeFormClose.
    ''' </summary>
    Private loadAppThread As Thread
    Private downloadAppThread As Thread
    Private loadOldAppThread As Thread
    ''' <summary>
    ''' Set True by uninstallApp just before aborting, reset False at the start of loadApp, and
    ''' checked once per row by both loops in loadApp.
    ''' </summary>
    Private ThCanel As Boolean
    ''' <summary>
    ''' False from the start of loadApp until device details and UpdateAppDetails are done, then
    ''' True.
    ''' </summary>
    Private CheckReg As Boolean
    ''' <summary>
    ''' When True, loadApp calls CloseRegDetect right after it sets CheckReg to True.
    ''' </summary>
    Private closeTheRegDetect As Boolean
    Private iPhoneDevice As Welmero.Device.iPhoneDevice

    Public Event Added As AddedEventHandler

#Region "DataGridView"
    ''' <summary>
    ''' The two cell styles built first apply only to the "wei" column; every other column comes
    ''' from the helper with its own defaults.
    ''' </summary>
    Private Sub DataGridViewInit(ByVal dgv As DataGridView, ByVal Model As String)
        Dim style As New DataGridViewCellStyle
        style.BackColor = Color.White
        style.Font = New Font("ActionListFont", 9)
        style.ForeColor = Color.Black
        style.SelectionForeColor = Color.Black

        Dim cellStyle As New DataGridViewCellStyle
        cellStyle.BackColor = Color.White
        cellStyle.Font = New Font("ActionListFont", 9)
        cellStyle.ForeColor = Color.FromArgb(98, 98, 98)
        Dim column As tbDataGridViewTextBoxColumn = CType(tbDataGridViewHelper.CreateDataGridColumn(DataType.[String], "wei", Me.Language.GetString("IP"), 120, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing), tbDataGridViewTextBoxColumn)
        column.DefaultCellStyle = style
        column.tbCellStyleOther = cellStyle

        Dim dgv1 As DataGridView = dgv
        ' Suspending layout keeps the column adds from each triggering a relayout; ResumeLayout
        ' below releases them together.
        dgv1.SuspendLayout()
        Call SetDataGridViewStyle(dgv1, Model)
        dgv1.ScrollBars = ScrollBars.Both
        dgv1.RowTemplate.Height = 50
        dgv1.AllowDrop = True
        dgv1.ContextMenuStrip = Me.menuDSActionDownloadList

        '添加列
        dgv1.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.[Boolean], "选择", "", 60, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.[False], SortOrder.None, Nothing))
        ' The prebuilt "wei" column goes second, after the checkbox column, so it keeps the custom
        ' selection and secondary styles.
        dgv1.Columns.Add(column)
        dgv1.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.[String], "AppStore包号", Me.Language.GetString("ActionAppleId"), 140, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
        dgv1.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.[String], "Actionwenjiantou", Me.Language.GetString("修改日期"), 80, True, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
        dgv1.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.[String], "ActionAppn", Me.Language.GetString("ActionAppName"), 80, True, False, DataGridViewContentAlignment.MiddleRight, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
        dgv1.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.ImageCheckBoxTop, "ue", Me.Language.GetString("Menu.UnInstall"), 90, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.[False], SortOrder.None, Nothing))
        dgv1.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.ImageCheckBoxTop, "ActionAppk", Me.Language.GetString("保留文档"), 90, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.[False], SortOrder.None, Nothing))
        dgv1.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.ImageComboBox, "AppleIdString", Me.Language.GetString("ActionAppleId"), 130, True, False, DataGridViewContentAlignment.MiddleCenter, True, DataGridViewTriState.[True], SortOrder.None, Nothing))
        dgv1.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.[String], "Icon", "", 5, False, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
        dgv1.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.[String], "删除", "", 5, False, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
        dgv1.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.[String], "平行转移", "", 5, False, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
        dgv1.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.[String], "全选", "", 5, True, True, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))

        ' Removing the handler before adding it keeps CellClick from being wired twice if this
        ' runs again on the same grid.
        RemoveHandler dgv.CellClick, AddressOf OnAppListCellClick
        AddHandler dgv.CellClick, AddressOf OnAppListCellClick
        pnlContainer.Controls.Add(dgv)
        dgv1.ResumeLayout()
        dgv1 = Nothing

        ' This runs after the columns are added because the lookup by name needs "AppleIdString"
        ' to exist; the cast assumes the helper returned a tbDataGridViewColumn.
        dgv.Columns("AppleIdString").HeaderText = Me.Language.GetString("ActionAppleId")
        CType(dgv.Columns("AppleIdString"), tbDataGridViewColumn).tbShowSelectAll = True
    End Sub
#End Region

    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        MyBase.BeforeFormClose(pblnCancelClose)
        ' Install events are unhooked before the threads are stopped, so this handler is no longer
        ' invoked once the form is closing.
        RemoveHandler iPhoneInstallHelper.InstallEventHandler, AddressOf OnInstallEvent

        ' Each thread is aborted only if it exists and IsAlive. The inner Try blocks let a failure
        ' on the download thread still reach the old-app thread.
        Try
            '关闭加载线程
            If Me.loadAppThread IsNot Nothing AndAlso Me.loadAppThread.IsAlive Then
                Me.loadAppThread.Abort()
            End If
            If Me.uninstallAppThread IsNot Nothing AndAlso Me.uninstallAppThread.IsAlive Then
                Me.uninstallAppThread.Abort()
            End If
            '关掉应用下载线程
            Try
                If Me.downloadAppThread IsNot Nothing AndAlso Me.downloadAppThread.IsAlive Then
                    Me.downloadAppThread.Abort()
                End If
            Catch ex As Exception
            End Try

            Try
                If Me.loadOldAppThread IsNot Nothing AndAlso Me.loadOldAppThread.IsAlive Then
                    Me.loadOldAppThread.Abort()
                End If
            Catch ex As Exception
            End Try
        Catch ex As Exception
        End Try
    End Sub

    Private Sub uninstallApp(ByVal showImageArg As Boolean)
        ' Any state other than Stopped, including Unstarted, counts as running. ThCanel is raised
        ' first so the row loops exit even if the abort is slow to take effect.
        If Me.loadAppThread IsNot Nothing AndAlso Me.loadAppThread.ThreadState <> Threading.ThreadState.Stopped Then
            ThCanel = True
            Me.loadAppThread.Abort()
            ' Pending UI messages are pumped before the state is checked again. At most one
            ' 0.1-second wait follows, and the new thread starts regardless.
            Application.DoEvents()
            If Me.loadAppThread IsNot Nothing AndAlso Me.loadAppThread.ThreadState <> Threading.ThreadState.Stopped Then
                WaitSeconds(0.1)
            End If
        End If

        ' showImageArg is passed to Start and read back in loadApp as showImage.
        Me.loadAppThread = New Thread(AddressOf loadApp)
        ' As a background thread it does not keep the process alive after the form and application
        ' exit.
        Me.loadAppThread.IsBackground = True
        Me.loadAppThread.Start(showImageArg)
    End Sub

#Region "加载 app"
    ''' <summary>
    ''' Runs on loadAppThread. The Object parameter exists because Thread.Start passes a single
    ''' Object, so the Boolean is recovered with CBool.
    ''' </summary>
    Private Sub loadApp(ByVal showImageArg As Object)
        Dim applications As Dictionary(Of String, FileSharingPackageInfo)  'app uid->app
        Dim showImage As Boolean
        Try
            ' showImageArg is the Boolean given to Thread.Start in uninstallApp.
            showImage = CBool(showImageArg)
            '初始化数据
            Me.CheckReg = False
            ' Clearing ThCanel here means a cancel left over from an earlier run does not stop
            ' this one.
            ThCanel = False
            CancelState(True, True)
            '获取所有安装的app
            applications = Me.iPhoneDevice.InstalledApplications(ApplicationType.Apps, showImage)
            ' A filter failure is only logged, and the unfiltered dictionary is still added to the
            ' grid.
            Try
                FilterApplications(applications)
            Catch ex As Exception
                Common.Log(ex.ToString())
            End Try
            AddApplications(applications)

            Try
                iPhoneDevice.StartSpringboardservices()
                For Each dr As Components.tbDataGridViewRow In dgvAppList.Rows
                    If ThCanel = True Then
                        Exit For
                    End If
                    Dim fsp As FileSharingPackageInfo = CType(dr.Cells("ActionAppn").Tag, FileSharingPackageInfo)

                    Try
                        Dim image As Image = Nothing
                        ' User apps get their icon from the device by identifier and version;
                        ' every other package type uses GetLocalIcon.
                        If fsp.PackageType = PackageType.UserApp Then
                            image = iPhoneDevice.GetApplicationIcon(fsp.Identifier, fsp.Version)
                        Else
                            image = GetLocalIcon(fsp.Identifier, fsp.Version)
                        End If
                        ' A found icon is handed to the package info, then released. A missing
                        ' icon causes the springboard service to be closed and restarted before
                        ' the next row.
                        If image IsNot Nothing Then
                            fsp.InitImage(image, True)
                            Common.ReleaseComObject(image)
                            image = Nothing
                        Else
                            iPhoneDevice.CloseSpringboardservices()
                            iPhoneDevice.StartSpringboardservices()
                        End If
                        ' Called for every row that reaches here, whether or not an icon was
                        ' found; an exception anywhere in the row is logged and the loop
                        ' continues.
                        OnAppInstallInfo(dr)
                    Catch ex As Exception
                        Common.Log(ex.ToString())
                    End Try
                Next
                ' Reached when the loop finishes or ThCanel breaks it, because per-row errors are
                ' caught inside the loop.
                iPhoneDevice.CloseSpringboardservices()
                Me.RefreshAppList()
            Catch ex As Exception
                Common.Log(ex.ToString())
            End Try

            ' ItemCountChanged reports the row count after icons are set, before details and Apple IDs load.
            RaiseEvent ItemCountChanged(dgvAppList.Rows.Count)

            ' The detail query comes only after every row has had its icon pass, and before
            ' UpdateAppDetails reads the results.
            iPhoneDevice.InstalledApplicationsDetail(ApplicationType.Apps)

            Me.UpdateAppDetails()
            CancelState(False, True)
            Me.CheckReg = True
            If Me.closeTheRegDetect = True Then
                Me.CloseRegDetect()
            End If

            '为所有程序添加appleid
            Try
                ' Rows without package info are skipped. LoadAppleId runs only for an empty
                ' AppleId, and the cell is updated only if an ID is present afterwards. For
                ' example, an app whose AppleId is still "" after loading keeps its old cell.
                For Each dr As Components.tbDataGridViewRow In dgvAppList.Rows
                    If ThCanel = True Then
                        Exit For
                    End If
                    Dim info As FileSharingPackageInfo = CType(dr.Cells("ActionAppn").Tag, FileSharingPackageInfo)
                    If info Is Nothing Then
                        Continue For
                    End If
                    If info.AppleId.Length = 0 Then
                        LoadAppleId(iPhoneDevice, info, False)
                    End If
                    If info.AppleId.Length > 0 Then
                        UpdateAppleIdCell(dr)
                    End If
                Next
            Catch ex As Exception
                Common.Log(ex.ToString())
            End Try
        Catch ex As Exception
            ' Any exception outside the inner Try blocks ends the run here, skipping every later
            ' step, including CancelState(False, True) and setting CheckReg.
            Common.Log("iPhoneUnInstallForm.loadApp: " & ex.ToString())
        End Try
    End Sub
#End Region

#Region "删除空行"

    ''' <summary>
    ''' Re-invokes itself on the UI thread when called from a worker, then returns, so the removals
    ''' below always run on the UI thread.
    ''' </summary>
    Private Sub seleted()
        If Me.InvokeRequired Then
            Me.Invoke(New ThreadInvokeHandler(AddressOf seleted))
            Exit Sub
        End If

        ' Rows are collected first and removed afterwards, since removing from Rows while
        ' enumerating it would break the For Each.
        Dim nRo As New List(Of Components.tbDataGridViewRow)
        For Each row As Components.tbDataGridViewRow In Me.dgvAppList.Rows
            If row.Tag IsNot Nothing Then
                Continue For
            End If
            nRo.Add(row)
        Next
        '删除
        For Each row As Components.tbDataGridViewRow In nRo
            Me.dgvAppList.Rows.Remove(row)
        Next
    End Sub

#End Region

End Class
End Namespace
