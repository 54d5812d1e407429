' Runs a music-folder import dialog that lists candidate folders in a grid where the user can
' remove or add them. Depending on the import status, the dialog either starts a folder search at
' once or opens on a guide page. Grid rows and the newFolders list are kept in step: each row's
' Tag holds its FolderInfo. A background worker scans a chosen folder for audio files, appends the
' result to newFolders, and its completion handler turns the last entry of that list into a row.
Imports System.ComponentModel
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class frmImportMusic
    Inherits tbBaseGuiForm

    Protected Overrides Sub SetInterface()
        CallBaseSetInterface(Me)
        Me.btnDel.tbText = Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220072))
        Me.btnAdd.tbText = Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220146))
        Me.lblState.Text = Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220206))
        Me.btnCancel.tbText = Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220288))
        Me.Text = Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220318))
        Me.btnNext.Text = Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220356))
        SetButtonText(GetRescanButton(Me), Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220396)))
        GetImportMusicLabel(Me).Text = Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220426))
        GetGuideDescriptionLabel(Me).Text = Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220510))
        Me.lblGuideDescription2.Text = Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220596))
        ' The finish button's text is set through a different path for ImportFolders than for
        ' other statuses, so both branches must stay in step when texts change.
        If Me.currentStatus = ImportFolderStatus.ImportFolders Then
            GetFinishButton(Me).Text = Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220684))
        Else
            Me.btnFinish.tbText = Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220706))
        End If
        GetCancelGuideButton(Me).Text = Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220772))
    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        ' Both lists must exist before the search or guide page starts, since the handlers below
        ' add to and remove from newFolders without null checks.
        Me.newFolders = New List(Of FolderInfo)
        Me.libraryFolders = New List(Of FolderInfo)
        SetLabelText(GetTitleLabel(Me), String.Empty)
        Me.btnFinish.Enabled = False
        Me.folderGrid = New tbDataGridView()
        InitGridOf(Me, Me.folderGrid, HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220828))
        If (Me.currentStatus = ImportFolderStatus.ImportFolders) Then
            Call Me.StartFolderSearch()
        Else
            Call Me.ShowPage(PanelShowPage.Guide)
        End If
    End Sub

    Public ReadOnly Property List As List(Of FolderInfo)
        Get
            ' Returns the live list rather than a copy, so callers see later grid deletions and
            ' worker additions.
            Return Me.newFolders
        End Get
    End Property

    Public ReadOnly Property CurrentList As List(Of FolderInfo)
        Get
            Return Me.libraryFolders
        End Get
    End Property

    Public Property ImportStatus As ImportFolderStatus
        Get
            Return Me.currentStatus
        End Get
        Set(value As ImportFolderStatus)
            Me.currentStatus = value
        End Set
    End Property

    ''' <summary>
    ''' Can be called from any thread. Off the UI thread it re-enters itself through Invoke,
    ''' wrapping the list in an object array.
    ''' </summary>
    Public Sub AddItem2GridView(ByRef lstInfo As List(Of FolderInfo))
        If Me.InvokeRequired Then
            Me.Invoke(New AddFolderRowsHandler(AddressOf AddItem2GridView), New Object() {lstInfo})
        Else
            ' Adopts the caller's list as the working list, so later deletions in btnDel_Click
            ' also remove entries from that same list object.
            Me.newFolders = lstInfo
            Me.folderGrid.SuspendLayout()
            Me.folderGrid.Rows.Clear()
            For Each fileobj As FolderInfo In lstInfo
                ' Folders with no songs stay in newFolders but get no row. For example, three
                ' folders holding 5, 0 and 2 songs give two rows.
                If (fileobj.SongList.Count <> 0) Then
                    Me.folderGrid.Rows.Insert(Me.folderGrid.Rows.Count, My.Resources.MusicImport_Folder, fileobj.MusicFolder, fileobj.Category, fileobj.SongList.Count)
                    Me.folderGrid.Rows.Item(Me.folderGrid.Rows.Count - 1).Tag = fileobj
                End If
            Next
            ResumeGridLayout(Me.folderGrid)
            Me.RefreshTitle()
            If (Me.currentStatus <> ImportFolderStatus.ImportFolders) Then
                Me.lblState.Visible = True
            Else
                GetStateLabel(Me).Visible = False
            End If
        End If
        SetEnabled(Me.btnFinish, True)
    End Sub

    Private Sub btnDel_Click(ByVal sender As Object, ByVal e As EventArgs)
        If (Me.folderGrid.SelectedRows.Count > 0) Then
            Dim itemList As List(Of DataGridViewRow) = New List(Of DataGridViewRow)
            Dim lstInfo As List(Of FolderInfo) = New List(Of FolderInfo)
            Dim selectedRow As DataGridViewRow
            For Each selectedRow In Me.folderGrid.SelectedRows
                ' The Tag set when the row was added is what links a row back to its FolderInfo,
                ' so removal from newFolders depends on it.
                Dim info As FolderInfo = selectedRow.Tag
                ' Selected rows are copied out first because removing rows while enumerating
                ' SelectedRows would change that collection during the loop.
                itemList.Add(selectedRow)
                lstInfo.Add(selectedRow.Tag)
            Next
            ResumeGridLayout(Me.folderGrid)
            Dim item As DataGridViewRow
            For Each item In itemList
                Me.folderGrid.Rows.Remove(item)
            Next
            RefreshGrid(Me.folderGrid)
            Dim folder As FolderInfo
            For Each folder In lstInfo
                Me.newFolders.Remove(folder)
            Next
        End If
        ' Runs even when nothing was selected.
        UpdateTitleOf(Me)
    End Sub

    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As EventArgs)
        Dim dialog As FolderBrowserDialog = New FolderBrowserDialog()
        If (dialog.ShowDialog = DialogResult.OK) Then
            Dim pkg As PluginMusicManager = CType(Me.hostApp.GetService(GetType(PluginMusicManager)), PluginMusicManager)
            ' A folder already in the list is rejected before any search starts, so the same path
            ' never gets two scans.
            If ToBoolean(ContainsFolderOf(Me, dialog.SelectedPath)) Then
                MessageBox.Show(Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220850)), Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220922)), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                ' This early return also skips the RefreshTitle call at the end of the handler.
                Return
            End If
            ' The search runs on the worker; the button state is switched here and restored in
            ' bgwSearch_RunWorkerCompleted.
            StartWorker(GetSearchWorker(Me), dialog.SelectedPath)
            UpdateButtonStatusOf(Me, True)
        End If
        Me.RefreshTitle()
    End Sub

    ''' <summary>
    ''' Runs on the worker thread and touches no controls. The chosen path arrives as e.Argument.
    ''' </summary>
    Private Sub bgwSearch_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Try
            Dim folder = New FolderInfo(Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220948)), CStr(e.Argument))
            ' Searches all subdirectories with four file patterns. If any subfolder throws, the
            ' whole folder is dropped and only logged.
            folder.SongList.AddRange(My.Computer.FileSystem.GetFiles(CStr(e.Argument), FileIO.SearchOption.SearchAllSubDirectories, New String() {HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(220988), HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(221002), HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(221016), HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(221030)}))
            Me.newFolders.Add(folder)
        Catch exception As Exception
            ' Swallowing the exception means the completion handler sees no error and must not
            ' assume a new entry was appended.
            Common.Log(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(221044) & exception.Message)
        End Try
    End Sub

    Private Sub bgwSearch_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        Dim info As FolderInfo
        If (Me.newFolders.Count > 0) Then
            ' Assumes the last entry is the one just scanned. If the scan failed, the last entry
            ' is an earlier folder. For example, with [A] and a failed scan of B, A is picked,
            ' ContainsFolder(A) is true, and no duplicate row is added.
            info = Me.newFolders.Item(Me.newFolders.Count - 1)
            Me.folderGrid.SuspendLayout()
            If ContainsFolder(info.MusicFolder) = False Then
                ' Unlike AddItem2GridView, this adds a row even when the folder has zero songs.
                Me.folderGrid.Rows.Insert(Me.folderGrid.Rows.Count, My.Resources.MusicImport_Folder, info.MusicFolder, info.Category, info.SongList.Count)
                Me.folderGrid.Rows.Item(Me.folderGrid.Rows.Count - 1).Tag = info
            End If
            Me.folderGrid.ResumeLayout()
        End If
        UpdateButtonStatusOf(Me, False)
    End Sub

    Private Sub btnFinish_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFinish.Click
        ' The event is raised before DialogResult is set, so subscribers run while the form is
        ' still open.
        RaiseEvent SaveNotShowGuidFormEventHandler()
        Me.DialogResult = DialogResult.OK
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        If (Me.currentStatus = ImportFolderStatus.ImportFirstTime) Then
            ' Only a first-time import asks for confirmation, with No as the default button. Other
            ' statuses cancel at once.
            If MessageBox.Show(Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(221082)), Me.Language.GetString(HMqGYD3dulHYlmEVsIU.FJHcGb3UHQqy90cQ9b8.dha(221162)), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then
                Me.CancelImport()
            End If
        Else
            Me.CancelImport()
        End If
    End Sub

    Private Sub OnCommandClick(ByVal sender As Object, ByVal e As EventArgs)
        StartMusicFolderSearch(Me)
    End Sub

End Class
End Namespace
