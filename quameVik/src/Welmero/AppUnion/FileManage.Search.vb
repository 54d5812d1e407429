' Searches the connected device's file tree for names containing the typed text, fills a result
' list, and keeps a search-result node in the tree. DoSearch runs on the UI thread: it aborts any
' previous worker, selects or creates the result node and fixes the start folder. It then clears
' the list and starts OnBeginSearch on a background thread with a SearchPara snapshot of the
' options. The worker searches apps and files, using RefreshControlState and Invoke to reach the
' controls from that thread. The remaining handlers resize the left column by splitter drag, map
' keyboard shortcuts and forward context-menu commands.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports System.Threading

Namespace Welmero.AppUnion
Partial Public Class FileManage
    Inherits tbBaseGuiForm

#Region "字段"

    ''' <summary>
    ''' Worker started by DoSearch; both DoSearch and StopSearch abort it when its state is not
    ''' Stopped.
    ''' </summary>
    Private searchThread As Thread

    ''' <summary>
    ''' Receives the search results; its View decides whether large icons are loaded once a search
    ''' finishes.
    ''' </summary>
    Private foundListView As tbListView

    ''' <summary>
    ''' 上一个节点的路径
    ''' </summary>
    ''' <remarks></remarks>
    Private lastNodePath As String

    ''' <summary>
    ''' 当前节点路径
    ''' </summary>
    ''' <remarks></remarks>
    Private currentNodePath As String

    ''' <summary>
    ''' 是否正在搜索
    ''' </summary>
    ''' <remarks></remarks>
    Private isSearchRunning As Boolean

    ''' <summary>
    ''' Copy of lblFilePath's text, saved by RefreshControlState each time it rewrites the label.
    ''' </summary>
    Private filePathLabelText As String

    ''' <summary>
    ''' Reference point for a splitter drag; Spliter_MouseMove measures the horizontal offset from
    ''' its X.
    ''' </summary>
    Private dragStartPoint As Point

    ''' <summary>
    ''' Spliter_MouseMove resizes only while this is True and the left button is held;
    ''' Spliter_MouseUp clears it.
    ''' </summary>
    Private isSplitterDragging As Boolean

    ''' <summary>
    ''' Smallest width of the left column, and also the space kept free to its right.
    ''' </summary>
    Private minColumnWidth As Integer

