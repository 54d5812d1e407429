' Builds the list of music folders offered for import and shows it in a grid. A background worker
' gathers folders from the database, from a disk search, or from both, depending on _Status. It
' merges them into _NewFolderInfoList, which the grid, the title count and closing all share.
' bgwSearchMusicFolderStartRunWork puts the form into its busy state before starting the worker,
' and the completion handler fills the grid and restores the buttons. Grid rows carry FolderInfo
' tags, which IsContainsFolder uses to find and select an existing folder.
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports System.ComponentModel

Namespace Welmero.AppUnion
Partial Public Class frmImportMusic
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' 新路径数据集合
    ''' </summary>
    Private _NewFolderInfoList As List(Of FolderInfo)
    ''' <summary>
    ''' 数据库已有数据集合
    ''' </summary>
    Private _DBFolderInfoList As List(Of FolderInfo)
    ''' <summary>
    ''' 用于显示新选择的文件夹
    ''' </summary>
    Private DvgView As Components.tbDataGridView
    ''' <summary>
    ''' Chooses the sources the search reads. ImportFolders uses the database only, ImportFirstTime
    ''' uses the disk search only, and ReScanFolders uses both.
    ''' </summary>
    Private _Status As ImportFolderStatus
    Private _MusicManager As IPluginMusicManager

    Private Sub bgwSearchMusicFolder_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try
            ' Both lists are emptied first so that a repeated search does not add to results left
            ' from an earlier run.
            _NewFolderInfoList.Clear()
            _DBFolderInfoList.Clear()
            If _Status = ImportFolderStatus.ImportFolders OrElse _Status = ImportFolderStatus.ReScanFolders Then
                If _MusicManager IsNot Nothing Then
                    ' The database list replaces the cleared one. Only folders that still hold at
                    ' least one song go into the result.
                    _DBFolderInfoList = _MusicManager.GetDBMusicFolderInfoList()
                    For Each FolderInfo As FolderInfo In _DBFolderInfoList
                        If FolderInfo.SongList.Count > 0 Then
                            _NewFolderInfoList.Add(FolderInfo)
                        End If
                    Next
                End If
            End If
            Dim _list As List(Of FolderInfo) = New List(Of FolderInfo)
            If _Status = ImportFolderStatus.ImportFirstTime OrElse _Status = ImportFolderStatus.ReScanFolders Then
                Dim _search As MusicSearch = New MusicSearch
                _list = _search.GetMusicFolderInfoList()
                Call _search.CheckFolderInfoIsUserDefine(_list)
            End If
            ' Database folders are added first, so when a scanned folder has the same MusicFolder
            ' string, the database entry is kept and the scanned one is dropped. For example,
            ' database C:\Music plus scanned C:\Music and D:\Songs gives C:\Music from the
            ' database, then D:\Songs.
            For Each folder As FolderInfo In _list
                Dim _containsFolder As Boolean = False
                For Each _info As FolderInfo In _NewFolderInfoList
                    If _info.MusicFolder = folder.MusicFolder Then
                        _containsFolder = True
                        Exit For
                    End If
                Next
                If _containsFolder = False Then
                    _NewFolderInfoList.Add(folder)
                End If
            Next
        Catch ex As Exception
            ' The exception is only logged, so the completion handler still shows whatever folders
            ' were gathered before the failure.
            Common.Log("Import Music " & ex.ToString)
        End Try
    End Sub

    Private Sub bgwSearchMusicFolder_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' A cancelled run leaves the grid and buttons as they are. Otherwise the merged list is
        ' shown and the form leaves its busy state.
        If Not e.Cancelled Then
            Call AddItem2GridView(_NewFolderInfoList)
            Call UpdateButtonStatus(False)
        End If
    End Sub

    Private Sub btnResaCnMusic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResacn.Click
        Call ShowPanel(PanelShowPage.Guide)
        ' Setting ReScanFolders here makes the next search merge database folders with a fresh
        ' disk search.
        _Status = ImportFolderStatus.ReScanFolders
        lblTitle.Visible = True
        lblTitle.Text = Language.GetString(CoreFoundation.Language.ResacnFolderTitle)
    End Sub

    ''' <summary>
    ''' 获取提示信息
    ''' </summary>
    Friend Function GetTitle(ByVal message As String) As String
        Dim _title As String = String.Empty
        ' Markers are checked in order and the first one found in the message picks the localized
        ' title.
        If message.IndexOf(CoreFoundation.tbNotificationInfo.NoMusicFolder) >= 0 Then
            _title = Language.GetString(CoreFoundation.Language.NoFolder)
        ElseIf message.IndexOf(CoreFoundation.tbNotificationInfo.NoMusic) >= 0 Then
            _title = Language.GetString("NoMusic")
        ElseIf message.IndexOf("") >= 0 Then
            _title = Language.GetString("")
        ElseIf message.IndexOf("") >= 0 Then
            _title = Language.GetString("")
        ElseIf message.IndexOf("") >= 0 Then
            _title = Language.GetString("")
        ElseIf message.IndexOf("") >= 0 Then
            _title = Language.GetString("")
        End If
        Return _title
    End Function

    Private Sub ShowPanel(ByVal e As PanelShowPage)
        ' Only Guide and Import are handled, so any other page value hides both panels.
        pnlGuide.Visible = IIf(e = PanelShowPage.Guide, True, False)
        pnlImport.Visible = IIf(e = PanelShowPage.Import, True, False)
    End Sub

    ''' <summary>
    ''' True means a search is running: the state label is shown, the close, add, delete and cancel
    ''' buttons are disabled, and the rescan button is hidden. False reverses all of these.
    ''' </summary>
    Private Sub UpdateButtonStatus(ByVal e As Boolean)
        Me.lblState.Visible = e
        Me.btn_close.Enabled = Not e
        Me.btnAdd.Enabled = Not e
        Me.btnDel.Enabled = Not e
        Me.btnCancel.Enabled = Not e
        Me.btnResacn.Visible = Not e
    End Sub

    Private Sub UpdateTitle()
        Dim _count As Integer = 0
        For Each _info As FolderInfo In _NewFolderInfoList
            _count = _count + _info.SongList.Count
        Next
        ' The folder count comes from the grid rows and the song count from the list. For example,
        ' two rows whose folders hold 5 and 7 songs give 2 and 12.
        lblTitle.Text = String.Format(Language("ChooseMusicFoldersTitle"), DvgView.Rows.Count, _count)
    End Sub

    Private Sub CloseWithoutImport()
        ' The event is raised before the list is cleared and the dialog closes with Cancel, so
        ' nothing is handed back for import.
        RaiseEvent SaveNotShowGuidFormEventHandler()
        _NewFolderInfoList.Clear()
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub bgwSearchMusicFolderStartRunWork()
        Try
            ' CancelAsync only requests cancellation. If the worker is still busy when
            ' RunWorkerAsync is called, that call throws and the empty catch swallows it, so no
            ' new search starts.
            If bgwSearchMusicFolder.IsBusy Then
                bgwSearchMusicFolder.CancelAsync()
            End If
        Catch ex As Exception

        End Try
        ' The busy state and import panel are shown before the worker starts, and the completion
        ' handler undoes the busy state.
        UpdateButtonStatus(True)
        ShowPanel(PanelShowPage.Import)
        Try
            bgwSearchMusicFolder.RunWorkerAsync()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' 开始扫描之前需要初始化显示组件
    ''' </summary>
    Private Sub InitDataGrid(ByVal e As tbDataGridView, ByVal emptyMessage As String)
        Dim dgView As tbDataGridView
        dgView = e
        Call dgView.SetGridCommonStyle()
        dgView.EmptyTextString = emptyMessage
        dgView.ScrollBars = ScrollBars.Vertical
        dgView.RowTemplate.Height = 27
        dgView.AllowDrop = True
        dgView.MultiSelect = False
        ' Column names are "clm" joined with the ColumnIndex value, which is how IsContainsFolder
        ' finds the path cell later.
        dgView.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.btn, "clm" & ColumnIndex.btnDel, "", 20, True, False, DataGridViewContentAlignment.MiddleCenter, False, DataGridViewTriState.False, SortOrder.None, Nothing))
        dgView.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.str, "clm" & ColumnIndex.strPatch, Language.GetString("MusicLocation"), 250, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
        dgView.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.str, "clm" & ColumnIndex.strMusicCount, Language.GetString("Music"), 140, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))
        dgView.Columns.Add(tbDataGridViewHelper.CreateDataGridColumn(DataType.str, "clm" & ColumnIndex.strMusicFolderSize, Language("MusicFolderSize"), 140, True, False, DataGridViewContentAlignment.MiddleLeft, True, DataGridViewTriState.NotSet, SortOrder.None, Nothing))

        ' Removing the handler before adding it keeps a single subscription if the same grid is
        ' initialized more than once.
        RemoveHandler e.SelectionChanged, AddressOf SelectChanged
        AddHandler e.SelectionChanged, AddressOf SelectChanged
        pnlGrid.Controls.Add(e)
        dgView.ResumeLayout()
        dgView = Nothing
    End Sub

    Private Sub SelectChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' Delete is enabled only while a row is selected.
        If DvgView IsNot Nothing AndAlso DvgView.SelectedRows.Count > 0 Then
            btnDel.Enabled = True
        Else
            btnDel.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' 判断打开文件夹是否存在
    ''' </summary>
    Private Function IsContainsFolder(ByVal e As String)
        ' Returns True after selecting the first row whose folder matches, and False if no row
        ' matches.
        Dim _is As Boolean = False
        For Each ROW As DataGridViewRow In DvgView.Rows
            If ROW.Tag IsNot Nothing AndAlso TypeOf ROW.Tag Is FolderInfo Then
                Dim _info As FolderInfo = DirectCast(ROW.Tag, FolderInfo)
                ' The comparison is case-insensitive; rows without a FolderInfo tag fall back to the
                ' path cell text.
                If String.Compare(_info.MusicFolder, e, True) <> 0 Then
                    Continue For
                End If
                _is = True
                SelectFolder(ROW)
                Exit For
            End If
            If ROW.Cells("clm" & ColumnIndex.strPatch).Value = e Then
                _is = True
                SelectedFolder(ROW)
                Exit For
            End If
        Next
        Return _is
    End Function

    ''' <summary>
    ''' Clears every selected row first, so afterwards only the given row is selected.
    ''' </summary>
    Private Sub SelectedFolder(ByVal e As DataGridViewRow)
        For Each row As DataGridViewRow In DvgView.SelectedRows
            row.Selected = False
        Next
        e.Selected = True
    End Sub

End Class
End Namespace
