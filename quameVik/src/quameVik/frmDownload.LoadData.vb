' Fills the download task grid and keeps its rows in step with the download manager's task list.
' LoadData runs once per form: it asks m_Download for paused, waiting and unstarted tasks and
' inserts them at the top in the order returned, then appends completed tasks. AddDataToTable
' moves the work onto the UI thread and passes each item to UpdateDataRow. UpdateDataRow skips
' task IDs it has already added, builds the row's icon, progress and action cells, and stores the
' item in the row's Tag. The tooltip handler, the search filter and CheckContainResouce later read
' back those Tags and the task-name cells.
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik

    Partial Public Class frmDownload
        Inherits Welmero.Components.tbBaseGuiForm

        ''' <summary>
        ''' Download manager that LoadData queries for task items.
        ''' </summary>
        Private m_Download As Welmero.CoreFoundation.MultiThreadDownload
        ''' <summary>
        ''' Set before any loading starts, so an exception part-way through LoadData still leaves it
        ''' True and later calls load nothing.
        ''' </summary>
        Private l_ControlInit As Boolean
        ''' <summary>
        ''' Task IDs that already have a row; UpdateDataRow checks this list to avoid duplicate
        ''' rows, and no shown code removes entries.
        ''' </summary>
        Private m_liSharedTasks As List(Of Long)
        ''' <summary>
        ''' Icon size copied into each new row's ExportInfo cell.
        ''' </summary>
        Private Size_Icon As Size

#Region "dgvTask"

        ''' <summary>
        ''' Shows a tooltip 10 pixels right of and below the cursor, in form client coordinates,
        ''' with text chosen by which cell button the pointer entered; any exception is ignored.
        ''' </summary>
        Private Sub dvgTask_CellMouseEnter(ByVal sender As Object, ByVal e As CellButtonEventArgs)
            Dim m_controlPoint As Point
            Dim TaskStatus As DownloadAction
            Dim msg As String
            Dim style As CellButtonStyle

            Try
                Dim row As DataGridViewRow = dgvTask.Rows(e.Cell.RowIndex)

                Dim ms As Point = Cursor.Position
                Dim p As Point = Me.PointToClient(ms)
                Dim offset As Integer = 10
                m_controlPoint = New Point(p.X + offset, p.Y + offset)

                style = e.CellButton

                Select Case style
                    Case CellButtonStyle.Backup
                        ' UpdateDataRow stores a DownloadAction in this Tag; any action not listed
                        ' below leaves msg empty, so an empty tooltip is shown.
                        TaskStatus = CType(row.Cells(ServerParameter.ColumnName_TaskAction).Tag, DownloadAction)

                        msg = ""
                        Select Case TaskStatus
                            Case DownloadAction.Pause
                                msg = Language.GetString(ServerParameter.ds_110_pause_downloading)
                            Case DownloadAction.Resume, DownloadAction.Start
                                msg = Language.GetString(ServerParameter.ds_112_downlaod_later)
                            Case DownloadAction.Install
                                msg = Language.GetString(ServerParameter.ds_115_uninstall)
                        End Select

                        tipDgvCell.Show(msg, Me, m_controlPoint)
                        Return

                    Case CellButtonStyle.Uninstall
                        tipDgvCell.Show(Language.GetString(ServerParameter.ds_178_initializing), Me, m_controlPoint)
                        Return

                    ' Leaves without hiding, so a tooltip already on screen stays visible.
                    Case CellButtonStyle.Cancel, CellButtonStyle.BackupFolder
                        Exit Sub

                    ' Only this style hides the tooltip.
                    Case CellButtonStyle.None
                        tipDgvCell.Hide(Me)
                End Select
            Catch ex As Exception

            End Try

        End Sub

#End Region

