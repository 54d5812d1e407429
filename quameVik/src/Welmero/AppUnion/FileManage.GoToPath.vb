' Navigates the device file tree to a path, picks the list view for the current node type, limits
' how many selected files may be deleted or shared, and opens the Sina Weibo sharing plugin.
' GoToPath adds a leading slash to the typed path and checks that it exists. It then calls
' LocateFile, which first looks for a direct child of the selected tree node and otherwise falls
' back to OpenFile_Normal. OpenFile_Normal walks down from a root node, loading and expanding each
' level. Both use GetBestMathchTreeNode when several nodes share a key, and share pNodeType,
' canIsExpand and currentRootPath.
Imports System.IO

Imports Welmero.Device
Imports Welmero.Components
Imports Welmero.Utils
Imports Welmero.AppUnion.FileManage
Imports Welmero.Media
Imports Welmero.Device.PMDBean


Namespace Welmero.AppUnion
Partial Public Class FileManage
    Inherits tbBaseGuiForm

    Private lsvFile As tbListView
    Private lsvSearch As tbListView
    ''' <summary>
    ''' Kind of node being browsed; it decides which list view GetListView returns, whether
    ''' LocateFile reports a missing path, and which root OpenFile_Normal starts from.
    ''' </summary>
    Private pNodeType As TreeNodeType
    ''' <summary>
    ''' Cleared just before each Expand call made in this code and set back to True right after, so
    ''' it is False only while the code itself is expanding a node.
    ''' </summary>
    Private canIsExpand As Boolean

    ''' <summary>
    ''' Created on first use by ShowSinaWeiBo from the application's service provider, then reused.
    ''' </summary>
    Private SinaHander As PluginSinaWeiBo
    Private lsvFileSharing As tbListView
    ''' <summary>
    ''' Holds the target path of the latest OpenFile_Normal call.
    ''' </summary>
    Private lastLocatePath As String
    ''' <summary>
    ''' Key of the root node OpenFile_Normal searches for when the node type is not MyFavorite.
    ''' </summary>
    Private currentRootPath As String

    ''' <summary>
    ''' 转到地址的过程
    ''' </summary>
    Private Sub GoToPath()
        ' For example "var/mobile" becomes "/var/mobile"; blank or whitespace-only text is left
        ' unchanged and goes to the else branch below.
        If txtGoToPath.Text.Trim().Length > 0 Then
            If Not txtGoToPath.Text.StartsWith("/") Then
                txtGoToPath.Text = "/" & txtGoToPath.Text
            End If
        End If
        If txtGoToPath.Text.Trim().Length <> 0 Then
            If iPhone.Exists(txtGoToPath.Text) Then
                LocateFile(txtGoToPath.Text)
                Me.psnlSearch(False)
            Else
                MessageBox.Show(String.Format(Language.GetString("文件夹[\0]不存在。"), txtGoToPath.Text), Language.GetString("提示"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Else
            ' Blank input is not navigated, and focus returns to the box so a path can be typed.
            MessageBox.Show(Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
            txtGoToPath.Focus()
        End If
    End Sub


    ''' <summary>
    ''' 定位到指定路径的文件
    ''' </summary>
    Private Function LocateFile(ByVal path As String) As Boolean
        Dim result As Boolean = False
        Dim hAfc As IntPtr
        Dim arrNodes() As TreeNode
        Dim node As TreeNode
        Dim selNode As TreeNode
        Try
            ' The existence checks below run against this handle, unlike the path-only check in
            ' GoToPath.
            hAfc = GetCurrentAfcHandle()
            If Not iPhone.Exists(hAfc, path) Then
                ' A missing path is reported and rejected only outside the Device and
                ' iTunesFileSharing node types; those two go on and try to locate it anyway.
                If pNodeType <> TreeNodeType.Device AndAlso pNodeType <> TreeNodeType.iTunesFileSharing Then
                    MessageBox.Show(String.Format(Language.GetString("文件或目录[\0]不存在。"), path), Language.GetString("提示"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            End If

            If path = "" Then
                Me.tvwLeft.SelectedNode = Me.tvwLeft.Nodes.Find("", True)(0)
                Return result
            End If

            If path = "" Then
                Me.tvwLeft.SelectedNode = Me.tvwLeft.Nodes.Find("", True)(0)
                Return result
            End If

            If pNodeType <> TreeNodeType.iTunesFileSharing Then
                If iPhone.Exists(hAfc, path) AndAlso Not path.StartsWith("") Then
                    Return result
                End If
            End If

            If Me.tvwLeft.SelectedNode Is Nothing OrElse Me.tvwLeft.SelectedNode.Name = "" Then
                result = CBool(OpenFile_Normal(path))
                Return result
            End If

            ' TreeNodeCollection.Find matches node keys (Name) against the full path and, with
            ' False, searches only the direct children of the selected node.
            arrNodes = Me.tvwLeft.SelectedNode.Nodes.Find(path, False)
            If arrNodes.Length = 0 Then
                result = CBool(OpenFile_Normal(path))
                Return result
            End If

            node = GetBestMathchTreeNode(arrNodes, path)
            If node Is Nothing Then
                Return False
            End If

            selNode = Me.tvwLeft.SelectedNode
            ' A collapsed parent is expanded first so the child can be shown and selected.
            If Not selNode.IsExpanded Then
                canIsExpand = False
                selNode.Expand()
                canIsExpand = True
            End If
            node.EnsureVisible()
            Me.tvwLeft.SelectedNode = node
            result = True
        Catch ex As Exception
        End Try
        Return result
    End Function

    ''' <summary>
    ''' 确定最合适匹配的节点
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetBestMathchTreeNode(ByVal e() As TreeNode, ByVal tFilePath As String) As TreeNode
        ' A single match is returned as it is. With several, the last one whose Text equals the
        ' file name wins because the loop never breaks; for "/a/b.txt" that is a node titled
        ' "b.txt". If none matches, the first is used. An empty array reaches e(0) and throws
        ' IndexOutOfRangeException, so both callers pass only non-empty results.
        Dim result As TreeNode = Nothing
        Dim fileName As String = Path.GetFileName(tFilePath)
        Dim node As TreeNode
        If e.Length = 1 Then
            result = e(0)
        Else
            For index As Integer = 0 To e.Length - 1
                node = e(index)
                If node.Text = fileName Then
                    result = node
                End If
            Next
            If result Is Nothing Then
                result = e(0)
            End If
        End If
        Return result
    End Function

    ''' <summary>
    ''' Returns a boxed Boolean that LocateFile converts with CBool. It returns True only when the
    ''' walk reaches a node keyed by the full path. If a level cannot be found even after one
    ''' reload, it selects the deepest node reached and returns False.
    ''' </summary>
    Private Function OpenFile_Normal(ByVal fFilePath As String) As Object
        Dim result As Boolean
        Dim rNode As TreeNode
        Dim index As Integer
        Dim strPath As String
        Dim fullPath As String
        Dim isLoaded As Boolean
        Dim para As ThreadPara
        Dim arrNodes() As TreeNode
        Dim arrFind() As TreeNode

        result = False
        rNode = Nothing
        index = 1
        lastLocatePath = fFilePath

        arrNodes = Nothing
        If pNodeType = TreeNodeType.MyFavorite Then
            arrNodes = tvwLeft.Nodes.Find("", True)
            ' The last node in the Find results is taken as the root.
            rNode = arrNodes(arrNodes.Length - 1)
        Else
            arrNodes = tvwLeft.Nodes.Find(currentRootPath, True)
            rNode = arrNodes(arrNodes.Length - 1)
        End If

        fullPath = rNode.FullPath
        If currentRootPath <> "" AndAlso pNodeType = TreeNodeType.FileSearch Then
            fullPath = ""
            index = fullPath.Length
        End If

        If Not rNode.IsExpanded Then
            ' The root's children are loaded through LoadPathThread before Expand is called.
            para = New ThreadPara(Guid.NewGuid().ToString(""), rNode.Name, fullPath, TreeNodeType.Other, False, True, True)
            LoadPathThread(para)
            canIsExpand = False
            rNode.Expand()
            canIsExpand = True
        End If

        strPath = ""
        Do
            ' Each outer pass takes a longer prefix of fFilePath as strPath; when index is not
            ' beyond 1, the whole path is used.
            If index < fFilePath.Length Then
                index = fFilePath.IndexOf("", index + "".Length)
            End If
            If index > 1 Then
                strPath = fFilePath.Substring(0, index)
            Else
                strPath = fFilePath
            End If

            isLoaded = False
            Do
                ' The child keyed by the current prefix becomes the next node to descend into, and
                ' is loaded and expanded if it is collapsed.
                arrFind = rNode.Nodes.Find(strPath, False)
                If arrFind.Length > 0 Then
                    rNode = GetBestMathchTreeNode(arrFind, strPath)
                    If Not rNode.IsExpanded Then
                        para = New ThreadPara(Guid.NewGuid().ToString(""), rNode.Name, rNode.FullPath, TreeNodeType.Other, False, True, True)
                        LoadPathThread(para)
                        canIsExpand = False
                        rNode.Expand()
                        canIsExpand = True
                    End If
                    Exit Do
                End If

                ' Stop here after a failed reload, or when the current node already is the target,
                ' selecting it and returning result, which is still False.
                If isLoaded OrElse rNode.Name = fFilePath Then
                    rNode.EnsureVisible()
                    tvwLeft.SelectedNode = rNode
                    Return result
                End If

                ' On the first miss, the current node's children are reloaded once and the search
                ' is retried.
                isLoaded = True
                para = New ThreadPara(Guid.NewGuid().ToString(""), rNode.Name, rNode.FullPath, TreeNodeType.Other, False, True, True)
                LoadPathThread(para)
            Loop

            ' The message queue is pumped between levels so the tree can repaint during a deep
            ' walk.
            Application.DoEvents()
            If strPath = fFilePath Then
                result = True
                rNode.EnsureVisible()
                tvwLeft.SelectedNode = rNode
                Return result
            End If
        Loop
    End Function

    ''' <summary>
    ''' 获取当前面板
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetListView() As tbListView
        ' lsvFile is the default panel; the search and file-sharing node types switch to their own
        ' list views.
        Dim lsv As tbListView
        lsv = lsvFile
        If pNodeType = TreeNodeType.FileSearch Then
            lsv = lsvSearch
        ElseIf pNodeType = TreeNodeType.iTunesFileSharing OrElse pNodeType = TreeNodeType.DocumentFileSharing Then
            lsv = lsvFileSharing
        End If
        Return lsv
    End Function

    ''' <summary>
    ''' Nothing selected returns False. In the camera folder or elsewhere, more than 3 items shows a
    ''' message and returns False. In the wallpaper folder the limit is 1, so 2 selected photos are
    ''' refused.
    ''' </summary>
    Private Function CheckDeleteFilesCount() As Boolean
        Dim path As String
        Dim pListView As tbListView = GetListView()
        If pListView.SelectedItems.Count = 0 Then
            Return False
        End If
        path = pListView.SelectedItems(0).Name

        ' Only the first selected item's path decides which folder rule applies to the whole
        ' selection.
        If path.StartsWith(iPhone.iPath.CameraFolder) Then
            If pListView.SelectedItems.Count > 3 Then
                MessageBox.Show(Language.GetString("一次只能删除 [3] 个文件或者一个文件夹. 如果要删除更多的文件，建议你使用 iTunes 来删除它们。"))
                Return False
            End If
            Return True
        End If

        If path.StartsWith(iPhone.iPath.WallpaperFolder) Then
            If pListView.SelectedItems.Count > 1 Then
                MessageBox.Show(Language.GetString("[墙纸]相册文件夹，只能删除一张照片。"))
                Return False
            Else
                Return True
            End If
        End If

        If pListView.SelectedItems.Count > 3 Then
            MessageBox.Show(Language.GetString("一次只能删除 [3] 个文件或者一个文件夹. 如果要删除更多的文件，建议你使用 iTunes 来删除它们。"))
            Return False
        End If
        Return True
    End Function

    Private Sub _SingWeiBoClickHander(ByVal sender As Object, ByVal e As EventArgs)
        If Me.CheckShareFiles() Then
            ShowSinaWeiBo()
        End If
    End Sub

    Private Sub _PublicToWeiboClickHander(ByVal sender As Object, ByVal e As EventArgs)
        ' Publishing is gated by the same selection-count rules as deletion.
        If CheckDeleteFilesCount() Then
            ShowSinaWeiBo()
        End If
    End Sub

    Private Sub ShowSinaWeiBo()
        If SinaHander Is Nothing Then
            SinaHander = CType(CType(mApplication, IServiceProvider).GetService(GetType(PluginSinaWeiBo)), PluginSinaWeiBo)
        End If
        ' The text and image callback is registered again on every show, pointing at
        ' GetWeiBoTextImg.
        SinaHander.SetTextImgHander(New SinaWeiBoHandler(AddressOf GetWeiBoTextImg))
        SinaHander.Show()
    End Sub

    Private Sub TransferChnageddHander(ByVal e As DataTransferEventArgs)
        ' The only thing this handler does is pump the message queue.
        Application.DoEvents()
    End Sub
End Class
End Namespace
