' Handles selection in the left tree view: it decides which list view to bring forward, keeps the
' view-mode buttons, path box, search box and favorite button in step, and loads the selected
' folder. tvwLeft_AfterSelect picks a list view from the stored mTreeNodeType and loads
' placeholder children. tvwLeft_AfterSelect_End reads the node's own type from its Tag, updates
' mTreeNodeType and then calls SetTreeViewLeft, which branches on that field to set the path text
' and call ShowNodeFolder and AddPathHistory. View modes, the saved search text and the favorite
' paths are shared between these handlers.
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports System.Text
Imports Welmero.Device
Imports Welmero.Device.Application

Imports System.IO
Imports Welmero.Device.Backup
Namespace quameVik
Partial Public Class frmFile
    Inherits frmFileBase

#Region "Declare"
    Private mSearchResultListView As tbListView
    Private mMyFavoriteListView As tbListView
    ''' <summary>
    ''' View mode used for general nodes; app nodes (UserApp, SystemApp, FileSharing) use
    ''' mAppListViewMode instead.
    ''' </summary>
    Private mListViewMode As System.Windows.Forms.View
    Private mAppListViewMode As System.Windows.Forms.View
    ''' <summary>
    ''' Starts False and is set True at the end of every tvwLeft_AfterSelect, so in this code only
    ''' the first selection skips the placeholder child load.
    ''' </summary>
    Private mSelectLoadsChildren As Boolean
    Private mSharingListView As tbListView
    ''' <summary>
    ''' Compared with a node's Name to recognise the sharing root node.
    ''' </summary>
    Private mSharingNodeName As String
    Private mSearching As Boolean
    Private mPathText As String
    Private mFavoriteDB As MusicDB
    Private mFavoritePaths As List(Of String)
    ''' <summary>
    ''' Holds the search box text while a non-search node is selected, and is put back when a
    ''' FileSearch node is selected again.
    ''' </summary>
    Private mSavedSearchText As String

#End Region

    ''' <summary>
    ''' Selects the first top-level node whose Text equals sku. If none matches, it clears the
    ''' selection and the sharing list, and the control panel and sharing list are enabled only on a
    ''' match.
    ''' </summary>
    Public Sub SetTreeNode(ByVal sku As String)
        Dim blnFound As Boolean = False
        Dim tn As TreeNode

        ' Waits once for an empty tree and does not check again, so the loop can still find
        ' nothing.
        If tvwLeft.Nodes.Count <= 0 Then
            Utility.WaitSeconds(1)
        End If

        For Each tn In tvwLeft.Nodes
            If tn.Text = sku Then
                tvwLeft.SelectedNode = tn
                blnFound = True
                Exit For
            End If
        Next

        If Not blnFound Then
            tvwLeft.SelectedNode = Nothing
            mSharingListView.Items.Clear()
        End If

        pnlControl.tbEnabled = blnFound
        mSharingListView.Enabled = blnFound
    End Sub

    ''' <summary>
    ''' Returns Other for a null node, a null Tag or a Tag that is not a TreeNodeType, so callers
    ''' never need a null check.
    ''' </summary>
    Private Function GetNodeType(ByVal tn As TreeNode) As TreeNodeType
        Dim nodeType As TreeNodeType = TreeNodeType.Other

        If tn IsNot Nothing AndAlso tn.Tag IsNot Nothing AndAlso TypeOf tn.Tag Is TreeNodeType Then
            nodeType = CType(tn.Tag, TreeNodeType)
        End If

        Return nodeType
    End Function

    '创建TreeNode
    Public Function CreateTreeNode(ByVal strPath As String, ByVal strName As String, ByVal nodeType As TreeNodeType) As Object
        ' Name carries the path, Text the display name and Tag the type that GetNodeType reads
        ' back.
        Dim objTreeNode As New TreeNode

        objTreeNode.Name = strPath
        objTreeNode.Text = strName
        objTreeNode.ImageKey = "DeviceStatus.ico"
        objTreeNode.SelectedImageKey = "DeviceStatus.ico"
        objTreeNode.Tag = nodeType

        Return objTreeNode
    End Function

    '设置LeftTreeView
    Private Sub SetTreeViewLeft(ByVal treeNode As System.Windows.Forms.TreeNode, ByVal showReadOnly As Boolean, ByVal showVideo As Boolean)
        Dim nodeText As String
        Dim strHead As String

        ' Branches on mTreeNodeType rather than on the node's own Tag, so callers must update that
        ' field before calling.
        If mTreeNodeType = TreeNodeType.FileSharing OrElse mTreeNodeType = TreeNodeType.FileSharingApp OrElse mTreeNodeType = TreeNodeType.Document Then
            mCurrentSelectPath = GetSharingNodePath(treeNode.Name)
            nodeText = treeNode.Text
            ' Nodes whose text starts with "Favorites" show their Name (path) instead of their
            ' label.
            If treeNode.Text.StartsWith("Favorites") Then
                nodeText = treeNode.Name
            End If
            txtFilePath.Text = nodeText
            mPathText = nodeText
            lblAppName.Text = nodeText

        ElseIf mTreeNodeType = TreeNodeType.Common OrElse mTreeNodeType = TreeNodeType.FileSystem OrElse _
               mTreeNodeType = TreeNodeType.Device OrElse mTreeNodeType = TreeNodeType.MyFavorite Then
            ' These root-style node types reset the current path to the root "/".
            mCurrentSelectPath = "/"
            txtFilePath.Text = treeNode.Text
            mPathText = treeNode.Text

        Else
            strHead = GetTreeNodeHeadText(treeNode)
            txtFilePath.Text = strHead
            mPathText = strHead
            mCurrentSelectPath = treeNode.Name
            UpdateFavoriteButton(Me, mPathText)
        End If

        ' Runs for every branch: the folder is always shown and the node's Name is always added to
        ' the back history.
        ShowNodeFolder(treeNode, showReadOnly, showVideo)
        AddPathHistory(treeNode.Name)
    End Sub

    '获取TreeNode的路径显示内容
    Private Function GetTreeNodeHeadText(ByVal tn As TreeNode) As String
        ' Defaults to the node's Name; some node types replace it with a device name, a localized
        ' label or a full tree path.
        Dim strHead As String = tn.Name

        If mTreeNodeType = TreeNodeType.Device Then
            strHead = mDevice.DeviceName
        ElseIf mTreeNodeType = TreeNodeType.MyFavorite Then
            strHead = Language.GetString("file.txtPath.myfavorite") ' 我的收藏
        ElseIf mTreeNodeType = TreeNodeType.FileSearch Then
            strHead = Language.GetString("file.txtPath.devices")
        ElseIf mTreeNodeType = TreeNodeType.FileSharing Then
            strHead = GetFullTreeNodePath(tn.Text)
        ElseIf mTreeNodeType = TreeNodeType.Document Then
            strHead = Language.GetString("file.txtPath.shared")
        End If

        Return strHead
    End Function

    Private Sub LoadFavoriteFile()
        Dim dicMyFavorite As Dictionary(Of String, Boolean)
        Dim strAddress As String

        ' Only the dictionary keys for the current device are kept; the Boolean values are
        ' ignored. Clearing first makes repeated calls replace the list rather than grow it.
        dicMyFavorite = mFavoriteDB.Get_FavoritePath(mDevice.Identifier)
        mFavoritePaths.Clear()

        For Each strAddress In dicMyFavorite.Keys
            mFavoritePaths.Add(strAddress)
        Next
    End Sub

    Private Sub HasAddMyFavorite(ByVal strAddress As String)
        ' Exact string match against the loaded paths picks the remove-style single-state image,
        ' otherwise the normal add image.
        If mFavoritePaths.Contains(strAddress) Then
            txtFilePath.tbAddToMyFavoriteBg = ImageMgr.getImg_btn_2_MyFavorite_Remove()
            txtFilePath.tbAddToMyFavoriteBgImageState = ImageState.OneState
        Else
            txtFilePath.tbAddToMyFavoriteBg = My.Resources.file_btn_2_myfavorite
            txtFilePath.tbAddToMyFavoriteBgImageState = ImageState.Normal
        End If
    End Sub

    Private Sub tvwLeft_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        Dim nodeType As TreeNodeType = GetNodeType(e.Node)

        ' Uses the stored mTreeNodeType, not the nodeType read from this node.
        Select Case mTreeNodeType
            Case TreeNodeType.FileSharing
                mSharingListView.BringToFront()
                btnImport.tbReadOnly = False
                btnGo.tbReadOnly = False
                btnExport.tbReadOnly = False
                btnDelete.tbReadOnly = False
            Case TreeNodeType.MyFavorite
                mMyFavoriteListView.BringToFront()
            Case TreeNodeType.FileSearch
                mSearchResultListView.BringToFront()
            Case Else
                ' Nodes with an empty Name leave the front list view unchanged.
                If mListView IsNot Nothing AndAlso e.Node.Name <> "" Then
                    mListView.BringToFront()
                End If
        End Select

        If e.Node.Name = mSharingNodeName Then
            LoadSharingNode(e.Node, False, False)
        ElseIf nodeType = TreeNodeType.FileSharing Then
            ShowSharingApp(e.Node)
        ElseIf mSelectLoadsChildren AndAlso e.Node.Name <> mSharingNodeName Then
            ' A single child with empty text marks children not yet loaded, so only such nodes
            ' load their folder here.
            If e.Node.Nodes.Count = 1 AndAlso e.Node.Nodes(0).Text.Length = 0 Then
                ShowNodeFolder(e.Node, False, True)
            End If
        End If

        mSelectLoadsChildren = True
    End Sub

    '创建树节点处理，包括处理分享,Document
    Private Sub tvwLeft_AfterSelect_End(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)
        Dim nodeType As TreeNodeType
        Dim oldView As System.Windows.Forms.View
        Dim boolNeedShowVideo As Boolean
        Dim lvw As System.Windows.Forms.ListView

        If e.Node Is Nothing Then
            Return
        End If

        nodeType = GetNodeType(e.Node)
        ' Example: with "abc" typed under a folder node, selecting the search node restores
        ' mSavedSearchText. Leaving it with "abc" saves it and clears the box, and an empty box
        ' never overwrites the saved text.
        If nodeType = TreeNodeType.FileSearch Then
            txtSearchFile.tbText = mSavedSearchText
        Else
            If txtSearchFile.tbText.Length > 0 Then
                mSavedSearchText = txtSearchFile.tbText
            End If
            txtSearchFile.tbText = String.Empty
            txtSearchFile.SearchTipText = txtSearchFile.SearchTipText
        End If

        Select Case nodeType
            Case TreeNodeType.UserApp, TreeNodeType.SystemApp, TreeNodeType.FileSharing
                ' App and shared-app nodes use the view mode in mAppListViewMode. mListViewMode is saved
                ' before the buttons are synced and restored after, so the general view stays
                ' separate.
                oldView = mListViewMode
                ' Checking a button only when it is not already checked avoids re-triggering its
                ' change when the mode already matches.
                If mAppListViewMode = System.Windows.Forms.View.LargeIcon AndAlso Not btnViewLargeIcon.Checked Then
                    btnViewLargeIcon.Checked = True
                ElseIf mAppListViewMode = System.Windows.Forms.View.Details AndAlso Not btnViewList.Checked Then
                    btnViewList.Checked = True
                End If
                mListViewMode = oldView

            Case Else
                If mListViewMode = System.Windows.Forms.View.LargeIcon AndAlso Not btnViewLargeIcon.Checked Then
                    btnViewLargeIcon.Checked = True
                ElseIf mListViewMode = System.Windows.Forms.View.Details AndAlso Not btnViewList.Checked Then
                    btnViewList.Checked = True
                End If
        End Select

        ' Document nodes keep their panels; every other type hides all six.
        If nodeType <> TreeNodeType.Document Then
            ShowPanels(False, False, False, False, False, False)
        End If

        If nodeType = TreeNodeType.FileSearch Then
            ' List view and button state are switched only when the type changes; SetTreeViewLeft
            ' still runs on every selection.
            If nodeType <> mTreeNodeType Then
                mTreeNodeType = nodeType
                If mSearchResultListView.View <> mListViewMode Then
                    mSearchResultListView.View = mListViewMode
                End If
                UpdateButtonStatus()
                mSearchResultListView.BringToFront()
            End If
            ' Runs after mTreeNodeType is updated because SetTreeViewLeft branches on it.
            SetTreeViewLeft(e.Node, True, False)
            ShowSearchLoading(mSearching)

        ElseIf nodeType = TreeNodeType.MyFavorite Then
            If nodeType <> mTreeNodeType Then
                mTreeNodeType = nodeType
                If mMyFavoriteListView.View <> mListViewMode Then
                    mMyFavoriteListView.View = mListViewMode
                End If
                SetControlStatus()
                ShowSearchLoading(False)
                mMyFavoriteListView.BringToFront()
            End If
            SetTreeViewLeft(e.Node, True, False)
            ' BeginInvoke queues the thumbnail refresh on the UI thread to run after this handler
            ' returns.
            Me.BeginInvoke(New UpdateThumbnailHandler(AddressOf UpdateThumbnailOther), New Object() {mMyFavoriteListView})

        ElseIf nodeType = TreeNodeType.FileSharing OrElse nodeType = TreeNodeType.Video OrElse nodeType = TreeNodeType.iBooks Then
            ' This branch does not assign mTreeNodeType itself. The current list view always
            ' receives the app view mode.
            ShowSharingAppOfType(nodeType, e.Node)
            lvw = GetCurrentListView()
            lvw.View = mAppListViewMode
            lvw.BringToFront()

        ElseIf nodeType = TreeNodeType.Document Then
            ShowDocumentNode(e.Node)
            ReloadNodes(TreeNodeType.Document, e.Node)

        Else
            If nodeType <> mTreeNodeType Then
                mTreeNodeType = nodeType
                ' On a type change, app nodes get the app view mode on mListView and all others
                ' get the general mode.
                If nodeType = TreeNodeType.UserApp OrElse nodeType = TreeNodeType.SystemApp Then
                    If mListView.View <> mAppListViewMode Then
                        mListView.View = mAppListViewMode
                    End If
                Else
                    If mListView.View <> mListViewMode Then
                        mListView.View = mListViewMode
                    End If
                End If
                SetControlStatus()
                mListView.BringToFront()
            End If

            If mTreeNodeType = TreeNodeType.UserApp OrElse mTreeNodeType = TreeNodeType.SystemApp Then
                If Not tsmiSearchApp.Checked Then
                    tsmiSearchApp.Checked = True
                End If
            End If

            boolNeedShowVideo = False
            ' Example: 0 children gives True, one child with empty text gives True (not yet
            ' loaded), one child named "Docs" gives False.
            If e.Node.Nodes.Count = 0 OrElse (e.Node.Nodes.Count = 1 AndAlso e.Node.Nodes(0).Text.Length = 0) Then
                boolNeedShowVideo = True
            End If
            SetTreeViewLeft(e.Node, True, boolNeedShowVideo)
        End If

        btnBack.Enabled = CBool(CanGoBack())
    End Sub

End Class
End Namespace