#End Region


    ''' <summary>
    ''' Lists rootPath through searchDocumentHandle and builds a list item for every entry. Only
    ''' entries whose name contains searchText, ignoring case, are added. Matching uses the name
    ''' returned by GetFiles, not the full path.
    ''' </summary>
    Private Sub SearchFiles(ByVal rootPath As String, ByVal searchText As String, ByVal searchFolder As Boolean)

        Dim info As iPhoneFileInfo = Nothing
        Dim curPath As String = ""
        searchText = searchText.ToLower()

        For Each path As String In Me.phoneDevice.GetFiles(Me.searchDocumentHandle, rootPath, True)

            ' Joins without doubling the slash, so "/" plus "Media" gives "/Media" and "/var" plus
            ' "Media" gives "/var/Media".
            curPath = rootPath & IIf(rootPath.EndsWith("/"), "", "/") & path
            ' Fills info for curPath; the same info feeds GetFileContent and the directory check
            ' below.
            Me.phoneDevice.IsDirectory(Me.searchDocumentHandle, curPath, info)

            '显示项
            Dim listViewItem As ListViewItem = Me.GetFileContent(curPath, info, Me.foundListView.View = View.LargeIcon, True, False, "")

            If path.ToLower().Contains(searchText) Then
                Me.AddItemToList(listViewItem)
            End If

            ' Lets pending window messages run between entries of a long walk.
            Application.DoEvents()

            If searchFolder Then

                If info.isDirectory Then
                    ' Recursion follows folder depth, and every nested call also recurses, so the
                    ' whole subtree below rootPath is searched.
                    SearchFiles(curPath, searchText, searchFolder)
                End If

            End If
        Next

    End Sub

    ''' <summary>
    ''' Thread entry point; paras must be a SearchPara. The order is: mark the search as running,
    ''' search apps, search files, load icons, then mark it finished. Exceptions are written to the
    ''' log.
    ''' </summary>
    Private Sub OnBeginSearch(ByVal paras As Object)

        Try

            ' 搜索路径,搜索目标
            Dim para As SearchPara = CType(paras, SearchPara)
            para.SearchText = para.SearchText.ToLower()

            Me.RefreshControlState(True)

            '获取所有App
            If para.SearchApp Then
                Me.SearchApp(para.SearchText)
            End If

            ' SearchFolder takes precedence over SearchFolderTop. If neither is set, only the app
            ' search (if chosen) runs.
            If para.SearchFolder Then
                Me.SearchFiles(para.SearchPath, para.SearchText, True)
            ElseIf para.SearchFolderTop Then
                '获取所有文件
                Me.SearchFiles(para.SearchPath, para.SearchText, False)
            End If

            If Me.foundListView.View = View.LargeIcon Then
                ' The worker is not the UI thread, so icon loading is marshalled onto it.
                Me.Invoke(New dlShowDelegate(AddressOf LoadListViewIcon), New Object() {Me.foundListView})
            End If

            Me.RefreshControlState(False)

        Catch ex As Exception
            Welmero.CoreFoundation.Common.Log("SearchThread:" & CoreFoundation.Common.GetExceptionMessage(ex))
        End Try

    End Sub


    ''' <summary>
    ''' Starts a new search from the current folder, stopping any search still running first.
    ''' </summary>
    Private Sub DoSearch()

        Dim selectedNode As TreeNode = Nothing
        Dim paras As SearchPara = Nothing
        Dim searchNode As TreeNode = Nothing

        '停止搜索线程
        Try
            If Me.searchThread IsNot Nothing Then
                If Me.searchThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                    Me.searchThread.Abort()
                End If
            End If
        Catch

        End Try

        ' Processes pending messages after the abort, before the tree selection changes.
        Application.DoEvents()

        ' When the last node was the search node itself, currentNodePath is kept, so repeating a
        ' search stays in the same device folder.
        If Me.lastNodePath <> TreeNodeType.FileSearch.ToString() Then
            Me.currentNodePath = Me.lastNodePath
        End If

        selectedNode = Me.GetCurrentTreeView().SelectedNode

        ' True only when the selected node's Tag is the FileSearch enum value.
        Dim isSearchNode As Boolean = selectedNode IsNot Nothing AndAlso TypeOf selectedNode.Tag Is TreeNodeType AndAlso CType(selectedNode.Tag, TreeNodeType) = TreeNodeType.FileSearch

        If Not isSearchNode Then

            ' The checked tab decides where the result node lives: under "ROOT" with key "manage",
            ' or at the top level with key "fileSearchResult".
            If Me.btnFolderManage.Checked Then

                ' The result node is created only once, at index 0 under "ROOT", and is found
                ' again later by its key.
                If Me.GetCurrentTreeView().Nodes("ROOT").Nodes("manage") Is Nothing Then
                    '将搜索结果添加到文件管理节点下
                    searchNode = Me.GetCurrentTreeView().Nodes("ROOT").Nodes.Insert(0, "manage", Language.GetString("searchResult"), "file_search")
                    searchNode.SelectedImageKey = "file_search"
                    searchNode.Tag = TreeNodeType.FileSearch
                End If

                ' Selected whether the node was just created or already existed.
                Me.GetCurrentTreeView().SelectedNode = Me.GetCurrentTreeView().Nodes("ROOT").Nodes("manage")

            ElseIf Me.btnDocumentManage.Checked Then

                If Me.GetCurrentTreeView().Nodes("fileSearchResult") Is Nothing Then
                    searchNode = Me.GetCurrentTreeView().Nodes.Insert(0, "fileSearchResult", Language.GetString("fileSearch"), "file_search")
                    searchNode.SelectedImageKey = "file_search"
                    searchNode.Tag = TreeNodeType.FileSearch
                End If

                Me.GetCurrentTreeView().SelectedNode = Me.GetCurrentTreeView().Nodes("fileSearchResult")

            End If

        End If

        ' Falls back to "/" when the folder no longer exists on the device.
        If Not Me.phoneDevice.Exists(Me.searchDocumentHandle, Me.currentNodePath) Then
            Me.currentNodePath = "/"
        End If

        '重置视图
        Me.foundListView.Items.Clear()

        Me.ChangeNodeType()

        ' The options are read here on the UI thread, so the worker never touches these controls.
        paras = New SearchPara(Me.currentNodePath, tbSearch.Text, Me.tsmiSearchFolder.Checked, Me.tsmiSearchFolderTop.Checked, tsmiSearchApp.Checked)

        Me.searchThread = New Thread(AddressOf OnBeginSearch)

        ' True值将允许 .NET 随着所有前台线程的关闭结束托管的后台线程.
        Me.searchThread.IsBackground = True

        ' The argument becomes the paras object received by OnBeginSearch.
        Me.searchThread.Start(paras)

    End Sub


    ''' <summary>
    ''' Aborts the worker, then, if a search was marked running, restores the normal labels and
    ''' loads icons for what was found. Errors are ignored.
    ''' </summary>
    Private Sub StopSearch()

        Try
            If Me.searchThread IsNot Nothing Then

                '如果使用者还没有停止搜索,停止搜索线程
                If Me.searchThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                    ' 强制停止线程
                    Me.searchThread.Abort()
                End If

            End If

            Application.DoEvents()

            If Me.isSearchRunning Then
                Me.RefreshControlState(False)
                Me.LoadListViewIcon(Me.foundListView)
            End If
        Catch

        End Try

    End Sub

#Region "搜索结果"

    ''' <summary>
    ''' 显示搜索条件
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub RefreshControlState(ByVal isSearching As Boolean)

        ' Set before the Invoke check, so it is assigned on the calling thread and again when the
        ' call reruns on the UI thread.
        Me.showsSearchResults = isSearching

        Try

            ' Called from the worker, the method reruns itself on the UI thread and returns.
            If Me.InvokeRequired Then
                Me.Invoke(New RefreshControlStateHandler(AddressOf RefreshControlState), New Object() {isSearching})
                Exit Sub
            End If

            If isSearching Then

                lblFilePath.Text = Language.GetString("searchResultAt") & Me.currentNodePath
                picSearch.Visible = True
                btnSearchCancel.Visible = True

            Else

                lblFilePath.Text = Language.GetString("currentFolder") & Me.currentNodePath
                picSearch.Visible = False
                btnWhereIsFile.Visible = False

            End If

            Me.filePathLabelText = Me.lblFilePath.Text

            picSearch.Visible = isSearching
            ' Shows how many items the result list holds at this moment.
            Me.CountInfo(lblTotalCount, Me.foundListView.Items.Count, True)

            btnShowPic.Visible = False

        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Puts Spliter2 at the left edge, one pixel wide and as tall as Spliter1.
    ''' </summary>
    Private Sub ResetSpliter(ByVal sender As Object, ByVal e As EventArgs)
        Spliter2.Location = New Point(1, 0)
        Spliter2.Size = New Size(1, Spliter1.Height)
    End Sub