#Region "txtSearch"

        ''' <summary>
        ''' The While runs exactly once; an exception only stops the filtering, and rows already
        ''' handled keep their new visibility.
        ''' </summary>
        Private Sub search()
            Dim searchtext As String

            While True
                Try
                    ' Both sides are lowercased, so matching ignores case; an empty search string
                    ' matches every name because IndexOf of an empty string returns 0.
                    searchtext = txtSearch.Text.Trim.ToLower
                    For Each row As DataGridViewRow In dgvTask.Rows
                        ' A row whose name cell has no value throws here and ends the filtering at
                        ' that row.
                        If row.Cells(ServerParameter.Column_Name_TaskName).Value.ToString.ToLower.IndexOf(searchtext) < 0 Then
                            row.Visible = False
                        Else
                            row.Visible = True
                        End If
                    Next
                Catch ex As Exception
                End Try

                Exit While
            End While

        End Sub

#End Region

#Region "LoadData"

        Public Sub LoadData()
            Dim taskstateList As List(Of Welmero.CoreFoundation.TaskState)
            Dim items As List(Of Welmero.CoreFoundation.MultiThreadDownloadItem)

            Try
                ' Guards against repeated loads; rows are only ever added here, never cleared.
                If l_ControlInit = False Then
                    l_ControlInit = True

                    taskstateList = New List(Of Welmero.CoreFoundation.TaskState)
                    taskstateList.Add(Welmero.CoreFoundation.TaskState.Paused)
                    taskstateList.Add(Welmero.CoreFoundation.TaskState.Waiting)
                    taskstateList.Add(Welmero.CoreFoundation.TaskState.Unstart)
                    ' Unfinished tasks are loaded with reversi True, so they are inserted at
                    ' positions 0, 1, 2 and so on, keeping the returned order at the top of the
                    ' grid.
                    items = m_Download.GetItems(Welmero.CoreFoundation.ResourceClass.All, Welmero.CoreFoundation.ResourceType.All, taskstateList, "")
                    AddDataToTable(items, True)
                    taskstateList.Clear()
                    taskstateList = Nothing

                    ' Load the completed downloads after the unfinished ones
                    items = m_Download.GetItems(Welmero.CoreFoundation.ResourceClass.All, Welmero.CoreFoundation.ResourceType.All, Welmero.CoreFoundation.TaskState.Download_Completed)
                    ' Completed tasks go in with reversi False, so they are appended after all
                    ' existing rows.
                    AddDataToTable(items, False)
                End If
            Catch ex As Exception
                ' Errors are only logged; l_ControlInit stays True, so the load is not retried.
                Call Welmero.CoreFoundation.Common.DebugMsg(ex.ToString)
            End Try
        End Sub

        ''' <summary>
        ''' Adds each item in l_List to the grid, inserting at increasing positions when reversi is
        ''' True and appending otherwise; public-share items are skipped.
        ''' </summary>
        Private Sub AddDataToTable(ByRef l_List As List(Of Welmero.CoreFoundation.MultiThreadDownloadItem), Optional ByVal reversi As Boolean = False)
            Dim index As Integer

            Try
                ' When called from a worker thread, it calls itself again on the UI thread with
                ' the same arguments through a blocking Invoke, then returns.
                If Me.InvokeRequired = True Then
                    Me.Invoke(New DownloadAddHandler(AddressOf AddDataToTable), l_List, reversi)
                    Exit Sub
                End If
                dgvTask.ClearSelection()

                ' Counts the items handed to UpdateDataRow, so skipped public-share items do not
                ' use up an insert position.
                index = 0

                For Each item As Welmero.CoreFoundation.MultiThreadDownloadItem In l_List

                    If item.ItemInfo.Class = Welmero.CoreFoundation.ResourceClass.PublicShare Then Continue For

                    If reversi = True Then
                        UpdateDataRow(item, index)
                        index = index + 1
                    Else
                        UpdateDataRow(item, -1)
                    End If

                    ' Pumps window messages after each row so the form keeps repainting, which
                    ' means other event handlers can run in the middle of this loop.
                    System.Windows.Forms.Application.DoEvents()

                Next

                dgvTask.ClearSelection()
            Catch ex As Exception
            End Try

        End Sub

        ''' <summary>
        ''' Creates one grid row for item at rowIndex, or at the end when rowIndex is -1 or past the
        ''' last row, and fills its cells from the item's info; errors are logged.
        ''' </summary>
        Private Sub UpdateDataRow(ByVal item As Welmero.CoreFoundation.MultiThreadDownloadItem, Optional ByVal rowIndex As Integer = -1)

            Dim tbDgvRow As Welmero.Components.tbDataGridViewRow
            Dim tbFileExtendInfo As tbDataGridViewTextBoxCellEx
            Dim tbDgvCellProgress As tbDataGridViewProgressCellEx
            Dim tbDgvCellButton As tbDataGridViewProgressCellEx

            Dim action As DownloadAction
            Dim speed As String

            Dim iconimage As Image
            Dim image As Image

            Try
                Dim item_info As Welmero.CoreFoundation.MultiThreadDownloadItemInfo = item.ItemInfo

                If item_info.Class = Welmero.CoreFoundation.ResourceClass.PublicShare Then Return
                If m_liSharedTasks.Contains(item_info.TaskID) Then Return

                ' The ID is recorded before the row exists, so if row creation fails later the
                ' task is still treated as added.
                m_liSharedTasks.Add(item_info.TaskID)

                Debug.Print("UpdateDataRow: " & item.ItemInfo.Name)

                Dim newIndex As Integer = -1
                ' An index beyond the grid becomes an append; for example, with 3 rows a rowIndex
                ' of 5 turns into -1 and the row is added at the end.
                If rowIndex >= dgvTask.RowCount Then
                    rowIndex = -1
                End If

                If rowIndex <= -1 Then
                    ' Values fill the columns in order: an unchecked box, the name, the formatted
                    ' size (blank when ResourceSize is 0 or less), then three empty cells.
                    newIndex = dgvTask.Rows.Add(False, item_info.Name, IIf(item_info.ResourceSize <= 0, "", Welmero.CoreFoundation.Utility.FormatFileSize(item_info.ResourceSize)), "", "", "")
                Else
                    dgvTask.Rows.Insert(rowIndex, False, item_info.Name, IIf(item_info.ResourceSize <= 0, "", Welmero.CoreFoundation.Utility.FormatFileSize(item_info.ResourceSize)), "", "", "")
                    newIndex = rowIndex
                End If

                ' DirectCast throws if the grid's row type is not tbDataGridViewRow; the Catch
                ' below logs that.
                tbDgvRow = DirectCast(dgvTask.Rows(newIndex), Welmero.Components.tbDataGridViewRow)

                If tbDgvRow Is Nothing Then Exit Try

                tbFileExtendInfo = CType(tbDgvRow.Cells.Item(ServerParameter.ColumnName_ExportInfo), tbDataGridViewTextBoxCellEx)
                tbFileExtendInfo.tbIconSize = Size_Icon
                tbFileExtendInfo.tbIconShadow = True

                ' Icons are chosen by resource class; other classes leave the cell's icon unset.
                If item.ItemInfo.Class = Welmero.CoreFoundation.ResourceClass.Application Then
                    iconimage = GetTaskIcon(item)
                    If iconimage Is Nothing Then
                        tbFileExtendInfo.tbIcon = My.Resources.app_icon_default
                    Else
                        ' The cell gets a clone, so the image returned by GetTaskIcon can be
                        ' disposed at once.
                        tbFileExtendInfo.tbIcon = CType(iconimage.Clone, Image)
                        iconimage.Dispose()
                        iconimage = Nothing
                    End If
                ElseIf item.ItemInfo.Class = Welmero.CoreFoundation.ResourceClass.Music Then
                    tbFileExtendInfo.tbIcon = My.Resources.download_icon_music
                ElseIf item.ItemInfo.Class = Welmero.CoreFoundation.ResourceClass.Ringtone Then
                    tbFileExtendInfo.tbIcon = My.Resources.download_icon_ringtone
                ElseIf item.ItemInfo.Class = Welmero.CoreFoundation.ResourceClass.Wallpaper Then
                    tbFileExtendInfo.tbIcon = My.Resources.download_icon_wallpaper
                End If

                ' Defaults used for every state other than Unstart and Download_Completed, such as
                ' Paused and Waiting.
                action = DownloadAction.Pause
                speed = ServerParameter.ds_0_start_download
                image = My.Resources.dgv_4_download_start

                Select Case item_info.TaskState
                    Case Welmero.CoreFoundation.TaskState.Unstart
                        action = DownloadAction.Start
                        speed = Language.GetString(ServerParameter.ds_0_pause_download)
                        image = My.Resources.dgv_4_download_pause

                    ' Completed tasks keep the default start image and change only the action and
                    ' status text.
                    Case Welmero.CoreFoundation.TaskState.Download_Completed
                        action = DownloadAction.Install
                        speed = Language.GetString(ServerParameter.ds_100_paused)
                End Select

                tbDgvCellProgress = CType(tbDgvRow.Cells(ServerParameter.ColumnName_Progress), tbDataGridViewProgressCellEx)
                tbDgvCellProgress.tbPadding = New  _
                    Padding(40, 0, 0, 0)
                tbDgvCellProgress.tbProgressStyle = ProgressStyle.DownloadProgress
                tbDgvCellProgress.tbProgressValue = item_info.Progress
                tbDgvCellProgress.tbSpeed = speed
                tbDgvCellProgress.tbTime = ""

                ' The action column also uses the progress cell type, set to button style with an
                ' 18 by 18 image and disabled.
                tbDgvCellButton = CType(tbDgvRow.Cells(ServerParameter.ColumnName_TaskAction), tbDataGridViewProgressCellEx)
                tbDgvCellButton.tbPadding = New  _
                    Padding(40, 0, 0, 0)
                tbDgvCellButton.tbProgressStyle = ProgressStyle.Button
                tbDgvCellButton.tbShowButtonText = False
                tbDgvCellButton.tbButtonSize = New Size(18, 18)
                tbDgvCellButton.tbButtonImg = image
                tbDgvCellButton.tbButtonImgSecond = My.Resources.dgv_4_pause
                tbDgvCellButton.tbEnable = False
                ' dvgTask_CellMouseEnter reads this Tag to pick its tooltip text.
                tbDgvRow.Cells(ServerParameter.ColumnName_TaskAction).Tag = action

                ' CheckContainResouce reads the item back from this Tag.
                tbDgvRow.Tag = item

            Catch ex As Exception
                Welmero.CoreFoundation.Common.LogException(ex.ToString)
            End Try

        End Sub

