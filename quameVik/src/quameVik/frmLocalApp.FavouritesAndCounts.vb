' Handles the local-app form's favourites menu actions, the install-from-iTunes-folder button, the
' per-row install progress display and the sidebar counts. Grid rows carry a PackageInfo in their
' Tag. The favourite handlers gather the selected rows' packages, pass them to the SoftManageDB
' singleton, then recount. The install button either hands metadata files found in the saved
' iTunes folder to the background worker, or asks the user for a folder. DoInstallApp maps each
' InstallState event onto the matching row's progress cell. The count updaters turn a -1 argument
' into a real count and forward it to mFrmApp.
Imports System.ComponentModel
Imports System.IO
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmLocalApp
    Inherits frmDeviceBase

    ''' <summary>
    ''' Gives the handlers below the grid through one typed name, backed by mDgvApp.
    ''' </summary>
    Private ReadOnly Property tbdgvApp As tbDataGridViewEx
        Get
            Return mDgvApp
        End Get
    End Property

    Private Sub tsmiAddToFavourite_Click(sender As Object, e As EventArgs) Handles tsmiAddToFavourite.Click
        Dim packages As List(Of Welmero.CoreFoundation.PackageInfo) = Nothing
        ' The selection is copied into a list so it can be walked once for packages without
        ' depending on the live SelectedRows collection.
        Dim addPackages As List(Of DataGridViewRow) = New List(Of DataGridViewRow)(System.Linq.Enumerable.Cast(Of DataGridViewRow)(Me.tbdgvApp.SelectedRows))

        If addPackages Is Nothing Then Return
        ' With no selection the database is not touched and the count is not refreshed.
        If addPackages.Count = 0 Then Return

        packages = New List(Of Welmero.CoreFoundation.PackageInfo)()
        For Each row As DataGridViewRow In addPackages
            ' Each selected row's Tag must hold a PackageInfo, otherwise CType throws and the
            ' handler stops before anything is added.
            packages.Add(CType(row.Tag, Welmero.CoreFoundation.PackageInfo))
        Next

        If packages.Count > 0 Then
            Welmero.CoreFoundation.SoftManageDB.GetInstance().Add2Favourite(packages)
            packages.Clear()
            packages = Nothing
            ' Passing -1 makes UpdateFavouriteCount count the database's favourites again rather
            ' than add the selection size, so the shown count matches what the database holds
            ' after the add.
            Me.UpdateFavouriteCount(-1)
        End If
    End Sub

    ''' <summary>
    ''' Same gathering as the add handler, but it also hides the selected rows afterwards so they
    ''' leave the visible list.
    ''' </summary>
    Private Sub tsmiRemoveFromFavourite_Click(sender As Object, e As EventArgs)
        Dim packages As List(Of Welmero.CoreFoundation.PackageInfo) = Nothing
        Dim SelectPackages As List(Of DataGridViewRow) = New List(Of DataGridViewRow)(System.Linq.Enumerable.Cast(Of DataGridViewRow)(Me.tbdgvApp.SelectedRows))

        If SelectPackages Is Nothing Then Return
        If SelectPackages.Count = 0 Then Return

        packages = New List(Of Welmero.CoreFoundation.PackageInfo)()
        For Each row As DataGridViewRow In SelectPackages
            packages.Add(CType(row.Tag, Welmero.CoreFoundation.PackageInfo))
        Next

        If packages.Count > 0 Then
            Welmero.CoreFoundation.SoftManageDB.GetInstance().RemoveFromFavourite(packages)
            ' Recounts from the database, as in the add handler, so the count drops by however
            ' many entries were actually removed.
            Me.UpdateFavouriteCount(-1)
            packages.Clear()
            packages = Nothing
        End If

        ' Rows are hidden, not deleted, so they stay in the grid's Rows collection. Layout is
        ' suspended so hiding many rows triggers a single relayout.
        Me.tbdgvApp.SuspendLayout()
        For Each delRow As DataGridViewRow In SelectPackages
            delRow.Visible = False
        Next
        Me.tbdgvApp.ResumeLayout()
    End Sub

    Private Sub btnInstallFromiTunes_Click(sender As Object, e As EventArgs)
        Dim watchFolderExist As Boolean
        Dim watchFolder As String

        ' Controls are disabled first. Every path that returns without starting the worker
        ' re-enables them, except when a folder is picked in the dialog.
        Me.SetControlsEnableStatus(False)
        watchFolderExist = False
        watchFolder = IniSetting.GetiTunesFolder()

        ' If the saved folder setting is empty or the directory is gone, the search is skipped and
        ' the user is asked for a folder below.
        If watchFolder.Length > 0 AndAlso Directory.Exists(watchFolder) Then
            Try
                Dim files As New List(Of String)()
                ' Searches the folder and all subfolders for metadata files. Finding at least one
                ' marks the folder as usable.
                files.AddRange(My.Computer.FileSystem.GetFiles(watchFolder, FileIO.SearchOption.SearchAllSubDirectories, "iTunesMetadata.plist"))

                If files.Count > 0 Then
                    watchFolderExist = True

                    ' The worker is not restarted while busy (RunWorkerAsync would throw);
                    ' controls are re-enabled and the found files are dropped.
                    If Me.bgwAddFiles.IsBusy Then
                        Me.SetControlsEnableStatus(True)
                        Return
                    End If

                    ' The folder is saved again and checked for updates only when AddInstallFiles
                    ' reports at least one added file. The worker still runs on the found files
                    ' either way.
                    If Me.AddInstallFiles(watchFolder) > 0 Then
                        IniSetting.SetiTunesFolder(watchFolder)
                        Me.mPackageReader.CheckWatchFolderUpdate()
                    End If

                    Me.bgwAddFiles.RunWorkerAsync(files)
                    Me.RefreshView(RefreshMode.Default)
                End If
            Catch ex As Exception
                ' A failure after files were found re-enables controls, but watchFolderExist stays
                ' True, so the dialog below is skipped. A failure during the search leaves it
                ' False and falls through to the dialog.
                If watchFolderExist Then
                    Me.SetControlsEnableStatus(True)
                End If
            End Try
        End If

        ' Reached when the folder was empty, missing, had no metadata files or its search failed.
        If watchFolderExist Then Return

        Dim folder As String = ""
        ' A cancelled dialog restores the controls and ends the handler without refreshing.
        If Not Me.ShowFolderBrowserDialog(folder) Then
            Me.SetControlsEnableStatus(True)
            Return
        End If

        ' Only a non-empty folder is saved and checked for updates. The view is refreshed either
        ' way.
        If folder.Length > 0 Then
            IniSetting.SetiTunesFolder(folder)
            Me.mPackageReader.CheckWatchFolderUpdate()
        End If

        Me.RefreshView(RefreshMode.Default)
    End Sub

    Private Sub btnClear_Click(sender As Object, e As EventArgs)
        ' The view is refreshed only when ConfirmClear returns True.
        If Me.ConfirmClear() Then
            Me.RefreshView(RefreshMode.Default)
        End If
    End Sub

    Private Sub btnChooseITunesFolder_Click(sender As Object, e As EventArgs)
        Dim folder As String = ""
        ' The local folder value is not used here; the view refreshes only when the dialog reports
        ' success.
        If Me.ShowFolderBrowserDialog(folder) Then
            Me.RefreshView(RefreshMode.Default)
        End If
    End Sub

    Private Sub DoInstallApp(sender As Object, e As InstallArgs)
        Dim progressCell As tbDataGridViewProgressCellEx
        Dim tipText As String

        Try
            ' Events for packages with no row in the grid are ignored, including
            ' AllInstallCompleted, so the read button is re-enabled only when the event's package
            ' still has a row.
            Dim row As DataGridViewRow = Me.GetRowByIdentifier(e.PackageInfo.Identifier)
            If row Is Nothing Then Return

            ' Any failure here or below, such as a missing column or a cell of another type, is
            ' caught and dropped, leaving the row as it was.
            progressCell = CType(row.Cells("colProgress"), tbDataGridViewProgressCellEx)

            Select Case e.State
                Case InstallState.Nomal
                    Return

                Case InstallState.Waiting
                    progressCell.Enabled = True
                    progressCell.tbShowCancelButton = True
                    progressCell.tbProgressStyle = ProgressStyle.Text
                    progressCell.tbText = Language.GetString("TIP_WAIT_FOR_READY")
                    row.Cells("colInstallState").Value = "Waiting"

                    Me.SetControlsEnableStatus(False)

                Case InstallState.HaveNotInstall
                    progressCell.Enabled = False
                    progressCell.tbShowCancelButton = False
                    progressCell.tbProgressStyle = ProgressStyle.Text
                    progressCell.tbText = e.ErrorMsg
                    row.Cells("colInstallState").Value = ""

                Case InstallState.Transfering
                    progressCell.Enabled = True
                    progressCell.tbShowCancelButton = True
                    ' The bar shows e.TransferProgress. Only the read button is disabled during
                    ' transfer, not every control.
                    progressCell.tbProgressStyle = ProgressStyle.Progress
                    progressCell.tbProgressValue = e.TransferProgress
                    progressCell.tbText = Language.GetString("TIP_TRANSFERRING")

                    Me.SetReadButtonEnableStatus(False)

                Case InstallState.Installing
                    progressCell.Enabled = False
                    progressCell.tbShowCancelButton = False

                    ' InstallEventArgs must be an InstallApplicationEventArgs. Any other
                    ' InstallProgress value leaves the style and text from the previous state.
                    Select Case CType(e.InstallEventArgs, Welmero.Device.InstallApplicationEventArgs).InstallProgress
                        Case Welmero.Device.InstallapplicationProgress.PreparingInstallation, Welmero.Device.InstallapplicationProgress.WaitingForInstall
                            progressCell.tbProgressStyle = ProgressStyle.UnsureProgress
                            progressCell.tbText = Language.GetString("TIP_PREPARE_INSTALL")
                        Case Welmero.Device.InstallapplicationProgress.InstallingApplication
                            progressCell.tbProgressStyle = ProgressStyle.UnsureProgress
                            progressCell.tbText = Language.GetString("TIP_INSTALLING")
                    End Select

                    Me.SetControlsEnableStatus(False)

                Case InstallState.Succeed
                    progressCell.Enabled = True
                    progressCell.tbShowCancelButton = False
                    progressCell.tbProgressStyle = ProgressStyle.Text
                    progressCell.tbText = Language.GetString("TIP_APP_INSTALL_COMPLETE")

                    row.Cells("colInstallState").Value = ""
                    ' Marks the cell so a later CancelInstall event can report that the install
                    ' had already finished instead of that it was cancelled.
                    progressCell.Tag = "InstallSucceed"

                Case InstallState.UnSucceed
                    progressCell.Enabled = True
                    progressCell.tbShowCancelButton = False
                    progressCell.tbProgressStyle = ProgressStyle.Failed
                    progressCell.tbText = e.ErrorMsg

                    progressCell.tbTextFail = Language.GetString("TIP_INSTALL_FAILED")
                    ' When the error message already contains the localized failure phrase, tbText
                    ' is emptied so the phrase set in tbTextFail is not shown twice.
                    If progressCell.tbText.Contains(progressCell.tbTextFail) Then
                        progressCell.tbText = String.Empty
                    End If
                    row.Cells("colInstallState").Value = ""

                Case InstallState.CancelInstall
                    progressCell.Enabled = True
                    progressCell.tbShowCancelButton = False
                    progressCell.tbProgressStyle = ProgressStyle.OneButton

                    tipText = Language.GetString("TIP_USER_CANCELED")
                    ' CStr of an unset Tag gives an empty string, so a cell never marked by
                    ' Succeed shows the user-cancelled text.
                    If CStr(progressCell.Tag) = "InstallSucceed" Then
                        tipText = Language.GetString("TIP_INSTALL_ALREADY_COMPLETED")
                    End If
                    progressCell.tbText = tipText
                    row.Cells("colInstallState").Value = ""

                Case InstallState.AlreadyInstall
                    progressCell.Enabled = True
                    progressCell.tbShowCancelButton = False
                    progressCell.tbProgressStyle = ProgressStyle.OneButton
                    progressCell.tbText = Language.GetString("TIP_APP_ALREADY_INSTALLED")

                    row.Cells("colInstallState").Value = ""

                Case InstallState.AllInstallCompleted
                    Me.SetReadButtonEnableStatus(True)

                Case InstallState.AuthBegin
                    progressCell.Enabled = False
                    progressCell.tbShowCancelButton = False
                    progressCell.tbProgressStyle = ProgressStyle.Text
                    progressCell.tbText = Language.GetString("APP_REQUEST_AUTHED")

                    Me.SetControlsEnableStatus(False)
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub UpdateFavouriteCount(Optional count As Integer = -1)
        ' -1 is the "not known" marker. It makes the method count the favourite paths in the
        ' database itself, so 0 is still accepted as a real count.
        If count = -1 Then
            count = Welmero.CoreFoundation.SoftManageDB.GetInstance().GetAllFavouritePaths().Count
        End If

        Me.UpdateFunctionCount(Welmero.CoreFoundation.FunctionKey.FavouriteApp, count)

        ' The reload flag is raised when another view is current and cleared when the favourites
        ' view is current.
        If Me.FunctionMappingKey <> Welmero.CoreFoundation.FunctionKey.FavouriteApp Then
            Me.mFrmApp.mIsFavouriteNeedReload = True
        Else
            Me.mFrmApp.mIsFavouriteNeedReload = False
        End If
    End Sub

    Private Sub UpdateLocalAppCount(Optional count As Integer = -1)
        Dim packages As List(Of Welmero.CoreFoundation.PackageInfo)

        ' A -1 argument counts the packages returned by GetPackages(False).
        If count = -1 Then
            packages = Me.GetPackages(False)
            count = packages.Count
        End If

        Me.UpdateFunctionCount(Welmero.CoreFoundation.FunctionKey.LocalApp, count)
    End Sub

    Private Sub UpdateiTunesAppCount(Optional count As Integer = -1)
        Dim packages As List(Of Welmero.CoreFoundation.PackageInfo)

        ' Same -1 rule as UpdateLocalAppCount, but the result is stored under the iTunesApp key.
        If count = -1 Then
            packages = Me.GetPackages(False)
            count = packages.Count
        End If

        Me.UpdateFunctionCount(Welmero.CoreFoundation.FunctionKey.iTunesApp, count)
    End Sub

    Private Sub UpdateFunctionCount(key As Welmero.CoreFoundation.FunctionKey, count As Integer)
        ' Without an mFrmApp the count is dropped.
        If Me.mFrmApp IsNot Nothing Then
            Me.mFrmApp.UpdateFunctionCount(key, count)
        End If
    End Sub
End Class
End Namespace
