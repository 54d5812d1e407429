' Fills the form's folder trees and reacts to selection and expansion there, driving the list
' views shown beside them. AddTreeNode, AddTreeNodeList and ClearChildle re-invoke themselves on
' the UI thread when called from another thread, so background loaders can use them. GetListView
' resets a list view to a five-column details layout and rewires its event handlers according to
' node type. On selection, the node type decides what is done: for most types a matching list view
' is brought to the front, and file counts are refreshed. m_CurTreeNodeType records the active
' type so the view is switched only when that type changes.
Imports Welmero.Components
Imports Welmero.Tools
Imports Welmero.DeviceIO
Imports PkgInstaller
Imports System.Security.Permissions
Imports System.Drawing.Printing
Imports System.Runtime.InteropServices

Namespace Welmero.AppUnion

Partial Public Class FileManage
    Inherits Components.tbBaseGuiForm

#Region " Windows Form Designer generated code "
#End Region

#Region " 变量定义 "

    ''' <summary>本地文件</summary>
    Private m_lstvLocalFile As tbListView

    ''' <summary>
    ''' List view brought to the front for FileSearch nodes.
    ''' </summary>
    Private m_lstvDocument As tbListView

    ''' <summary>APP</summary>
    Private m_lstvApp As tbListView
    ''' <summary>
    ''' List view brought to the front for VoiceMemo nodes.
    ''' </summary>
    Private m_lstvVoice As tbListView

    ''' <summary>
    ''' Set on the first VoiceMemo selection so that LoadVoiceMemos runs only once per form
    ''' instance.
    ''' </summary>
    Private m_isVoiceMemoOpen As Boolean    '是否打开过语音文件

    ''' <summary>
    ''' View mode copied onto a list view when it becomes the front view.
    ''' </summary>
    Private m_CurModel As View
    ''' <summary>
    ''' Node type whose view was last activated; each selection compares against it so that view
    ''' switching and UpdateButtonStatus run only on a type change.
    ''' </summary>
    Private m_CurTreeNodeType As TreeNodeType
    ''' <summary>
    ''' AfterExpand sets this true at the end of every expansion; while it is still false, the lazy
    ''' child load in that handler is skipped.
    ''' </summary>
    Private m_ExpandAllFlag As Boolean   '是否有展开全部
    ''' <summary>
    ''' An expanded node whose Name equals this path does not get its children lazy-loaded in
    ''' AfterExpand.
    ''' </summary>
    Private m_CurDocumentPath As String  '当前选择的文档
#End Region

    ''' <summary>
    ''' Invoke is synchronous, so the caller's thread waits until the UI thread has built and
    ''' attached the node.
    ''' </summary>
    Public Sub AddTreeNode(ByVal node As TreeNode, ByVal subNode As TreeNode)
        If Me.InvokeRequired Then
            Me.Invoke(New FileManageInvokeAddTreeNode(AddressOf AddTreeNode), New Object() {node, subNode})
        Else
            ' Built before being attached, so the node is complete when the tree first shows it.
            BuildTreeNodeForFileManage(subNode)
            node.Nodes.Add(subNode)
            ' Pumps pending messages so the tree repaints during long loads; this also lets other
            ' event handlers run in the middle of a load.
            Application.DoEvents()
        End If
    End Sub

    ' 添加一些文件状态，方便计算大小
    Public Sub AddTreeNodeList(ByVal node As TreeNode, ByVal subNodeList As System.Collections.Generic.List(Of TreeNode))
        ' Unlike AddTreeNode, this attaches the whole list first and builds each node afterwards,
        ' with a message pump after each one.
        Dim curChildNode As TreeNode
        If Me.InvokeRequired Then
            Me.Invoke(New FileManageInvokeAddTreeNodeList(AddressOf AddTreeNodeList), New Object() {node, subNodeList})
        Else
            node.Nodes.AddRange(subNodeList.ToArray)
            Application.DoEvents()
            For Each curChildNode In subNodeList
                BuildTreeNodeForFileManage(curChildNode)
                Application.DoEvents()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Clears all children of the given node; safe to call from worker threads.
    ''' </summary>
    Private Sub ClearChildle(ByVal e As TreeNode)
        If Me.InvokeRequired Then
            Me.Invoke(New FileManageInvokeClearChildle(AddressOf ClearChildle), New Object() {e})
            ' Without this exit, the clear would run a second time on the calling thread after the
            ' UI thread had already done it.
            Exit Sub
        End If
        e.Nodes.Clear()
    End Sub

    ''' <summary>
    ''' 修改节点
    ''' </summary>
    ''' <param name="srcPath"></param>
    ''' <param name="desPath"></param>
    Public Sub UpdateTreeNode(ByVal srcPath As String, ByVal desPath As String)

        ' Search is limited to descendants of tvwLeft's selected node, matching the node key
        ' (Name), which holds the path; searchAllChildren True includes every nesting level.
        Dim fileSearchResult As TreeNode() = Me.tvwLeft.SelectedNode.Nodes.Find(srcPath, True)

        If fileSearchResult IsNot Nothing AndAlso fileSearchResult.Length > 0 Then
            ' Only the first match is renamed. The key and the caption are both updated, so later
            ' Find calls by the new path succeed.
            fileSearchResult(0).Name = desPath
            fileSearchResult(0).Text = CStr(CoreFoundation.Utility.GetFileName(desPath))
        End If

    End Sub

#Region "List View"

    ''' <summary>
    ''' Reuses the given list view or creates one; clearing items and columns first means repeated
    ''' calls on the same instance do not stack duplicate columns.
    ''' </summary>
    Private Function GetListView(ByVal type As TreeNodeType, ByVal smallImage As ImageList, ByVal largeImage As ImageList, Optional ByVal u As tbListView = Nothing, Optional ByVal dragSupport As Boolean = True) As tbListView
        Dim ret As tbListView
        If u Is Nothing Then
            u = New tbListView
        End If
        ret = u
        ret.Items.Clear()
        ret.Columns.Clear()
        ret.View = View.Details
        ret.GridLines = False
        ret.FullRowSelect = True
        tbListView.SetListViewDoubleBuffer(ret, False)
        ret.MultiSelect = True
        ret.LabelEdit = True
        ret.SmallImageList = smallImage
        ret.LargeImageList = largeImage
        ret.Dock = DockStyle.Fill
        ret.BorderStyle = BorderStyle.None
        ret.AllowDrop = True
        ' Fixed column order: name, size, date, type, path. Header text comes from the Language
        ' string table.
        ret.Columns.Add("colName", Language.GetString("filemanage_st_card_column_name"), 150, HorizontalAlignment.Left, -1)
        ret.Columns.Add("colSize", Language.GetString("filemanage_st_card_column_size"), 80, HorizontalAlignment.Right, -1)
        ret.Columns.Add("colDate", Language.GetString("filemanage_st_card_column_date"), 80, HorizontalAlignment.Center, -1)
        ret.Columns.Add("colType", Language.GetString("filemanage_st_card_column_type"), 130, HorizontalAlignment.Right, -1)
        ret.Columns.Add("colPath", Language.GetString("filemanage_st_card_column_path"), 150, HorizontalAlignment.Left, -1)

        ' Detaching before attaching keeps handlers from firing twice when an instance is
        ' reconfigured; VB's RemoveHandler does nothing for a handler that is not attached.
        RemoveHandler u.AfterLabelEdit, AddressOf ListView_AfterLabelEdit
        RemoveHandler u.DoubleClick, AddressOf OpenItemOnDoubleClick
        RemoveHandler u.DragDrop, AddressOf ListView_DragDrop
        RemoveHandler u.DragEnter, AddressOf ListView_DragEnter
        RemoveHandler u.ItemDrag, AddressOf ListView_ItemDrag
        RemoveHandler u.SelectedIndexChanged, AddressOf ListView_SelectedIndexChanged

        ' FileSearch and MyFavorite views get no drag-drop handlers, although AllowDrop is set.
        ' Other types accept drops, and start item drags only when dragSupport is true.
        Select Case type
            Case TreeNodeType.FileSearch
                AddHandler u.AfterLabelEdit, AddressOf ListView_AfterLabelEdit
                AddHandler u.DoubleClick, AddressOf OpenItemOnDoubleClick
                AddHandler u.SelectedIndexChanged, AddressOf ListView_SelectedIndexChanged

            Case TreeNodeType.MyFavorite
                AddHandler u.AfterLabelEdit, AddressOf ListView_AfterLabelEdit
                AddHandler u.DoubleClick, AddressOf OpenItemOnDoubleClick
                AddHandler u.SelectedIndexChanged, AddressOf ListView_SelectedIndexChanged

            Case Else
                AddHandler u.AfterLabelEdit, AddressOf ListView_AfterLabelEdit
                AddHandler u.DoubleClick, AddressOf OpenItemOnDoubleClick
                AddHandler u.DragDrop, AddressOf ListView_DragDrop
                AddHandler u.DragEnter, AddressOf ListView_DragEnter
                If dragSupport Then
                    AddHandler u.ItemDrag, AddressOf ListView_ItemDrag
                End If
                AddHandler u.SelectedIndexChanged, AddressOf ListView_SelectedIndexChanged

        End Select
        Return ret
    End Function

#End Region

#Region "TreeView事件"

#Region "TreeView掉用的事件"

    ''' <summary>
    ''' Keeps the local-file view in front whenever a node in the document tree is expanded.
    ''' </summary>
    Private Sub tvwLeftDocument_AfterExpand(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwLeftDocument.AfterExpand
        If Me.m_lstvLocalFile IsNot Nothing Then
            Me.m_lstvLocalFile.BringToFront()
        End If

        ' In iTunes file-sharing mode, sharing apps are loaded under the expanded node.
        If Me.m_CurTreeNodeType = TreeNodeType.iTunesFileSharing Then
            Me.LoadSharingApps(e.Node)
        End If

        If Me.m_ExpandAllFlag AndAlso e.Node.Name <> Me.m_CurDocumentPath Then
            ' A single child with empty text is treated as a placeholder. For example, a folder
            ' node whose only child is "" gets its real children loaded with arguments False,
            ' True.
            If e.Node.Nodes.Count = 1 AndAlso e.Node.Nodes(0).Text.Length = 0 Then
                Me.LoadChildNodes(e.Node, False, True)
            End If
        End If

        Me.m_ExpandAllFlag = True
    End Sub

    ''' <summary>
    '''TreeView掉用的事件Click
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub TreeView_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvwLeft.AfterSelect, tvwLeftDocument.AfterSelect
        Dim nodeType As TreeNodeType
        Dim isEmpty As Boolean

        ' Selections are ignored unless document management or folder management is the active
        ' mode.
        If Not Me.btnDocumentManage.Checked AndAlso Not Me.btnFolderManage.Checked Then
            Exit Sub
        End If
        Me.SetShownNode(e.Node)

        nodeType = Me.GetNodeType(e.Node)
        ' Tool buttons are disabled and the address label is hidden for every type except
        ' DocumentFileSharing, which handles them in OnAfterSelect.
        If nodeType <> TreeNodeType.DocumentFileSharing Then
            Me.SetToolButtonsState(False, False, False, False, False, False)
            Me.lblAddress.Visible = False
        End If

        Select Case nodeType
            Case TreeNodeType.FileSearch
                If nodeType <> Me.m_CurTreeNodeType Then
                    Me.m_CurTreeNodeType = nodeType
                    If Me.m_lstvDocument.View <> Me.m_CurModel Then
                        Me.m_lstvDocument.View = Me.m_CurModel
                    End If
                    Me.UpdateButtonStatus()
                    Me.m_lstvDocument.BringToFront()
                End If
                ' Counts are refreshed on every selection, even when the view did not change.
                CoreFoundation.Utility.SetNodeFileCount(e.Node, True, False)
                Me.CountInfo(Me.lblTotalCount, CoreFoundation.Utility.GetFilesCount(Me.m_lstvDocument.Items), True)

            Case TreeNodeType.MyFavorite
                If nodeType <> Me.m_CurTreeNodeType Then
                    Me.m_CurTreeNodeType = nodeType
                    If Me.m_lstvApp.View <> Me.m_CurModel Then
                        Me.m_lstvApp.View = Me.m_CurModel
                    End If
                    Me.UpdateButtonStatus()
                    Me.psnlSearch(False)
                    Me.m_lstvApp.BringToFront()
                End If
                CoreFoundation.Utility.SetNodeFileCount(e.Node, True, False)
                Me.CountInfo(Me.lblTotalCount, Me.m_lstvApp.Items.Count, True)

            Case TreeNodeType.VoiceMemo
                If nodeType <> Me.m_CurTreeNodeType Then
                    Me.m_CurTreeNodeType = nodeType
                    Me.m_lstvVoice.BringToFront()
                End If
                Me.UpdateButtonStatus()
                ' Voice memos are fetched only on the first VoiceMemo selection; later selections
                ' reuse the list.
                If Not Me.m_isVoiceMemoOpen Then
                    Me.m_isVoiceMemoOpen = True
                    Me.LoadVoiceMemos()
                End If
                CoreFoundation.Utility.SetNodeFileCount(e.Node, True, False)
                Me.CountInfo(Me.lblTotalCount, Me.m_lstvVoice.Items.Count, True)

            Case TreeNodeType.iTunesFileSharing
                Me.CreateView(TreeNodeType.iTunesFileSharing, e.Node)

            Case TreeNodeType.DocumentFileSharing
                Me.OnAfterSelect(TreeNodeType.DocumentFileSharing, e.Node)

            Case Else
                If nodeType <> Me.m_CurTreeNodeType Then
                    Me.m_CurTreeNodeType = nodeType
                    If Me.m_lstvLocalFile.View <> Me.m_CurModel Then
                        Me.m_lstvLocalFile.View = Me.m_CurModel
                    End If
                    Me.UpdateButtonStatus()
                    Me.m_lstvLocalFile.BringToFront()
                End If

                ' Selecting an app node forces app search on.
                If (Me.m_CurTreeNodeType = TreeNodeType.UserApp OrElse Me.m_CurTreeNodeType = TreeNodeType.SystemApp) AndAlso Not Me.tsmiSearchApp.Checked Then
                    Me.tsmiSearchApp.Checked = True
                End If

                isEmpty = False
                ' No children, or only the empty placeholder child, means the node has not been
                ' loaded yet. This flag is passed to LoadChildNodes.
                If e.Node.Nodes.Count = 0 OrElse (e.Node.Nodes.Count = 1 AndAlso e.Node.Nodes(0).Text.Length = 0) Then
                    isEmpty = True
                End If
                Me.LoadChildNodes(e.Node, True, isEmpty)
                Me.SetLoadingState(False)
                Me.CountInfo(Me.lblTotalCount, CoreFoundation.Utility.GetFilesCount(Me.m_lstvVoice.Items), False)
        End Select

    End Sub

#End Region

#End Region

End Class

End Namespace
