' Handles adding package files to the local app list, removing them, and refreshing each row's
' install status against the connected device. Adding starts from a file dialog or a recursive
' .ipa folder scan. The path list goes to a background worker that passes it to the package
' reader, and the add button is re-enabled when it finishes. Removing collects the selected rows'
' packages and asks the user to confirm. The rows and their dictionary entries are then dropped on
' the UI thread, and a background worker clears favourites and removes the packages. When the
' device app listing completes, each idle row gets a status text and tooltip from support checks
' and the installed version.
Imports System.ComponentModel
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmLocalApp
    Inherits frmDeviceBase

    ''' <summary>
    ''' The read-only properties below only alias form fields, or the reader returned by
    ''' ReaderOfProgram, so the code here can refer to them under these names.
    ''' </summary>
    Private ReadOnly Property mAppDataGridView As tbDataGridViewEx
        Get
            Return mDgvApp
        End Get
    End Property
    Private ReadOnly Property mDeviceFavourites As Dictionary(Of String, Object())
        Get
            Return mDictPackageRows
        End Get
    End Property
    Private ReadOnly Property mIPhoneHelper As iPhoneInstallHelper
        Get
            Return mInstallHelper
        End Get
    End Property
    Private ReadOnly Property mReader As ApplePackageReader
        Get
            Return ReaderOfProgram()
        End Get
    End Property

    ''' <summary>
    ''' Runs on the UI thread after the device app listing worker finishes. e.Result is cast to a
    ''' dictionary of the device's file-sharing package info, which is then passed to
    ''' GetInstallState.
    ''' </summary>
    Private Sub bgwGetDeviceApp_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwGetDeviceApp.RunWorkerCompleted

        Dim PackageInfos As Dictionary(Of String, FileSharingPackageInfo)

        Dim rows As List(Of tbDataGridViewRow)

        Dim progressCell As tbDataGridViewProgressCellEx

        Dim i As Integer

        Dim package As PackageInfo

        Dim style As ProgressStyle

        Dim status As String

        Dim value As String

        Dim installState As KeyValuePair(Of AppInstallState, String)

        PackageInfos = CType(e.Result, Dictionary(Of String, FileSharingPackageInfo))
        If mIPhoneHelper Is Nothing Then
            InitInstallHelper()
        End If

        ' The rows are copied into a list first, so the loop below works on a fixed snapshot
        ' rather than the live collection.
        rows = New List(Of tbDataGridViewRow)
        For Each row As tbDataGridViewRow In Me.mAppDataGridView.Rows
            rows.Add(row)
        Next

        ' Walks the rows from last to first. A row whose progress cell already has a style other
        ' than None is skipped, so a row that is showing progress keeps its state.
        For i = rows.Count - 1 To 0 Step -1

            progressCell = CType(rows.Item(i).Cells("Progress"), tbDataGridViewProgressCellEx)

            If progressCell.tbProgressStyle <> ProgressStyle.None Then
                Continue For
            End If

            package = CType(rows.Item(i).Tag, PackageInfo)
            status = ""
            value = ""
            style = ProgressStyle.Text

            ' If no device is connected, the whole handler exits, and this row and every earlier
            ' one keep their previous cell state.
            If mDevice Is Nothing Then
                Return
            End If

            ' Device support is checked before firmware support. Only a package that passes both
            ' gets an install-state lookup and the OneButton style; a failing one keeps the plain
            ' Text style.
            If Not IsDeviceSupported(package) Then
                status = Language.GetString("")

            ElseIf Not IsFirmwareSupported(package) Then
                status = Language.GetString("")

            Else
                installState = GetInstallState(package, PackageInfos)

                Select Case installState.Key
                    Case AppInstallState.Installed
                        status = Language.GetString("")
                        progressCell.Tag = ""

                    ' When a newer or older version is installed, installState.Value is formatted
                    ' into the tooltip, and the text color marks the case: gray for newer, green
                    ' for older.
                    Case AppInstallState.NewerInstalled
                        status = Language.GetString("")
                        progressCell.Tag = ""
                        value = String.Format(Language.GetString("") & "", installState.Value)
                        progressCell.tbForeColor = Color.Gray

                    Case AppInstallState.OlderInstalled
                        status = Language.GetString("")
                        progressCell.Tag = ""
                        value = String.Format(Language.GetString("") & "", installState.Value)
                        progressCell.tbForeColor = Color.Green

                    Case AppInstallState.NotInstalled
                        status = Language.GetString("")
                        progressCell.Tag = ""

                End Select

                style = ProgressStyle.OneButton

            End If

            ' Every processed cell is enabled and has its cancel button hidden, whatever state was
            ' chosen.
            progressCell.tbProgressStyle = style
            progressCell.tbText = status
            progressCell.Enabled = True
            progressCell.ToolTipText = value
            progressCell.tbShowCancelButton = False

        Next

    End Sub

    ''' <summary>
    ''' Returns True only when the user picked files and the add worker was idle and got started. If
    ''' the worker is busy, the selection is dropped and False is returned.
    ''' </summary>
    Private Function ShowAddFilesFromDisk() As Boolean

        Dim openFileDiag As OpenFileDialog

        Dim selected As Boolean

        Dim files As List(Of String)

        selected = False
        openFileDiag = New OpenFileDialog

        With openFileDiag
            .Filter = Language.GetString("ipa") & "(*.ipa)|*.ipa"
            .Multiselect = True
            .CheckPathExists = True
            .CheckFileExists = True
            .Title = Language.GetString("addapp")

            If .ShowDialog() = DialogResult.OK Then

                files = New List(Of String)
                For Each file As String In .FileNames
                    files.Add(file)
                Next

                If bgwAddFiles.IsBusy Then
                    Return selected
                End If

                bgwAddFiles.RunWorkerAsync(files)
                selected = True

            End If
        End With

        Return selected

    End Function

    ''' <summary>
    ''' The ByRef folder is overwritten only when the dialog is confirmed, so a path passed in by
    ''' the caller is still used on cancel. An empty path returns False before any scan.
    ''' </summary>
    Private Function ShowAddFilesFromiTunes(Optional ByRef iTunesFolder As String = "") As Boolean

        Dim selected As Boolean

        Dim files As List(Of String)

        Dim fileDiag As FolderBrowserDialog

        selected = False
        fileDiag = New FolderBrowserDialog

        fileDiag.Description = Language.GetString("beginaddfromitunes")
        fileDiag.ShowNewFolderButton = True

        If fileDiag.ShowDialog() = DialogResult.OK Then
            iTunesFolder = fileDiag.SelectedPath
        End If

        If iTunesFolder.Length <= 0 Then
            Return selected
        End If

        If IO.Directory.Exists(iTunesFolder) Then

            files = New List(Of String)
            ' Collects .ipa files from the folder and all its subfolders. A folder with none still
            ' starts the worker, with an empty list.
            files.AddRange(My.Computer.FileSystem.GetFiles(iTunesFolder, FileIO.SearchOption.SearchAllSubDirectories, "*.ipa"))

            If bgwAddFiles.IsBusy Then
                Return selected
            End If

            bgwAddFiles.RunWorkerAsync(files)
            selected = True

        End If

        Return selected

    End Function

    ''' <summary>
    ''' Runs on the worker thread, and e.Result becomes the Boolean that RunWorkerCompleted tests.
    ''' </summary>
    Private Sub bgwAddFiles_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwAddFiles.DoWork

        Dim files As List(Of String)

        ' Defaults to True. The iTunes check and an exception caught below set False.
        e.Result = True

        Try

            If Not Common.CheckiTunesInstall() Then
                tbMessageBox.Show("", "", MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                e.Result = False
                Return
            End If

            ' The add button stays disabled until RunWorkerCompleted re-enables it.
            SetAddButtonEnabled(False)

            files = CType(e.Argument, List(Of String))
            mReader.AddPackage(files)
            ' The list is cleared after AddPackage returns, which empties the same list object the
            ' caller passed in.
            files.Clear()

        Catch exception As Exception
            Common.LogException(exception.ToString())
            e.Result = False

        End Try

    End Sub

    Private Sub bgwAddFiles_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles bgwAddFiles.RunWorkerCompleted

        ' The add button is re-enabled on both outcomes. Only a False result sets the load state
        ' to Failed, and only success flags the old app list for reload.
        If CBool(Not e.Result) Then
            SetAddButtonEnabled(True)
            SetLoadState(LoadState.Failed)
            Return
        End If

        SetAddButtonEnabled(True)
        mFrmApp.mIsOldAppNeedReload = True

    End Sub

    ''' <summary>
    ''' e.Argument is the two-element array built by RemoveFile: index 0 holds the package list and
    ''' index 1 the reader action. Exceptions are logged and not rethrown.
    ''' </summary>
    Private Sub bgwDeleteFiles_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgwDeleteFiles.DoWork

        Dim action As IApplePackageReader.Action

        Dim removeFrom As List(Of PackageInfo)

        Try

            removeFrom = CType(e.Argument(0), List(Of PackageInfo))

            ' In favourites mode, each package is first unmarked on the app form and then removed
            ' from the database, before the reader removes it.
            If FunctionMappingKey = FunctionKey.Favourite Then

                For Each pack As PackageInfo In removeFrom
                    mFrmApp.SetFavourite(pack, False)
                Next

                SoftManageDB.GetInstance().RemoveFromFavourite(removeFrom)

            End If

            action = CType(e.Argument(1), IApplePackageReader.Action)
            mReader.RemovePackage(removeFrom, action)

            removeFrom.Clear()

        Catch exception As Exception
            Common.LogException(exception.ToString())

        End Try

    End Sub

    ''' <summary>
    ''' Checks the selection and asks for confirmation, then updates the grid synchronously and
    ''' hands the actual removal to the delete worker.
    ''' </summary>
    Private Sub RemoveFile()

        Dim action As IApplePackageReader.Action

        If Me.mAppDataGridView Is Nothing OrElse Me.mAppDataGridView.SelectedRows.Count = 0 Then
            tbMessageBox.Show(mApplication, Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return
        End If

        ' While a delete is still running, this call returns without doing anything.
        If bgwDeleteFiles.IsBusy Then
            Return
        End If

        Dim rows As New List(Of tbDataGridViewRow)

        Dim removeFrom As New List(Of PackageInfo)

        Dim pack As PackageInfo

        For Each row As tbDataGridViewRow In Me.mAppDataGridView.SelectedRows
            pack = CType(row.Tag, PackageInfo)
            removeFrom.Add(pack)
            rows.Add(row)
        Next

        Dim ignorelCheck As Boolean = False

        Dim msg As String = ""

        If rows.Count = 1 Then
            msg = String.Format(Language.GetString("cleanappconfirm"), removeFrom(0).Name)
        Else
            ' For several rows, the message names the first package and gives the total count.
            msg = String.Format(Language.GetString("cleanmultiappsconfirm"), removeFrom(0).Name, removeFrom.Count, Language.GetString("multiappsinstall"))
        End If

        ' ignorelCheck is passed by reference and holds the dialog's check box state after it
        ' closes. Button2 makes Cancel the default button.
        If tbMessageBox.Show(mApplication, msg, Language.GetString("cleanappdialogtitle"), MessageBoxButtons.OKCancel, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button2, Language.GetString("dontshowagain"), ignorelCheck, True) <> DialogResult.OK Then
            Return
        End If

        Me.SetControlsEnabled(False)

        ' The check box chooses the action: checked gives DELETE_FILE, unchecked gives
        ' NOTIFY_FAVOURITES_CHANGED.
        action = IApplePackageReader.Action.NOTIFY_FAVOURITES_CHANGED
        If ignorelCheck Then
            action = IApplePackageReader.Action.DELETE_FILE
        End If

        ' Layout is suspended while the rows are removed one at a time, and the selection is
        ' cleared before layout resumes.
        Me.mAppDataGridView.SuspendLayout()

        For Each row As tbDataGridViewRow In rows
            Me.mAppDataGridView.Rows.Remove(row)
        Next
        rows.Clear()

        Me.mAppDataGridView.ClearSelection()
        Me.mAppDataGridView.ResumeLayout()

        ' Entries keyed by each package's path are also dropped from the shared dictionary, so it
        ' stays in line with the grid.
        For Each pack In removeFrom
            If Me.mDeviceFavourites.ContainsKey(pack.PackagePath) Then
                Me.mDeviceFavourites.Remove(pack.PackagePath)
            End If
        Next

        ' The controls disabled above are not re-enabled anywhere in this method.
        bgwDeleteFiles.RunWorkerAsync(New Object() {removeFrom, action})
        ShowDeleting(True)

    End Sub

End Class
End Namespace