#End Region

#Region "文本框"
    ''' <summary>
    ''' 快捷方式  方向键上下选择列表 回车打开相应应用
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tbSearch_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)

        ' Ctrl+F always focuses the search box; the keys below act only under their focus
        ' conditions.
        If e.Control AndAlso e.KeyCode = Keys.F Then
            tbSearch.Focus()
            Exit Sub
        End If

        If e.KeyCode = Keys.Return AndAlso Not tbSearch.Focused Then
            Me.OpenSelectedItem(Me.GetCurrentListView())
            Exit Sub
        End If

        If e.KeyCode = Keys.Back Then
            ' Backspace navigates back only away from the device node and while neither text box
            ' has focus, so typing still deletes characters.
            If Me.selectedNodeType <> TreeNodeType.Device AndAlso Not tbSearch.Focused AndAlso Not txtGoToPath.Focused Then
                Me.GoBack()
                Exit Sub
            End If
        End If

        ' Delete removes items only while the list view has focus.
        If e.KeyCode = Keys.Delete AndAlso Me.GetCurrentListView().Focused Then
            Me.DoDelete()
            Exit Sub
        End If

    End Sub

#End Region

    ''' <summary>
    ''' Widens or narrows the left column of tlpMain while the splitter is dragged with the left
    ''' button.
    ''' </summary>
    Private Sub Spliter_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)

        Dim offset As Integer
        Dim firstColumnWidth As Integer

        If Not (Me.isSplitterDragging AndAlso e.Button = MouseButtons.Left) Then
            Exit Sub
        End If

        ' The distance dragged since the point stored in dragStartPoint.
        offset = e.X - Me.dragStartPoint.X

        ' New width is the current column width plus the drag offset.
        firstColumnWidth = CInt(Me.tlpMain.ColumnStyles(0).Width + offset)

        ' Keeps the column between minColumnWidth and the table width minus the splitter minus
        ' minColumnWidth. For example, a width of 800, a splitter of 4 and a minimum of 150 allow 150
        ' to 646.
        If firstColumnWidth < Me.minColumnWidth Then
            '节点最小为minColumnWidth
            firstColumnWidth = Me.minColumnWidth
        ElseIf firstColumnWidth >= Me.tlpMain.ClientRectangle.Width - Me.Spliter1.ClientRectangle.Width - Me.minColumnWidth Then
            '超过最大值
            firstColumnWidth = Me.tlpMain.ClientRectangle.Width - Me.Spliter1.Width - Me.minColumnWidth
        End If

        ' Keeps the left panel visible while it is being resized.
        Me.pnlLeft.Visible = True

        Me.tlpMain.ColumnStyles(0).Width = firstColumnWidth

        '将文件目录的宽度设定为面板的1/2
        Me.btnDocumentManage.Width = CInt(firstColumnWidth / 2)
        Me.btnDocumentManage.Location = New Point(0, Me.btnDocumentManage.Location.Y)

        ' The two tab buttons share the column: at width 300 btnDocumentManage gets 150 at x 0 and
        ' btnFolderManage 152 at x 150.
        Me.btnFolderManage.Width = CInt(firstColumnWidth / 2 + 2)
        Me.btnFolderManage.Location = New Point(CInt(firstColumnWidth / 2), Me.btnFolderManage.Location.Y)

    End Sub