#End Region

#Region "DownloadChecker"

        ''' <summary>
        ''' Finds the first user-managed backup row whose identifier and version match the event,
        ''' and marks its progress cell when the check reports failure.
        ''' </summary>
        Private Sub CheckContainResouce(ByVal sender As Object, ByVal e As CheckDownloadArgs)

            Dim row As Welmero.Components.tbDataGridViewRow = Nothing
            Dim item As Welmero.CoreFoundation.MultiThreadDownloadItem
            Dim cell As tbDataGridViewProgressCellEx

            For Each gridRow As DataGridViewRow In dgvTask.Rows
                ' Relies on UpdateDataRow having set the Tag of every row; this handler has no Try
                ' block, so a missing Tag raises an exception to the caller.
                item = CType(gridRow.Tag, Welmero.CoreFoundation.MultiThreadDownloadItem)
                If item.ItemInfo.TaskSource = Welmero.CoreFoundation.TaskSource.Backup_Managed_By_User Then
                    If item.ItemInfo.Identifier = e.Identifier Then
                        If item.ItemInfo.Version = e.Version Then
                            row = DirectCast(gridRow, Welmero.Components.tbDataGridViewRow)
                            Exit For
                        End If
                    End If
                End If
            Next

            If row Is Nothing Then Return

            cell = CType(row.Cells(ServerParameter.ColumnName_Progress), tbDataGridViewProgressCellEx)

            ' Only Failed changes the cell; any other state leaves the row as it is.
            Select Case e.State
                Case SoftDownloadErrorState.Failed
                    cell.tbButtonCurrentStyle = CellButtonStyle.CrakedInfo
            End Select
        End Sub

#End Region

    End Class

End Namespace
