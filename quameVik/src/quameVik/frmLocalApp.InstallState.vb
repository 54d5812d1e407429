' Holds the grid lookups and UI-state helpers for a partial form class that lists packages and
' drives install and sync actions. Rows of mDgvApp carry their PackageInfo in Tag, and
' dicApp_FilePath indexes rows by file path so callers can detect duplicates and update favourite
' cells without searching the grid. The state helpers show or collapse rows 5 and 6 of
' tpnlContent, enable or disable buttons, and swap which column of tpnlContent fills the area.
' Helpers that may be called from worker threads re-invoke themselves on the UI thread through
' Invoke before touching controls.
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device
Imports quameVik.Android

Namespace quameVik
Partial Public Class frmLocalApp
    Inherits frmDeviceBase

#Region " 非SD卡APP，或安装失败的APP，安装需要文件定位对话框 "

    ''' <summary>
    ''' Form reference kept alongside the import state; nothing in these helpers reads it.
    ''' </summary>
    Private AppForm As frmApp
    '用于更改APP是否安装的 状态，无需刷新，只要修改显示的即可
    '用于是否以存在文件，避免重复添加,以文件路径为键，文件信息为值的字典，关键用于设置隐藏
    Private dicApp_FilePath As New Dictionary(Of String, Object())
    Private isInstall As Boolean

#End Region

#Region " 获取包 根据客户端列表中 "

    ''' <summary>
    ''' Returns the matching DataGridViewRow, not the PackageInfo, comparing identifiers
    ''' case-insensitively; the first match wins, and Nothing is returned when no row matches.
    ''' </summary>
    Private Function GetPackageByIdentifer(ByVal identifier As String) As Object

        For Each dgvr As DataGridViewRow In mDgvApp.Rows

            ' Every row's Tag is assumed to be a PackageInfo; a row without one would fail on the
            ' Identifier access.
            Dim pInfo As PackageInfo = dgvr.Tag

            If String.Compare(identifier, pInfo.Identifier, True) = 0 Then
                Return dgvr
            End If
        Next

        Return Nothing
    End Function

#End Region

#Region " 查找第一个可见行索引 "

    ''' <summary>
    ''' Scans rows in display order and returns -1 when the grid is empty or every row is hidden, so
    ''' callers must check for -1 before indexing.
    ''' </summary>
    Private Function GetFirstVisibleRowIndex() As Integer

        For i As Integer = 0 To mDgvApp.Rows.Count - 1

            If mDgvApp.Rows(i).Visible Then
                Return i
            End If

        Next

        Return -1

    End Function

#End Region

#Region " 检查文件路径是否存在 "

    ''' <summary>
    ''' rowNew is assigned only on a hit; on a miss it keeps whatever value the caller passed in, so
    ''' callers should rely on the returned flag.
    ''' </summary>
    Protected Function Contain(ByVal filePath As String, ByRef rowNew As tbDataGridViewRow) As Boolean

        Dim contained As Boolean = False

        If dicApp_FilePath.ContainsKey(filePath) Then

            contained = True
            rowNew = dicApp_FilePath(filePath)(1)

        End If

        Return contained
    End Function

#End Region

#Region " 更改安装状态 "

    ''' <summary>
    ''' Row 6 of tpnlContent is the install bar: 30 pixels while installing, collapsed to 0
    ''' otherwise.
    ''' </summary>
    Private Sub ChangeInstallState(ByVal isInstalling As Boolean)
        If Me.InvokeRequired Then

            ' Invoke blocks until the UI thread has run this same method with isInstalling.
            Dim d As New SetStateCallback(AddressOf ChangeInstallState)
            Me.Invoke(d, isInstalling)
        Else
            If isInstalling Then
                ' SizeType is switched to Absolute here only while isInstall is False; the height
                ' is set on every call.
                If Not Me.isInstall Then
                    Me.tpnlContent.RowStyles(6).SizeType = SizeType.Absolute
                End If
                Me.tpnlContent.RowStyles(6).Height = 30
                Me.btnInstall.Text = Language.GetString("App-Btn-CancelInstall") '"取消安装"
            Else
                Me.tpnlContent.RowStyles(6).SizeType = SizeType.Absolute
                Me.tpnlContent.RowStyles(6).Height = 0
            End If

        End If

    End Sub

#End Region

#Region " 更改安装状态 "

    ''' <summary>
    ''' Overload for row 5, the status bar: shows app_sync_text in lblState at 30 pixels or
    ''' collapses the row to 0.
    ''' </summary>
    Private Sub ChangeInstallState(ByVal isVisible As Boolean, ByVal app_sync_text As String)
        If Me.InvokeRequired Then

            Dim d As New SetMessageStateCallback(AddressOf ChangeInstallState)
            Me.Invoke(d, isVisible, app_sync_text)
        Else

            If isVisible Then
                Me.lblState.Text = app_sync_text
                ' The label text is refreshed on every call, but the row is resized only when it
                ' is not already 30 pixels high.
                If Me.tpnlContent.RowStyles(5).Height <> 30 Then
                    Me.tpnlContent.RowStyles(5).SizeType = SizeType.Absolute
                    Me.tpnlContent.RowStyles(5).Height = 30
                End If
            Else
                Me.tpnlContent.RowStyles(5).SizeType = SizeType.Absolute
                Me.tpnlContent.RowStyles(5).Height = 0
            End If

        End If

    End Sub

#End Region

#Region " 设置安装与不安装 "

    ''' <summary>
    ''' Not marshalled to the UI thread, so it must be called on the UI thread.
    ''' </summary>
    Private Sub ChangeInstallEnable(ByVal isEnabled As Boolean)

        Me.btnInstall.Enabled = isEnabled
        Me.chkNotInstall.Enabled = isEnabled
        Me.itunesToolStripMenuItem.Enabled = isEnabled
    End Sub

