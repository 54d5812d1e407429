' Keeps the uninstall form's app grid in step with package data. It refreshes disk-usage cells,
' finds rows by app key, and moves a row's backup, progress and encryption cells through the
' waiting, running, deleted and succeeded states. It also adds a row when an install succeeds.
' Each row carries its FileSharingPackageInfo in the name cell's Tag, and the other methods read
' it back from there. Methods that touch rows first wait for the form handle and then re-enter
' themselves through Invoke, so background threads can call them. Install events go from
' OnInstallEventHandler to AddItemToDatagridview, which adds rows only while beginUninstall is
' True.
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports System.Text
Imports Welmero.Wrapper
Imports Welmero.Device
Imports System.IO
Imports Welmero.AppUnion
Imports Welmero.AppUnion.Components
Imports Welmero.Wrapper.ITunesServices
Imports Welmero.Wrapper.iOSChina
Imports Welmero.Device.ChinaFileExt
Imports Welmero.Device.ChinaSyncExt

Namespace Welmero.AppUnion
Partial Public Class iPhoneUnInstallForm
    Inherits tbBaseGuiForm
    Implements IAppleIntelligenceBackup

    ''' <summary>
    ''' Raised with the grid's row count after AddItemToDatagridview appends a row.
    ''' </summary>
    Public Event ItemCountChanged As ItemCountChangedHandler

    Private _downloadGrid As tbDataGridView

#Region "卸载相关代码"
    ''' <summary>
    ''' Gate for AddItemToDatagridview: while it is False, install events add no rows.
    ''' </summary>
    Dim beginUninstall As Boolean
    ''' <summary>
    ''' Its DeviceIdentifier is what OnInstallEventHandler compares incoming events against.
    ''' </summary>
    Dim m_iPhoneInstall As iPhoneInstallHelper
    ''' <summary>
    ''' Device that GetPlistValues uses to check for a file and download it.
    ''' </summary>
    Private AppBackUpdevice As Device.iPhoneDevice

    Private Sub _appgrid_VaildChangedEvent()
        Dim packageinfo As FileSharingPackageInfo
        ' Polls every 0.05 s until the handle exists, because Invoke needs a created handle;
        ' returning on IsDisposed stops the loop from spinning forever.
        Do While Not Me.IsHandleCreated
            If Me.IsDisposed Then Return ' a closed page gets no handle again
            Utility.WaitSeconds(0.05)
        Loop
        Try
            ' Re-enters itself on the UI thread and returns, so only the grid's own thread changes
            ' its cells.
            If Me.InvokeRequired Then
                Me.Invoke(New InvokeBandHandler(AddressOf _appgrid_VaildChangedEvent))
                Return
            End If
            ' Layout is suspended while each row's disk-usage and document cells are rewritten
            ' from the package in its Tag, then resumed once for all rows.
            _downloadGrid.SuspendLayout()
            For Each row As tbDataGridViewRow In _downloadGrid.Rows
                packageinfo = DirectCast(row.Cells(NameColumn.Name).Tag, FileSharingPackageInfo)
                row.Cells(DiskUsageColumn.Name).Value = packageinfo.AppDiskUsageDisplay
                row.Cells(DocumentUseColmn.Name).Value = packageinfo.AppDocomentDiskUsageDisplay
            Next
            _downloadGrid.ResumeLayout()
            _downloadGrid.ClearSelection()
            ' Repaints the disk-usage column; DoEvents then lets that repaint run before the
            ' method returns.
            _downloadGrid.InvalidateColumn(_downloadGrid.Columns(DiskUsageColumn.Name).Index)
            Application.DoEvents()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Compares getAppKey of the package with getAppKey of each row's Tag. It returns True with
    ''' LastIndex set to the first match, so a match in the third row gives 2. Otherwise it returns
    ''' False and leaves LastIndex unchanged.
    ''' </summary>
    Private Function GetCount(ByVal package As PackageInfo, ByRef LastIndex As Integer) As Boolean
        Dim Find As Boolean = False
        For Each row As DataGridViewRow In _downloadGrid.Rows
            If (getAppKey(package) = getAppKey(DirectCast(row.Cells(NameColumn.Name).Tag, FileSharingPackageInfo))) Then
                Find = True
                LastIndex = row.Index
                Exit For
            End If
        Next
        Return Find
    End Function

    ''' <summary>
    ''' Sets a row's cells for one backup state. Row is optional in the signature, but every handled
    ''' state reads cells from it, so callers must pass it. A state not listed here leaves the cells
    ''' as they are.
    ''' </summary>
    Private Sub SetCellBackup(ByVal cellState As BackupCellState, ByVal cell As tbDataGridViewButtonCell, Optional ByVal row As DataGridViewRow = Nothing, Optional ByVal Message As String = "")

        Select Case cellState
            Case BackupCellState.Waiting
                cell.Value = Language.GetString("Welmero.Backup.AppBackUp.BackupSunwait1")
                cell.Enabled = False
                cell.tbIsShowAlayse = True
                ' Waiting also switches the row's progress cell to its waiting display.
                Dim procss As tbDataGridViewProgressCell = DirectCast(row.Cells(ProgressColumn.Name), tbDataGridViewProgressCell)
                procss.tbIsWaiting = True

            Case BackupCellState.Running
                cell.Enabled = False
                cell.tbIsShowAlayse = True
                cell.Value = Language.GetString("Welmero.Backup.AppBackUp.BackupSun")
                ' While running, the backup column's button is disabled as well, and any earlier
                ' install-failed text is cleared.
                Dim backupCell As tbDataGridViewButtonCell = DirectCast(row.Cells(BacckupdColumnName), tbDataGridViewButtonCell)
                backupCell.Enabled = False
                backupCell.tbIsShowAlayse = True
                Dim InstallFailed As tbDataGridViewProgressCell = DirectCast(row.Cells(InstallfailedColumn.Name), tbDataGridViewProgressCell)
                InstallFailed.tbInstallFailedText = ""

            ' Deleted ends the waiting display, makes the action cell editable again, re-enables
            ' the backup button, and shows Message on the progress cell through SetProgressText.
            Case BackupCellState.Deleted
                Dim progress As tbDataGridViewProgressCell = DirectCast(row.Cells(ProgressColumn.Name), tbDataGridViewProgressCell)
                progress.tbIsWaiting = False
                cell.Value = Language.GetString("Welmero.Backup.AppBackUp.Backupdelete")
                cell.Enabled = True
                cell.ReadOnly = False
                SetProgressText(progress, Message)
                Dim backupCell As tbDataGridViewButtonCell = DirectCast(row.Cells(BacckupdColumnName), tbDataGridViewButtonCell)
                backupCell.Enabled = True
                backupCell.tbIsShowAlayse = False

            ' Succeeded locks the action cell as read-only and enables the encryption column's
            ' button.
            Case BackupCellState.Succeed
                Dim progress As tbDataGridViewProgressCell = DirectCast(row.Cells(ProgressColumn.Name), tbDataGridViewProgressCell)
                progress.tbIsWaiting = False
                cell.Value = Language.GetString("Welmero.Backup.AppBackUp.BackupSunwait11")
                cell.Enabled = False
                cell.ReadOnly = True
                Dim encryCell As tbDataGridViewButtonCell = DirectCast(row.Cells(EncryColumnName), tbDataGridViewButtonCell)
                encryCell.Enabled = True
                encryCell.tbIsShowAlayse = True
        End Select
    End Sub
