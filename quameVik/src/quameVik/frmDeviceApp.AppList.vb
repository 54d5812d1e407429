' Fills and maintains the device's application grid, whose rows each carry a
' FileSharingPackageInfo in their Tag. SetAppList builds the rows with placeholder icons and a
' CachePing marker on the disk-usage and folder cells; WriteCellIcon, WriteAppDisk and WriteAppID
' later fill in the icon, sizes and ID from the same Tag. Each grid writer re-invokes itself on
' the UI thread when called from another thread. Filtering goes through HandleLoadAppThread, which
' starts a background thread whose RefreshList hands the work back to the UI thread and ends in
' SearchItem.
Imports System.Threading
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmDeviceApp
    Inherits Welmero.Components.tbBaseGuiForm

    Dim Line2 As frmApp
    Dim dgv As tbDataGridViewEx
    ''' <summary>
    ''' Holds the most recent filter thread so that a new request can abort it if it is still
    ''' running.
    ''' </summary>
    Private mLoadAppHandleThread As Threading.Thread

    ''' <summary>
    ''' Copied into each new icon cell as its display size.
    ''' </summary>
    Private mIconSize As Size

    ''' <summary>
    ''' Replaced with a fresh clone of the default app icon on every SetAppList call and shared by
    ''' all the rows added in that call.
    ''' </summary>
    Dim DefaultFileIcon As Image

    Private Sub SetAppList(ByVal dict As Dictionary(Of String, FileSharingPackageInfo),
                            ByVal bClearItems As Boolean)
        Try
            If Me.InvokeRequired Then
                Dim d As New SetListHandle(AddressOf SetAppList)
                Me.Invoke(d, New Object() {dict, bClearItems})
            Else
                ' Layout stays suspended for the whole batch. Clearing disposes each row's icon
                ' first, and any error during clearing is swallowed.
                m_dgvDeviceApp.SuspendLayout()
                If bClearItems Then
                    Try
                        For i As Integer = m_dgvDeviceApp.Rows.Count - 1 To 0 Step -1
                            Dim tbCell As tbDataGridViewTextBoxCell = CType(
                                    m_dgvDeviceApp.Rows(i).Cells(ColumnIcon), tbDataGridViewTextBoxCell)
                            Dim oldBmp As Image = tbCell.tbIcon
                            tbCell.tbIcon = Nothing
                            oldBmp.Dispose()
                        Next
                        m_dgvDeviceApp.Rows.Clear()
                    Catch

                    End Try
                End If
                ' Sorting by name happens only when the grid is empty at this point. Rows appended
                ' to an existing list keep their current order.
                Dim bNeedSort As Boolean = True
                If m_dgvDeviceApp.Rows.Count > 0 Then
                    bNeedSort = False
                End If
                DefaultFileIcon = DirectCast(My.Resources.Resources.app_icon_default.Clone(), System.Drawing.Image)

                Dim cnt As Integer = 0
                For Each app As FileSharingPackageInfo In dict.Values
                    Dim lstNotFounds As New List(Of String)()

                    ' Identifiers that already have a row are skipped, so passing the same
                    ' dictionary twice without clearing adds no duplicates.
                    Dim foundRow As DataGridViewRow = Me.ExistsRow(app.Identifier)
                    If foundRow IsNot Nothing Then Continue For

                    Dim isTF As String = Language.GetString(LK.IOS_IS_TF)
                    Dim isNone As String = Language.GetString(LK.IOS_SORT_NON_VB)

                    Dim row As New tbDataGridViewRow()
                    row.Height = 58
                    ' The cell values are positional and must follow the grid's column order. The
                    ' name gets a trailing space.
                    row.CreateCells(m_dgvDeviceApp, False,
                                    app.Name & " ",
                                    app.Version,
                                    isTF,
                                    isNone, "",
                                    app.Identifier, "",
                                    app.PackageType.ToString(), "", "")
                    m_dgvDeviceApp.Rows.Add(row)
                    Dim ButtonCell As tbDataGridViewProgressCellEx = CType(row.Cells(ColumnProgress),
                                                                         tbDataGridViewProgressCellEx)
                    ButtonCell.tbProgressStyle = ProgressStyle.Button
                    ButtonCell.tbTextBackup = Language.GetString(LK.IOS_BACKUP_APP)
                    ButtonCell.tbTextUnInstall = Language.GetString(LK.IOS_DELET_APP)

                    Dim tbCell As tbDataGridViewTextBoxCellEx = CType(row.Cells(ColumnIcon), tbDataGridViewTextBoxCellEx)
                    tbCell.tbIconSize = Me.mIconSize

                    tbCell.tbIcon = Me.DefaultFileIcon

                    ' Only system packages get the uninstall-app and make-icon button flags.
                    If app.PackageType = Welmero.CoreFoundation.PackageType.System Then
                        ButtonCell.tbCellButtonEnable = CellButtonStyle.UnInstallApp + CellButtonStyle.MakeIcon
                    End If

                    row.Tag = app
                    ' CachePing marks these cells as not yet filled, and WriteAppDisk updates only
                    ' cells that carry this marker or no tag.
                    row.Cells(ColumnFolder).Tag = CachePing        'to cache
                    row.Cells(ColumnDiskUsage).Tag = CachePing     'to cache

                    cnt += 1
                    ' Pumps the message loop every 50 new rows, for example after rows 50 and 100,
                    ' so the form stays responsive during long loads.
                    If cnt Mod 50 = 0 Then
                        Application.DoEvents()
                    End If
                Next
                If bNeedSort Then
                    m_dgvDeviceApp.Sort(m_dgvDeviceApp.Columns(ColumnAppName), System.ComponentModel.ListSortDirection.Ascending)
                End If

                ' Re-applies any active search so that newly added rows obey the current filter.
                Dim keyword As String = txtSearch.Text.Trim()
                If keyword.Length > 0 Then
                    SearchItem(keyword)
                End If
                m_dgvDeviceApp.ClearSelection()

                m_dgvDeviceApp.tbShowNoData = True
                m_dgvDeviceApp.ResumeLayout()
            End If

        Catch ex As Exception
            Common.LogException(ex.ToString())
        End Try
    End Sub

    Private Sub WriteCellIcon(ByVal row As tbDataGridViewRow)
        Dim icon As Image = Nothing
        Dim app As FileSharingPackageInfo
        Dim cell As tbDataGridViewTextBoxCell
        Try
            If Me.InvokeRequired Then
                Dim d As New WriteCell(AddressOf WriteCellIcon)
                Me.Invoke(d, New Object() {row})
            Else
                ' The icon is cloned before it goes into the cell, so the cell never holds the
                ' package's own image. A null icon leaves the default in place, and errors are
                ' silently ignored.
                app = CType(row.Tag, FileSharingPackageInfo)
                icon = app.AppIcon
                If icon IsNot Nothing Then
                    cell = CType(row.Cells(ColumnIcon), tbDataGridViewTextBoxCell)
                    cell.tbIcon = CType(icon.Clone(), Image)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub WriteAppDisk()
        Try
            If Me.InvokeRequired Then
                Dim d As New WriteList(AddressOf WriteAppDisk)
                Me.Invoke(d)
            Else
                m_dgvDeviceApp.SuspendLayout()
                Dim app As FileSharingPackageInfo
                For Each Row As tbDataGridViewRow In m_dgvDeviceApp.Rows
                    ' A row is skipped when its disk-usage tag is set to anything other than
                    ' CachePing.
                    If (Not Row.Cells(ColumnDiskUsage).Tag Is Nothing AndAlso
                        Row.Cells(ColumnDiskUsage).Tag.ToString() <> CachePing) Then
                        Continue For
                    End If
                    app = CType(Row.Tag, FileSharingPackageInfo)
                    ' A usage of zero or less shows the localized "none" text, as does an empty
                    ' document-size string for the folder column.
                    Row.Cells(ColumnDiskUsage).Value =
                        IIf(app.AppDiskUsage > 0, app.AppDiskUsageDisplay, Language.GetString(LK.IOS_NONE))
                    Row.Cells(ColumnFolder).Value = IIf(app.AppDocomentDiskUsageDisplay.Length > 0,
                                                       app.AppDocomentDiskUsageDisplay,
                                                       Language.GetString(LK.IOS_NONE))
                Next
                m_dgvDeviceApp.ResumeLayout()
                m_dgvDeviceApp.Refresh()
            End If
        Catch ex As Exception
            Common.LogException(ex.ToString())
        End Try
    End Sub

    Private Sub WriteAppID(ByVal row As tbDataGridViewRow)
        Dim id As String
        Try
            If Me.InvokeRequired Then
                Dim d As New WriteCell(AddressOf WriteAppID)
                Me.Invoke(d, New Object() {row})
            Else
                Dim app As FileSharingPackageInfo
                app = CType(row.Tag, FileSharingPackageInfo)
                id = ""
                ' A positive AppleId produces the kind label plus the AppID, for example "<kind>
                ' 123". Otherwise the app name is used.
                If app.AppleId > 0 Then
                    id = app.KindDisplay & " " & app.AppID
                Else
                    id = app.Name
                End If
                row.Cells(ColumnTelePhoneNo).Value = id
                m_dgvDeviceApp.Refresh()
            End If
        Catch ex As Exception
            Common.LogException(ex.ToString())
        End Try
    End Sub

    Private Sub HandleLoadAppThread(ByVal searchText As Object)
        Try
            If mLoadAppHandleThread IsNot Nothing Then
                ' If the earlier thread has not stopped, it is aborted before the new one starts,
                ' and any error from that is ignored.
                If Me.mLoadAppHandleThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                    mLoadAppHandleThread.Abort()
                End If
            End If
        Catch
        End Try
        mLoadAppHandleThread = New Thread(AddressOf RefreshList)
        mLoadAppHandleThread.IsBackground = True
        mLoadAppHandleThread.Start(searchText)
    End Sub

    ''' <summary>
    ''' searchText is the search text. The work runs on the UI thread, so the grid is only touched there.
    ''' </summary>
    Private Sub RefreshList(ByVal searchText As Object)
        ' The background thread only forwards the call, so the wait, the deselection and the
        ' filtering all run on the UI thread.
        If InvokeRequired Then
            Invoke(New FilterTaskHandle(AddressOf RefreshList), searchText)
            Return
        End If

        Try
            Utility.WaitSeconds(0.3)
            m_dgvDeviceApp.ClearSelection()
            Me.SearchItem(CType(searchText, String))
        Catch ex As Exception
            Common.LogException(ex.ToString())
        End Try
    End Sub

    Private Sub SearchItem(ByVal condition As String)
        Dim cnt As Integer = 0
        Dim appName As String
        Dim fullPyname As String
        Dim firstPyname As String
        ' Matching is case-insensitive. An empty condition shows every row and counts it.
        condition = condition.ToLower()
        For Each row As DataGridViewRow In m_dgvDeviceApp.Rows
            If condition.Length = 0 Then
                row.Visible = True
                cnt += 1
                Continue For
            End If

            ' Appending an empty string turns a null cell value into text before it is lowered.
            appName = (row.Cells(ColumnAppName).Value & "").ToString.ToLower()
            fullPyname = PinYinClass.MakePinYin(appName, PinYinOptions.FullSpell).ToLower()
            firstPyname = PinYinClass.GetFirstPinyin(PinYinClass.MakePinYin(appName,
                                   PinYinOptions.FirstSpell))
            ' A plain name match counts only when the name cell's Tag equals the default-name
            ' string. Full-spelling and first-letter pinyin matches count for any row. For
            ' example, "abc" matches the name "ABC Tool " on the name test if the tag allows it.
            If (row.Cells(ColumnAppName).Tag = Language.GetString(LK.IOS_NAME_DEFAULT) AndAlso appName.Contains(condition)) _
                OrElse fullPyname.Contains(condition) _
                OrElse firstPyname.Contains(condition) Then
                row.Visible = True
                cnt += 1
            Else
                row.Visible = False
            End If
        Next

        ' An empty search clears the status message. Otherwise it shows how many rows are visible.
        If condition.Length = 0 Then
            m_Grid.ShowInfoMsg(FunctionKey.Default, "")
            Return
        Else
            m_Grid.ShowInfoMsg(FunctionKey.Default, String.Format(Language.GetString(LK.IOS_COUNT), cnt.ToString()))
        End If
    End Sub

End Class
End Namespace