#End Region

#Region " 设置相关按钮状态 "

    ''' <summary>
    ''' Any exception raised while updating the buttons or the node state is discarded, so the
    ''' caller never sees a failure.
    ''' </summary>
    Private Sub SetButtonEnable(ByVal isEnabled As Boolean)

        Try
            If Me.InvokeRequired Then
                Dim d As New SetStateCallback(AddressOf SetButtonEnable)
                Me.Invoke(d, isEnabled)
            Else
                ' Only the AppSync mode ties btnAddApp to this flag; in other modes btnAddApp
                ' keeps its state.
                If FunctionMappingKey = FunctionKey.AppSync Then
                    If isEnabled Then
                        btnAddApp.Enabled = True
                    Else
                        btnAddApp.Enabled = False
                    End If
                End If

                btnImportiTunes.Enabled = isEnabled
                btnImportFile.Enabled = isEnabled
                btnImportFolder.Enabled = isEnabled
                If Not Me.mFrmApp Is Nothing Then
                    ' The node is flagged as in sync while the buttons are disabled, hence Not
                    ' isEnabled.
                    Me.mFrmApp.UpdateNodeInSync(FunctionMappingKey, Not isEnabled)
                End If
            End If

        Catch ex As Exception

        End Try


    End Sub

#End Region

#Region " 删除按钮 "

    '删除按钮
    Private Sub SetDeleteButtonEnable(ByVal isEnabled As Boolean)
        If Me.InvokeRequired Then

            Dim d As New SetStateCallback(AddressOf SetDeleteButtonEnable)
            Me.Invoke(d, isEnabled)
        Else
            Me.btnDelete.Enabled = isEnabled

            ' As with the import buttons, disabling delete marks this function's node as in sync.
            If Not Me.mFrmApp Is Nothing Then
                Me.mFrmApp.UpdateNodeInSync(FunctionMappingKey, Not isEnabled)
            End If
        End If
    End Sub

#End Region

#Region " 刷新 "

    Private Sub SetRefreshButtonEnable(ByVal isEnabled As Boolean)

        If Me.InvokeRequired Then
            Dim d As New SetStateCallback(AddressOf SetRefreshButtonEnable)
            Me.Invoke(d, isEnabled)
        Else
            btnRefresh.Enabled = isEnabled
        End If

    End Sub

#End Region