#End Region

    ''' <summary>
    ''' Writes one row's backup column from its package's AppleId and Identifier, using the same
    ''' handle wait and Invoke pattern as _appgrid_VaildChangedEvent.
    ''' </summary>
    Private Sub SetRowOstatus(ByVal currentRow As tbDataGridViewRow)
        Dim packageinfo As FileSharingPackageInfo
        Do While Not Me.IsHandleCreated
            If Me.IsDisposed Then Return ' a closed page gets no handle again
            Utility.WaitSeconds(0.05)
        Loop
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New InvokeRowHandler(AddressOf SetRowOstatus), currentRow)
                Return
            End If
            packageinfo = DirectCast(currentRow.Cells(NameColumn.Name).Tag, FileSharingPackageInfo)
            currentRow.Cells(BacckupdColumnName).Value = packageinfo.AppleId & "" & packageinfo.Identifier
            Application.DoEvents()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Downloads a plist from the device to a temp file with a unique name, parses it, and copies
    ''' selected entries as strings into the result. When the file is missing or the download fails,
    ''' the dictionary comes back empty.
    ''' </summary>
    Private Function GetPlistValues(ByVal devicePath As String) As Dictionary(Of String, String)
        Dim result As New Dictionary(Of String, String)
        Dim tempFile As String
        Dim plistPath As String = AppBackUpdevice.GetDirectoryName(devicePath) & ""
        tempFile = Path.Combine(Folder.TempFolder, Guid.NewGuid().ToString(""))
        Dim dict As Dictionary(Of Object, Object)
        If AppBackUpdevice.Exists(plistPath) AndAlso AppBackUpdevice.DownFromPhone(plistPath, tempFile) Then
            dict = DirectCast(Device.CoreFoundation.ManagedPropertyListFromXMLData(tempFile), Dictionary(Of Object, Object))
            If dict.ContainsKey("") Then
                result.Add("", CStr(dict("")))
            End If
            If dict.ContainsKey("") Then
                result.Add("", CStr(dict("")))
            End If
        End If
        ' The temp file is deleted on every path, and a failed delete does not prevent the return.
        Try
            File.Delete(tempFile)
        Catch ex As Exception

        End Try
        Return result
    End Function

    ''' <summary>
    ''' Ignores events from helpers for other devices; only a Succeed state on this form's device
    ''' leads to a new row.
    ''' </summary>
    Private Sub OnInstallEventHandler(ByVal sender As Object, ByVal args As InstallArgs)
        Dim helper As iPhoneInstallHelper = CType(sender, iPhoneInstallHelper)
        If helper.DeviceIdentifier <> m_iPhoneInstall.DeviceIdentifier Then
            Return
        End If
        If args.InstallState = InstallState.Succeed Then
            AddItemToDatagridview(args.PackageInfo)
        End If
    End Sub

#Region "同步ICloud设置"

    ''' <summary>
    ''' Public entry point for install results; it does nothing until beginUninstall is True.
    ''' Otherwise it passes the package to ModifyAppForSync with 0, appends a row built from the
    ''' converted info with zero values, and raises ItemCountChanged.
    ''' </summary>
    Public Sub AddItemToDatagridview(ByVal package As PackageInfo)

        Dim copackageinfo As FileSharingPackageInfo

        If beginUninstall Then
            ModifyAppForSync(package, 0)
            copackageinfo = FileSharingInfoFromPackage(package)
            AddRowAndSetValue(copackageinfo, 0, 0)
            RaiseEvent ItemCountChanged(_downloadGrid.Rows.Count)
        End If
    End Sub

    ''' <summary>
    ''' Copies the PackageInfo fields one by one into a new FileSharingPackageInfo, which is the
    ''' object the grid rows hold in their Tag.
    ''' </summary>
    Private Function FileSharingInfoFromPackage(ByVal package As PackageInfo) As FileSharingPackageInfo

        Dim copackageinfo As FileSharingPackageInfo
        Dim newpackageinfo As FileSharingPackageInfo
        copackageinfo = New FileSharingPackageInfo
        newpackageinfo = copackageinfo
        newpackageinfo.Name = package.Name
        ' Version comes from getPrevsionVesrion rather than a direct copy of package.Version.
        newpackageinfo.Version = getPrevsionVesrion(package)
        newpackageinfo.Identifier = package.Identifier
        newpackageinfo.PackagePath = package.PackagePath
        newpackageinfo.AppIconUrl = package.AppIconUrl
        newpackageinfo.AppleId = package.AppleId
        newpackageinfo.ArtistName = package.ArtistName
        newpackageinfo.ArtistId = package.ArtistId
        newpackageinfo.Genre = package.Genre
        newpackageinfo.GenreId = package.GenreId
        newpackageinfo.DisplayName = package.DisplayName
        newpackageinfo.Price = package.Price
        newpackageinfo.FileSize = package.FileSize
        newpackageinfo.MinimumOSVersion = package.MinimumOSVersion
        newpackageinfo.PackageType = package.PackageType
        newpackageinfo.PinyinSort = package.PinyinSort
        newpackageinfo.UIDeviceFamily = package.UIDeviceFamily
        newpackageinfo.ShortVersion = package.ShortVersion
        newpackageinfo.ItemId = package.ItemId
        ' Clearing this second reference does not affect copackageinfo, which still points to the
        ' filled object that is returned.
        newpackageinfo = Nothing
        Return copackageinfo

    End Function

#End Region
End Class
End Namespace
