' Finds installed apps that have no matching local backup, then schedules their backup as this
' form's intelligent-backup implementation. CheckSoft2Backup reads every grid row, gets locally
' stored packages from the package reader service, and compares them by identifier and version. If
' the reader has not loaded yet, it starts a load and resumes from the completion event. Progress
' and results reach listeners through UpdateStatus, posted to the caller's synchronization
' context. IntelligenceBackup then attaches backup settings to the matching rows and selects them,
' while backupRunning, exposed as IsBackuping, gates each stage.
Imports System.ComponentModel
Imports System.IO
Imports System.Threading

Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class iPhoneUnInstallForm
    Inherits Welmero.Components.tbBaseGuiForm
    Implements Welmero.Components.IAppleIntelligenceBackup

    ''' <summary>
    ''' Each row's name cell Tag holds the package info that the comparison and backup steps cast
    ''' and read.
    ''' </summary>
    Private appGrid As tbDataGridView

#Region "附属窗体"

    ''' <summary>
    ''' Its all-records checkbox decides which backup file name is built for each package.
    ''' </summary>
    Private advanceBackupForm As iPhoneSoftAdvanceBackupForm

#End Region

#Region "属性"

    '标识窗体是否已加载完毕
    Private isFormLoaded As Boolean

    Private backupRunning As Boolean

    ''' <summary>
    ''' Used as a service locator to obtain the package reader.
    ''' </summary>
    Private mainApp As Components.IApplication

    Public Event UpdateStatusEvent As IAppleIntelligenceBackup.UpdateStatusEventHandler Implements IAppleIntelligenceBackup.UpdateStatus

    ''' <summary>
    ''' Can run twice per pass: the first call may find the reader unloaded and return early, and
    ''' the reload-completed handler calls it again once local packages exist.
    ''' </summary>
    Public Sub CheckSoft2Backup() Implements IAppleIntelligenceBackup.CheckSoft2Backup

        ' Leaves the flag set; the later checks re-read it so that clearing IsBackuping between
        ' steps stops the pass.
        If Not Me.IsBackuping Then
            Me.IsBackuping = True
        End If

        Dim parent As tbBaseGuiForm = CType(Me.ParentForm, tbBaseGuiForm)

        If Not parent Is Nothing Then

            If Not parent.Visible Then
                DoActivatedThenBackupApps(parent)
            End If

        End If

        If Not Me.Visible Then
            Me.Show()
        End If

        ' Nothing here means the form has not finished loading, so the pass stops without sending
        ' any status.
        Dim lstInstalledPackages As List(Of Components.tbDataGridViewRow) = GetSelectedItems()

        If lstInstalledPackages Is Nothing Then
            Exit Sub
        End If

        If Not Me.IsBackuping Then
            Exit Sub
        End If

        ' No rows means nothing to back up, so listeners get Finished at once.
        If lstInstalledPackages.Count = 0 Then
            RaiseUpdateStatus(New IntelligenceBackupEventArgs("", 0, IntelligenceBackupStatus.Finished))
            Exit Sub
        Else
            '开始资料库备份，需要改变button的状态
            RaiseUpdateStatus(New IntelligenceBackupEventArgs("", 1, IntelligenceBackupStatus.StartBackup))
        End If

        ' Nothing here means a reader load has just been started, and the completion handler will
        ' resume this method.
        Dim lstLocalPackages As List(Of PackageInfo) = GetLocalPackageInfo()
        If lstLocalPackages Is Nothing Then
            Exit Sub
        End If

        If Not Me.IsBackuping Then
            Exit Sub
        End If

        RaiseUpdateStatus(New IntelligenceBackupEventArgs("", 1, IntelligenceBackupStatus.BackingUp))

        ' Only packages with no local copy of the same identifier and version are kept.
        Dim newInstalledPackages As List(Of FileSharingPackageInfo) = LoadLocalPackages(lstInstalledPackages, lstLocalPackages)

        Dim args As New IntelligenceBackupEventArgs("", 1, IntelligenceBackupStatus.BackupSuccess)

        args.BackupList = newInstalledPackages

        RaiseUpdateStatus(args)

    End Sub

    ''' <summary>
    ''' Receives the list that listeners got with BackupSuccess.
    ''' </summary>
    Public Sub IntelligenceBackup(ByVal lstBackup As System.Collections.Generic.List(Of FileSharingPackageInfo)) Implements IAppleIntelligenceBackup.IntelligenceBackup

        DoIntelligenceBackup(lstBackup)


    End Sub


#End Region

#Region "隐藏方法"

    '获取全部的iPhoneApps数据列表
    Private Function GetSelectedItems() As List(Of tbDataGridViewRow)

        Dim selectedList As List(Of tbDataGridViewRow) = Nothing

        ' Stays Nothing when the form is not loaded, which callers treat as not ready rather than
        ' as an empty grid.
        If isFormLoaded Then

            selectedList = GetSelectedItemsByDataGrid()

        End If

        Return selectedList

    End Function


    ''' <summary>
    ''' 获取DataGrid中全部的软件行
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetSelectedItemsByDataGrid() As List(Of tbDataGridViewRow)

        Dim lstPackage As New List(Of tbDataGridViewRow)

        If isFormLoaded Then

            ' Takes every row, whether or not it is selected.
            For i As Integer = 0 To Me.appGrid.Rows.Count - 1

                lstPackage.Add(CType(Me.appGrid.Rows(i), tbDataGridViewRow))

            Next

        End If

        Return lstPackage

    End Function


    Private Sub CheckSoft()

        If Me.backupRunning Then

            CheckSoft2Backup()

        Else

            Exit Sub

        End If

    End Sub

    ''' <summary>
    '''  获取本地存储的程序信息，包括专有和通用信息
    ''' </summary>
    ''' <remarks></remarks>
    Private Function GetLocalPackageInfo() As List(Of PackageInfo)

        Dim lstPackageInfo As List(Of PackageInfo) = Nothing

        ' The service is requested by interface and cast to the concrete reader class.
        Dim reader As quameVik.ApplePackageReader = CType(Me.mainApp.GetService(GetType(IApplePackageReader)), quameVik.ApplePackageReader)

        ' Removing before adding keeps one subscription per handler however often this runs, so
        ' each reader event reaches this form once.
        RemoveHandler reader.PackageReload, New Components.IApplePackageReader.PackageReloadEventHandler(AddressOf reader_PackageReloadEvent)

        AddHandler reader.PackageReload, New Components.IApplePackageReader.PackageReloadEventHandler(AddressOf reader_PackageReloadEvent)

        RemoveHandler reader.PackageReloadCompleted, New Components.IApplePackageReader.PackageReloadCompletedEventHandler(AddressOf reader_PackageReloadCompletedEvent)

        AddHandler reader.PackageReloadCompleted, New Components.IApplePackageReader.PackageReloadCompletedEventHandler(AddressOf reader_PackageReloadCompletedEvent)


        If reader.HadLoad Then

            lstPackageInfo = reader.Packages(False)

        Else

            ' Leaves the result Nothing after starting a load tagged with this form's name, so the
            ' completion handler can recognise its own request.
            reader.Load(Me.Name, True)

        End If

        Return lstPackageInfo

    End Function

    Private Sub reader_PackageReloadEvent(ByVal sender As PackageInfo, ByVal Current As Integer, ByVal Total As Integer, ByVal Message As String)

        If Me.backupRunning Then

            ' VB's / converts both integers to Double, so item 3 of 12 reports 0.25.
            RaiseUpdateStatus(New IntelligenceBackupEventArgs("", Current / Total, IntelligenceBackupStatus.BackingUp))

        End If

    End Sub

    Private Sub reader_PackageReloadCompletedEvent(ByVal lstPackage As List(Of PackageInfo), ByVal reader As String)

        ' Ignores completed loads requested by other callers; the name match ignores case.
        If String.Compare(reader, Me.Name, True) <> 0 Then

            Return

        End If

        If Me.backupRunning Then

            CheckSoft2Backup()

        End If

    End Sub

    Private Function LoadLocalPackages(ByVal lstInstalledPackages As List(Of tbDataGridViewRow), ByVal lstLocalPackages As List(Of PackageInfo)) As List(Of FileSharingPackageInfo)

        Dim lstToBackups As List(Of FileSharingPackageInfo) = New List(Of FileSharingPackageInfo)

        Try

            ' Walks the rows from last to first, so the result lists packages in reverse grid
            ' order.
            For i As Integer = lstInstalledPackages.Count - 1 To 0 Step -1

                Dim aInstallPackage As FileSharingPackageInfo = CType(lstInstalledPackages(i).Cells(c_colName).Tag, FileSharingPackageInfo)

                Dim bIsExistsPackage As Boolean = False

                For Each aLocalPackage As PackageInfo In lstLocalPackages

                    ' Both fields compare case-insensitively. An installed com.a 1.0 is skipped
                    ' when a local 1.0 exists, but stays in the list if only a local 0.9 exists.
                    If String.Compare(aInstallPackage.Identifier, aLocalPackage.Identifier, True) = 0 AndAlso String.Compare(aInstallPackage.Version, aLocalPackage.Version, True) = 0 Then
                        bIsExistsPackage = True
                        Exit For
                    End If

                Next

                If Not bIsExistsPackage Then
                    lstToBackups.Add(aInstallPackage)
                End If

            Next

        Catch ex As Exception
        End Try

        ' Any exception above is swallowed, so the list holds whatever was collected before the
        ' failure.
        Return lstToBackups

    End Function

    Private Sub DoIntelligenceBackup(ByVal lstSoft As List(Of FileSharingPackageInfo))

        Dim backupCount As Integer = lstSoft.Count

        If backupCount > 0 Then

            Dim needDownload As New List(Of DataGridViewRow)

            '获取实际的需要下载的文件
            For Each packageInfo As FileSharingPackageInfo In lstSoft

                Dim lstRowIndex As Integer = -1
                ' Drops packages that have no grid row or whose row does not need a backup.
                If HasExistInstalledPackages(packageInfo, lstRowIndex) Then

                    Dim installedRow As DataGridViewRow = Me.appGrid.Rows(lstRowIndex)

                    If NeedIntelligenceBackup(installedRow) Then

                        '只添加不存在的备份软件到需备份列表
                        needDownload.Add(installedRow)

                    End If
                End If

            Next

            If needDownload.Count > 0 Then

                ' Prefers the configured download folder and falls back to the default one when
                ' the setting is empty or the folder is missing. Both paths are lower-cased.
                Dim backupPath As String = IniSettingCommon.GetDownloadSoftFolder().ToLower()

                If backupPath.Length = 0 OrElse Not Directory.Exists(backupPath) Then
                    backupPath = Folder.DownloadFolder.ToLower()
                End If

                ' Creation failures are ignored, and the path is still used for the settings
                ' below.
                Try

                    If Not Directory.Exists(backupPath) Then
                        Directory.CreateDirectory(backupPath)
                    End If

                Catch ex As Exception
                End Try

                For Each gridRow As DataGridViewRow In needDownload

                    Dim localPackage As PackageInfo = CType(gridRow.Cells(c_colName).Tag, PackageInfo)

                    ' Stores in the backup cell's Tag the target path, made from the folder and
                    ' the file name chosen by the all-records checkbox, plus fixed flags.
                    gridRow.Cells(c_colBackup).Tag = New BackupSettings(Path.Combine(backupPath, CStr(Me.GetBackupFilename(localPackage, advanceBackupForm.ckbBackAllRecord.Checked))), True, True, False, False)

                Next

                SelectRows(needDownload)

            End If
        End If

    End Sub

#End Region

#Region "触发事件"

    Private Sub RaiseUpdateStatus(ByVal e As IntelligenceBackupEventArgs)

        ' The operation captures the current synchronization context. When called on the UI
        ' thread, handlers run there later, after this call returns; with no context, they run on
        ' a pool thread.
        Dim aoper As AsyncOperation = AsyncOperationManager.CreateOperation(Nothing)

        ' Posting the completion also ends the operation, so each status update creates a new one.
        aoper.PostOperationCompleted(New SendOrPostCallback(AddressOf ThreadMethod), e)

    End Sub

    Private Sub ThreadMethod(ByVal backupArgs As Object)

        RaiseEvent UpdateStatusEvent(Me, CType(backupArgs, IntelligenceBackupEventArgs))

    End Sub

#End Region

    ''' <summary>
    ''' Setting it to False stops CheckSoft2Backup at its next check and makes the reader callbacks
    ''' ignore progress and completion.
    ''' </summary>
    Public Property IsBackuping() As Boolean Implements IAppleIntelligenceBackup.IsBackuping
        Get
            Return backupRunning
        End Get
        Set(ByVal value As Boolean)
            backupRunning = value
        End Set
    End Property

End Class
End Namespace
