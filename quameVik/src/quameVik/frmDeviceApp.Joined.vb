Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmDeviceApp

    ''' <summary>The steps of an install as a row of the app list shows them (SetInstallProgress).</summary>
    Private Enum InstallProgressState
        Cancel
        Fail
        Install
        Download
        Backup
        Finish
        Message
    End Enum

    ''' <summary>The steps a row goes through when it is queued for uninstall (HandleInstallStates).</summary>
    Private Enum AppHandleState
        Waiting
        Uninstalling
        Failed
    End Enum

    ''' <summary>The steps a row goes through when its app is backed up (UpdateRowStatus).</summary>
    Private Enum appRowStatus
        Queue
        Backup
        Transfer
        Finish
        Cancel
        Failed
        SpaceNotEnough
    End Enum

    Private Delegate Sub ContentLayoutHandler(ByVal en As Boolean)
    Private Delegate Sub EnableButtonsHandler(ByVal en As Boolean)
    Private Delegate Sub RefreshButtonHandler()
    Private Delegate Sub StateHandler(ByVal en As Boolean, ByVal text As String)
    Private Delegate Sub AddToDatagridDelegate(ByVal package As PackageInfo)
    Private Delegate Sub RemoveRowCallback(ByVal row As DataGridViewRow)
    Private Delegate Sub RowStatusHandler(ByVal row As DataGridViewRow, ByVal value As Integer, ByVal text As String)

    ' The columns of the app list the install, uninstall and backup code reads.
    Private Const _COL_NAME_PROGRESS As String = "MyColumnProgress"
    Private Const _COL_NAME_UNINSTALL As String = "MyColumnStatus"
    Private Const _COL_NAME_EXPORT_PATH As String = "MyColumnBackupPath"
    Private Const _COL_NAME_BUNDLE_ID As String = "MyColumnIdentifier"
    Private Const _COL_NAME_ARCHIVE_TYPE As String = "MyColumnFolder"

    ''' <summary>The values the action column of a row holds while its app is installed or removed.</summary>
    Private NotInheritable Class DataGridViewButtonCellEx
        Public Const ActionResultColName As String = _COL_NAME_PROGRESS
        Public Const InstallingLabel As String = "Installing"
        Public Const RemovingLabel As String = "Uninstalling"
        Public Const WaitingForInstallLabel As String = "Waiting"
    End Class

    ''' <summary>The value the action column of a row holds while its app is backed up.</summary>
    Private NotInheritable Class frmInstallAppBackup
        Public Const BackupLabel As String = "Backup"
    End Class

    ''' <summary>Where a row's backup goes and whether the application itself is saved with its documents.</summary>
    Private Class BackupInfo
        Private ReadOnly mPath As String
        Private ReadOnly mSaveIpa As Boolean

        Public Sub New(ByVal path As String, ByVal saveIpa As Boolean)
            mPath = path
            mSaveIpa = saveIpa
        End Sub

        Public ReadOnly Property BackupFilePath() As String
            Get
                Return mPath
            End Get
        End Property

        Public ReadOnly Property SavePath() As String
            Get
                Return mPath
            End Get
        End Property

        Public ReadOnly Property IsSaveIpa() As Boolean
            Get
                Return mSaveIpa
            End Get
        End Property

        ''' <summary>A backup with the application is made anew even when the file exists.</summary>
        Public ReadOnly Property CanReBackup() As Boolean
            Get
                Return mSaveIpa
            End Get
        End Property
    End Class

    Private Function GetEncodedString(ByVal id As Integer) As String
        Return ResourceStrings.StringLookup.GetString(id)
    End Function

    ''' <summary>The name of a row's backup file: the app's name and version, .ipa with the app, .zip with its documents only.</summary>
    Private Function GetBackupFileName(ByVal package As PackageInfo, ByVal saveIpa As Boolean) As String
        Dim name As String = package.Name
        If String.IsNullOrEmpty(name) Then
            name = package.Identifier
        End If
        name = Common.ReplaceWinIllegalName(name & "_" & package.Version)
        Return name & CStr(IIf(saveIpa, ".ipa", ".zip"))
    End Function

    Private Sub CheckFolder(ByVal folderPath As String)
        Folder.CheckFolder(folderPath)
    End Sub

    Private Function GetAppCount(ByVal apps As Dictionary(Of String, FileSharingPackageInfo)) As Integer
        If apps Is Nothing Then
            Return 0
        End If
        Return apps.Count
    End Function

    Private Function GetAppKey(ByVal package As PackageInfo) As String
        Return package.Identifier
    End Function

    Private Function GetAppVersion(ByVal package As PackageInfo) As String
        Return package.Version
    End Function

    Private Function GetAppDiskUsage(ByVal package As FileSharingPackageInfo) As Long
        Return package.AppDiskUsage
    End Function

    Private Function GetPackageType(ByVal package As PackageInfo) As PackageType
        Return package.PackageType
    End Function

    Private Sub SetPackageType(ByVal package As PackageInfo, ByVal type As PackageType)
        package.PackageType = type
    End Sub

    ''' <summary>The folder the app packages read from the phone are copied to, ending in a separator.</summary>
    Private Function GetImageCachePath() As String
        Dim path As String = IO.Path.Combine(Folder.CacheFolder, "DeviceApp")
        Folder.CheckFolder(path)
        Return path & IO.Path.DirectorySeparatorChar
    End Function

    Private Function InstalledAppIcon(ByVal identifier As String, ByVal version As String) As Image
        Return m_CurDevice.GetApplicationIcon(identifier, version)
    End Function

    Private Function GetCell(ByVal cells As DataGridViewCellCollection, ByVal name As String) As DataGridViewCell
        Return cells(name)
    End Function

    Private Sub SetIconImage(ByVal cell As tbDataGridViewTextBoxCell, ByVal image As Image)
        cell.tbIcon = image
    End Sub

    ''' <summary>The text of a row's cancel button (the progress cell shows it as its first button).</summary>
    Private Sub SetCancelText(ByVal cell As tbDataGridViewProgressCellEx, ByVal text As String)
        cell.tbTextShow = text
    End Sub

    Private Sub RefreshGrid(ByVal grid As DataGridView)
        grid.Refresh()
    End Sub

    ''' <summary>The row of the app list whose package has the identifier, Nothing when none has.</summary>
    Private Function GetDataRow(ByVal identifier As String) As DataGridViewRow
        If m_dgvDeviceApp Is Nothing Then
            Return Nothing
        End If
        For Each row As DataGridViewRow In m_dgvDeviceApp.Rows
            Dim package As PackageInfo = TryCast(row.Tag, PackageInfo)
            If package IsNot Nothing AndAlso String.Compare(package.Identifier, identifier, True) = 0 Then
                Return row
            End If
        Next
        Return Nothing
    End Function

    Private Function FindAppRow(ByVal identifier As String) As DataGridViewRow
        Return GetDataRow(identifier)
    End Function

    Private Sub RemoveAppRow(ByVal row As DataGridViewRow)
        If m_dgvDeviceApp IsNot Nothing AndAlso m_dgvDeviceApp.Rows.Contains(row) Then
            m_dgvDeviceApp.Rows.Remove(row)
        End If
    End Sub

    ''' <summary>Copies what the phone tells of an app into the package a row shows.</summary>
    Private Sub CopyPackageInfo(ByVal source As PackageInfo, ByVal target As FileSharingPackageInfo)
        target.Identifier = source.Identifier
        target.Name = source.Name
        target.Version = source.Version
        target.PackageType = source.PackageType
        target.PackagePath = source.PackagePath
        target.AppleId = source.AppleId
        If source.AppIcon IsNot Nothing Then
            target.AppIcon = source.AppIcon
        End If
        Dim sharing As FileSharingPackageInfo = TryCast(source, FileSharingPackageInfo)
        If sharing IsNot Nothing Then
            If sharing.AppDiskUsage > 0 Then
                target.AppDiskUsage = sharing.AppDiskUsage
            End If
            If sharing.AppDocomentDiskUsage > 0 Then
                target.AppDocomentDiskUsage = sharing.AppDocomentDiskUsage
            End If
        End If
    End Sub

    ''' <summary>The cell that shows a row's app name and icon.</summary>
    Private Function GetNameCell(ByVal row As DataGridViewRow) As tbDataGridViewTextBoxCell
        If row.DataGridView IsNot Nothing AndAlso row.DataGridView.Columns.Contains("MyColumnAppName") Then
            Return TryCast(row.Cells("MyColumnAppName"), tbDataGridViewTextBoxCell)
        End If
        For Each cell As DataGridViewCell In row.Cells
            If TypeOf cell Is tbDataGridViewTextBoxCell Then
                Return CType(cell, tbDataGridViewTextBoxCell)
            End If
        Next
        Return Nothing
    End Function

    Private Sub UpdateRowIcon(ByVal row As DataGridViewRow)
        UpdateRowIcon(row, False)
    End Sub

    ''' <summary>Shows the icon the row's package holds (shadowed once the app is on the phone).</summary>
    Private Sub UpdateRowIcon(ByVal row As DataGridViewRow, ByVal shadow As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New RowStatusHandler(AddressOf UpdateRowIconOnRow), row, CInt(IIf(shadow, 1, 0)), "")
            Return
        End If
        UpdateRowIconOnRow(row, CInt(IIf(shadow, 1, 0)), "")
    End Sub

    Private Sub UpdateRowIconOnRow(ByVal row As DataGridViewRow, ByVal shadow As Integer, ByVal text As String)
        Dim package As PackageInfo = TryCast(row.Tag, PackageInfo)
        Dim cell As tbDataGridViewTextBoxCell = GetNameCell(row)
        If package Is Nothing OrElse cell Is Nothing OrElse package.AppIcon Is Nothing Then
            Return
        End If
        cell.tbIcon = CType(package.AppIcon.Clone(), Image)
        cell.tbIconShadow = (shadow = 1)
    End Sub

    ''' <summary>Shows the name the row's package holds (the phone's metadata may have named it since).</summary>
    Private Sub UpdateAppName(ByVal row As DataGridViewRow)
        If Me.InvokeRequired Then
            Me.Invoke(New RowStatusHandler(AddressOf UpdateAppNameOnRow), row, 0, "")
            Return
        End If
        UpdateAppNameOnRow(row, 0, "")
    End Sub

    Private Sub UpdateAppNameOnRow(ByVal row As DataGridViewRow, ByVal value As Integer, ByVal text As String)
        Dim package As PackageInfo = TryCast(row.Tag, PackageInfo)
        Dim cell As tbDataGridViewTextBoxCell = GetNameCell(row)
        If package IsNot Nothing AndAlso cell IsNot Nothing AndAlso Not String.IsNullOrEmpty(package.Name) Then
            cell.Value = package.Name
        End If
    End Sub

    ''' <summary>While the list loads the cursor waits and the toolbar is off.</summary>
    Private Sub SetBusy(ByVal busy As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New EnableButtonsHandler(AddressOf SetBusy), busy)
            Return
        End If
        Me.Cursor = CType(IIf(busy, Cursors.WaitCursor, Cursors.Default), Cursor)
        SetButtonsEnabled(Not busy)
    End Sub

    Private Sub OnLoadAppsFinished()
        SetContentLayout(False)
        SetButtonsEnabled(True)
        UpdateRefreshButton()
    End Sub

    ''' <summary>Shows the number of apps on the phone on this page's node of the app screen.</summary>
    Private Sub UpdateAppCount(ByVal count As Integer)
        SetFunctionValue(m_Grid, FunctionKey.DeviceApp, count)
    End Sub

    ''' <summary>This page's node of the app screen (its Name is the node key).</summary>
    Private Function GetPageNode(ByVal grid As frmApp) As tbTreeNode
        If grid Is Nothing OrElse grid.tvwApp Is Nothing Then
            Return Nothing
        End If
        Return grid.tvwApp.Nodes(Me.Name)
    End Function

    Private Sub SetFunctionValue(ByVal grid As frmApp, ByVal key As FunctionKey, ByVal count As Integer)
        Dim node As tbTreeNode = GetPageNode(grid)
        If node IsNot Nothing Then
            node.NodeNumber = count
        End If
    End Sub

    Private Sub SetFunctionsCoreValue(ByVal grid As frmApp, ByVal key As FunctionKey, ByVal value As Boolean)
        Dim node As tbTreeNode = GetPageNode(grid)
        If node IsNot Nothing Then
            node.InSync = value
        End If
    End Sub

    ''' <summary>Whether this page is the one the app screen shows now.</summary>
    Private Function GetFunctionValue(ByVal grid As frmApp, ByVal key As FunctionKey) As Object
        Dim node As tbTreeNode = GetPageNode(grid)
        Return node IsNot Nothing AndAlso grid.tvwApp.SelectedNode Is node
    End Function

    ''' <summary>The text of a row's install status column.</summary>
    Private Sub SetInstallStatus(ByVal row As DataGridViewRow, ByVal text As String)
        row.Cells(_COL_NAME_UNINSTALL).Value = text
    End Sub

    ''' <summary>A row's progress: a value of 0 to 100 shows a bar, -1 only the text.</summary>
    Private Sub SetStatus(ByVal row As DataGridViewRow, ByVal value As Integer, ByVal text As String)
        If Me.InvokeRequired Then
            Me.Invoke(New RowStatusHandler(AddressOf SetStatus), row, value, text)
            Return
        End If
        Dim cell As tbDataGridViewProgressCellEx = TryCast(row.Cells(_COL_NAME_PROGRESS), tbDataGridViewProgressCellEx)
        If cell Is Nothing Then
            Return
        End If
        cell.Enabled = True
        cell.tbShowCancelButton = False
        If value >= 0 Then
            cell.tbProgressStyle = ProgressStyle.Progress
            cell.tbProgressValue = value
        Else
            cell.tbProgressStyle = CType(IIf(text.Length > 0, ProgressStyle.Text, ProgressStyle.Button), ProgressStyle)
        End If
        cell.tbText = text
    End Sub

    Private Sub HandleInstallStates(ByVal state As AppHandleState, ByVal row As DataGridViewRow, ByVal text As String)
        Select Case state
            Case AppHandleState.Waiting
                SetUninstallProgress(UninstallState.Message, row, Language.GetString("等待卸载"))
            Case AppHandleState.Uninstalling
                SetUninstallProgress(UninstallState.Start, row)
            Case AppHandleState.Failed
                If text.Length > 0 Then
                    SetUninstallProgress(UninstallState.Message, row, text)
                Else
                    SetUninstallProgress(UninstallState.Fail, row)
                End If
        End Select
    End Sub

    Private Sub UpdateRowStatus(ByVal state As appRowStatus, ByVal row As DataGridViewRow, ByVal value As Integer, ByVal text As String)
        If row Is Nothing Then
            Return
        End If
        Select Case state
            Case appRowStatus.Queue
                SetStatus(row, -1, Language.GetString("等待备份"))
            Case appRowStatus.Backup
                SetStatus(row, value, Language.GetString("正在备份"))
            Case appRowStatus.Transfer
                SetStatus(row, value, Language.GetString("正在传输"))
            Case appRowStatus.Finish
                SetStatus(row, -1, Language.GetString("备份成功"))
            Case appRowStatus.Cancel
                SetStatus(row, -1, Language.GetString("已取消"))
            Case appRowStatus.Failed
                SetStatus(row, -1, Language.GetString("备份失败"))
            Case appRowStatus.SpaceNotEnough
                SetStatus(row, -1, Language.GetString("空间不足"))
        End Select
    End Sub

    Private Sub SetInstallingState(ByVal value As Boolean)
        installing = value
        SetFunctionsCoreValue(m_Grid, FunctionKey.DeviceApp, value OrElse uninstalling)
        UpdateRefreshButton()
    End Sub

    ''' <summary>Brings the first row at or after index (or the first selected row for -1) into view.</summary>
    Private Sub HandleSideFirst(ByVal index As Integer)
        If Me.InvokeRequired Then
            Me.Invoke(New EnableButtonsHandler(AddressOf HandleSideFirstOnUI), index <> -1)
            Return
        End If
        HandleSideFirstOnUI(index <> -1)
    End Sub

    Private Sub HandleSideFirstOnUI(ByVal keep As Boolean)
        If m_dgvDeviceApp Is Nothing OrElse m_dgvDeviceApp.Rows.Count = 0 Then
            Return
        End If
        If m_dgvDeviceApp.SelectedRows.Count > 0 Then
            m_dgvDeviceApp.FirstDisplayedScrollingRowIndex = m_dgvDeviceApp.SelectedRows(0).Index
        ElseIf Not keep Then
            m_dgvDeviceApp.FirstDisplayedScrollingRowIndex = 0
        End If
    End Sub

    Private Sub SetRowInstalled(ByVal row As DataGridViewRow, ByVal installed As Boolean)
        Dim cell As tbDataGridViewTextBoxCellEx = TryCast(GetNameCell(row), tbDataGridViewTextBoxCellEx)
        If cell IsNot Nothing Then
            cell.tbIconTranslucent = Not installed
        End If
        row.Cells(_COL_NAME_PROGRESS).Tag = CStr(IIf(installed, "Installed", ""))
    End Sub

    ''' <summary>The panes of the page: the list in the left column, the loading panel (right column) folded away; the list is loaded on the load timer's tick.</summary>
    Private Sub InitContentControls()
        SetContentLayout(False)
        Me.tmrLoad.Interval = 100
        Me.tmrLoad.Enabled = True
    End Sub

    ''' <summary>Lays the page out at its present size now, so the positions the next steps read (SetInterface places the repair button by the refresh button) are final.</summary>
    Private Sub LoadGuiState(ByVal form As Control)
        form.PerformLayout()
        For Each child As Control In form.Controls
            child.PerformLayout()
        Next
    End Sub

    ''' <summary>Centres the loading picture and its text in the right-hand (loading) panel.</summary>
    Private Sub FillRightPanels()
        Dim width As Integer = Me.pbLoading.Width + Me.lblLoading.Width
        Dim left As Integer = Math.Max(0, (Me.pnlLoading.Width - width) \ 2)
        Dim top As Integer = Math.Max(0, (Me.pnlLoading.Height - Me.pbLoading.Height) \ 2)
        Me.pbLoading.Location = New Point(left, top)
        Me.lblLoading.Location = New Point(Me.pbLoading.Right, top + (Me.pbLoading.Height - Me.lblLoading.Height) \ 2)
    End Sub

    ''' <summary>A new row's buttons stay off until the phone reports the app (enabled turns them on).</summary>
    Private Sub SetRowButtonState(ByVal row As DataGridViewRow, ByVal enabled As Boolean)
        Dim cell As tbDataGridViewProgressCellEx = TryCast(row.Cells(_COL_NAME_PROGRESS), tbDataGridViewProgressCellEx)
        If cell IsNot Nothing Then
            cell.Enabled = enabled
        End If
    End Sub

End Class
End Namespace