#Region " 调整导入控件 "

    ''' <summary>
    ''' Exactly one of the three columns gets 100 percent and the other two get 0, so only one of
    ''' the import grid, the no-app panel and the content panel fills the area.
    ''' </summary>
    Private Sub AdjustTableHeight(ByVal showSync As AdjustImportControlState)
        If Me.InvokeRequired Then

            Dim d As New AdjustTableHeightCallback(AddressOf AdjustTableHeight)
            Me.Invoke(d, showSync)
        Else

            Select Case showSync
                Case AdjustImportControlState.Only '只是显示App导入Grid

                    ' Each case first checks its target column and does nothing when that column
                    ' is already at 100. For example, moving from Show to Hide finds column 1 at
                    ' 0, so the panels and widths are swapped.
                    If Me.tpnlContent.ColumnStyles(2).Width <> 100 Then
                        Me.pnlContent.Visible = False
                        Me.pnlNoApp.Visible = False
                        Me.tpnlContent.ColumnStyles(0).SizeType = SizeType.Percent
                        Me.tpnlContent.ColumnStyles(0).Width = 0
                        Me.tpnlContent.ColumnStyles(1).SizeType = SizeType.Percent
                        Me.tpnlContent.ColumnStyles(1).Width = 0
                        Me.tpnlContent.ColumnStyles(2).SizeType = SizeType.Percent
                        Me.tpnlContent.ColumnStyles(2).Width = 100
                    End If

                Case AdjustImportControlState.Hide

                    If Me.tpnlContent.ColumnStyles(1).Width <> 100 Then 'App导入表全隐藏时
                        Me.pnlContent.Visible = False
                        Me.pnlNoApp.Visible = True
                        Me.tpnlContent.ColumnStyles(0).SizeType = SizeType.Percent
                        Me.tpnlContent.ColumnStyles(0).Width = 0
                        Me.tpnlContent.ColumnStyles(1).SizeType = SizeType.Percent
                        Me.tpnlContent.ColumnStyles(1).Width = 100
                        Me.tpnlContent.ColumnStyles(2).SizeType = SizeType.Percent
                        Me.tpnlContent.ColumnStyles(2).Width = 0
                    End If

                Case AdjustImportControlState.Show

                    If Me.tpnlContent.ColumnStyles(0).Width <> 100 Then
                        Me.pnlNoApp.Visible = False
                        Me.pnlContent.Visible = True
                        Me.tpnlContent.ColumnStyles(1).SizeType = SizeType.Percent
                        Me.tpnlContent.ColumnStyles(1).Width = 0
                        Me.tpnlContent.ColumnStyles(2).SizeType = SizeType.Percent
                        Me.tpnlContent.ColumnStyles(2).Width = 0
                        Me.tpnlContent.ColumnStyles(0).SizeType = SizeType.Percent
                        Me.tpnlContent.ColumnStyles(0).Width = 100
                    End If

            End Select

            ' DoEvents lets the new layout paint before control returns to the caller.
            System.Windows.Forms.Application.DoEvents()

        End If
    End Sub

#End Region

    ''' <summary>
    ''' Sets add, never-remind and repair buttons and the not-install checkbox per mode; any other
    ''' FunctionMappingKey leaves all four untouched.
    ''' </summary>
    Private Sub NotRemindNNMode()

        Select Case FunctionMappingKey
            Case FunctionKey.DomesticAppSync
                btnAddApp.Enabled = False
                Me.chkNotInstall.Checked = False
                btnNeverRemind.Visible = True      '不再提醒
                btnRepair.Visible = False          '预览

            Case FunctionKey.AppSync
                btnAddApp.Enabled = True
                Me.chkNotInstall.Checked = True
                btnNeverRemind.Visible = False
                btnRepair.Visible = True

            Case FunctionKey.OfficialAppSync
                btnAddApp.Enabled = False
                Me.chkNotInstall.Checked = True
                btnNeverRemind.Visible = False
                btnRepair.Visible = False

        End Select
    End Sub

#Region " 设置收藏状态 "

    ''' <summary>
    ''' Matches by lowercased identifier first and then by lowercased package path, so both lists
    ''' must hold lowercase entries for a match.
    ''' </summary>
    Private Function CheckfavoriteByInfo(ByVal info As PackageInfo, ByVal lstIdentifier As List(Of String), ByVal lstFavouritePath As List(Of String)) As Boolean

        Dim contain As Boolean = False

        If lstIdentifier.Count > 0 AndAlso lstIdentifier.Contains(info.Identifier.ToLower) Then

            contain = True

        ElseIf lstFavouritePath.Count > 0 AndAlso lstFavouritePath.Contains(info.PackagePath.ToLower) Then

            contain = True

        End If

        Return contain

    End Function

#End Region

    ''' <summary>
    ''' Only AppSync mode is handled. With a non-empty identifier, every row sharing it is updated;
    ''' with an empty identifier, the first row with the same path (case-insensitive) is updated and
    ''' the loop stops.
    ''' </summary>
    Public Sub ChangeFavouriteStateByInfo(ByVal info As PackageInfo, ByVal value As Boolean)

        If FunctionKey.AppSync = FunctionMappingKey Then

            Dim rowApp As DataGridViewRow
            Dim pkgInfo As PackageInfo

            For Each item() As Object In Me.dicApp_FilePath.Values

                rowApp = item(1)
                pkgInfo = rowApp.Tag

                If info.Identifier.Length > 0 Then

                    If String.Compare(pkgInfo.Identifier, info.Identifier, True) = 0 Then
                        ' There is no Exit For here, so duplicate rows with the same identifier
                        ' all receive the new favourite state.
                        CType(rowApp.Cells("InFavorite"), tbDataGridViewCollectCell).tbInFavourite = value
                    End If

                ElseIf String.Compare(pkgInfo.PackagePath, info.PackagePath, True) = 0 Then
                    CType(rowApp.Cells("InFavorite"), tbDataGridViewCollectCell).tbInFavourite = value
                    Exit For

                End If

            Next

        End If

    End Sub

End Class
End Namespace