#Region "鼠标事件"

    ''' <summary>
    ''' Ends a drag for either splitter when the left button is released.
    ''' </summary>
    Private Sub Spliter_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Spliter2.MouseUp, Spliter1.MouseUp

        If e.Button = MouseButtons.Left Then
            Me.isSplitterDragging = False
        End If

    End Sub

#End Region

    Private Sub tsmiCopyPath_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiCopyPath.Click
        Me.CopyPath()
    End Sub

    Private Sub tsmiOpenFolder_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiOpenFolder.Click
        Me.LocateSelectedItem()
    End Sub

    Private Sub tsmiUploadToPhone_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiUploadToPhone.Click
        Me.UploadToPhone()
    End Sub

    ''' <summary>
    ''' No Handles clause here; any item attached to this handler runs RunCommand.
    ''' </summary>
    Private Sub OnMenuItemClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.RunCommand()
    End Sub

    Private Sub tsmiDownLoadToPC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiDownLoadToPC.Click
        Me.DownloadSelectedItems()
    End Sub

    ''' <summary>
    ''' Refresh reloads the view through ChangeTreeNode.
    ''' </summary>
    Private Sub tsmiRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiRefresh.Click
        Me.ChangeTreeNode()
    End Sub

    ''' <summary>
    ''' Opens the plist editor for the first selected item when its tagged path lies under the
    ''' preferences folder.
    ''' </summary>
    Private Sub OnEditPlist(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Dim lvitm As ListViewItem
        Dim lvw As ListView = Me.GetCurrentListView()

        If lvw.SelectedItems.Count = 0 Then Exit Sub

        lvitm = lvw.SelectedItems.Item(0)

        If lvitm.Tag IsNot Nothing Then

            ' Only entries whose tagged full path lies under the preferences folder open the
            ' editor. The tagged full path is passed as the file path.
            If lvitm.Tag.ToString.StartsWith("/var/mobile/Library/Preferences") Then

                Dim filPath As String = lvitm.Tag.ToString

                Dim frmPlistEdit As quameVik.frmPlistEdit
                Dim filClient As IntPtr = Me.GetCurrentAfcHandle()

                frmPlistEdit = New quameVik.frmPlistEdit(Me.mainApp)

                ' Results from a search were listed through searchDocumentHandle, so the editor
                ' uses that handle instead of the current one.
                If Me.selectedNodeType = TreeNodeType.FileSearch Then
                    filClient = Me.searchDocumentHandle
                End If

                frmPlistEdit.InitEdit(filPath, Me.phoneDevice, filClient)

            End If

        End If

        ' Reached whenever something is selected, whether or not the editor was opened.
        ShowWaiting(False)

    End Sub

End Class

End Namespace
