' Fills and updates the file browser's left tree and sets up its list views, marshaling each tree
' change onto the form's UI thread with Invoke when called from a worker thread. For the
' FileSharing, Video and EBook form types, a node keeps its full text as a tooltip, and its
' visible text is passed through Common.StringFormat with 16 and True; UpdateTreeNode repeats the
' same rule when a node is renamed. SetListView rebuilds a list view's columns and event wiring
' for each node type, and GetFriendlyString formats a second count as a clock string.
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmFile
    Inherits quameVik.frmFileBase
#Region "Variables"
#End Region
#Region "Functions"
    Public Sub AddTreeNode(ByVal node As TreeNode, ByVal subNode As TreeNode)
        ' Invoke blocks until the UI thread has run the call, so the caller resumes only after the
        ' node is attached.
        If Me.InvokeRequired Then
            Me.Invoke(New AddTreeNodeHandler(AddressOf AddTreeNode), New Object() {node, subNode})
        Else
            ' The placeholder goes on the child before the child joins the tree, and the tooltip
            ' keeps the full name before the visible text is changed.
            AddPlaceholder(subNode)
            If mFormType = FileFormType.FileSharing OrElse mFormType = FileFormType.Video OrElse mFormType = FileFormType.EBook Then
                subNode.ToolTipText = subNode.Text
                subNode.Text = Common.StringFormat(subNode.Text, 16, True)
            End If
            node.Nodes.Add(subNode)
            ' DoEvents lets the tree repaint and handle input between calls when nodes are added
            ' one at a time.
            Application.DoEvents()
        End If
    End Sub
    Public Sub AddTreeNodeList(ByVal node As TreeNode, ByVal subNodeList As List(Of TreeNode))
        If Me.InvokeRequired Then
            Me.Invoke(New AddTreeNodeListHandler(AddressOf AddTreeNodeList), New Object() {node, subNodeList})
        Else
            ' The layout stays suspended while the whole batch is added, and ResumeLayout below
            ' lays it out once.
            tvwLeft.SuspendLayout()
            If mFormType = FileFormType.FileSharing OrElse mFormType = FileFormType.Video OrElse mFormType = FileFormType.EBook Then
                For Each item As TreeNode In subNodeList
                    item.ToolTipText = item.Text
                    item.Text = Common.StringFormat(item.Text, 16, True)
                Next
            End If
            ' Unlike AddTreeNode, the placeholders here are added only after the nodes are already
            ' in the tree.
            node.Nodes.AddRange(subNodeList.ToArray)
            For Each sNode As TreeNode In subNodeList
                ' FileSharingApp nodes get their placeholder from AddPlaceholderByAfc with the
                ' handle held in mFileSharingApp, and all other form types use AddPlaceholder.
                If mFormType = FileFormType.FileSharingApp Then
                    AddPlaceholderByAfc(sNode, False, mFileSharingApp.HAfc)
                Else
                    AddPlaceholder(sNode)
                End If
            Next
            tvwLeft.ResumeLayout()
            Application.DoEvents()
        End If
    End Sub
    Private Sub ClearTreeNodes(ByVal node As TreeNode)
        If Me.InvokeRequired Then
            Me.Invoke(New ClearTreeNodesHandler(AddressOf ClearTreeNodes), New Object() {node})
        Else
            node.Nodes.Clear()
        End If
    End Sub
    Public Sub UpdateTreeNode(ByVal srcPath As String, ByVal desPath As String)
        Dim sNode() As TreeNode
        Dim fileName As String
        ' The search covers only the descendants of the selected node, matches srcPath against
        ' node Name keys, and with True also looks below the first level.
        sNode = DirectCast(tvwLeft.SelectedNode, TreeNode).Nodes.Find(srcPath, True)
        If sNode Is Nothing Then Exit Sub
        If sNode.Length <= 0 Then Exit Sub
        ' Only the first match is renamed; its Name key becomes the full new path, while its text
        ' shows just the file name.
        sNode(0).Name = desPath
        If mFormType = FileFormType.FileSharing OrElse mFormType = FileFormType.Video OrElse mFormType = FileFormType.EBook Then
            fileName = IO.Path.GetFileName(desPath)
            sNode(0).ToolTipText = fileName
            sNode(0).Text = Common.StringFormat(fileName, 16, True)
        Else
            sNode(0).Text = IO.Path.GetFileName(desPath)
        End If
    End Sub
    Private Function SetListView(ByVal nodeType As TreeNodeType, ByVal smallImageList As ImageList, ByVal largeImageList As ImageList, Optional ByVal lstView As tbListView = Nothing, Optional ByVal setDragDrop As Boolean = True) As tbListView
        Dim columnWeight As Integer
        ' When an existing list view is passed in, it is reused and reset below, so callers can
        ' reconfigure the same control.
        If lstView Is Nothing Then
            lstView = New tbListView
        End If
        ' The Name column is 200 wide for FileSystem, UDisk and FileSharingApp, 290 for Document,
        ' Video and EBook, and 150 for every other form type.
        columnWeight = 150
        If mFormType = FileFormType.FileSystem OrElse mFormType = FileFormType.UDisk OrElse mFormType = FileFormType.FileSharingApp Then
            columnWeight = 200
        ElseIf mFormType = FileFormType.Document OrElse mFormType = FileFormType.Video OrElse mFormType = FileFormType.EBook Then
            columnWeight = 290
        End If
        With lstView
            ' Clearing items and columns first means a reused view never keeps rows or columns
            ' from its previous node type.
            .Items.Clear()
            .Columns.Clear()
            .View = mListViewMode
            .GridLines = False
            .FullRowSelect = True
            .HideSelection = False
            .LabelEdit = True
            .ShowItemToolTips = True
            .SmallImageList = smallImageList
            .LargeImageList = largeImageList
            .Dock = DockStyle.Fill
            .BorderStyle = BorderStyle.None
            .AllowDrop = True
            .BackColor = Color.FromArgb(242, 244, 247)
            .Columns.Add("Name", Language.GetString("Name"), columnWeight, HorizontalAlignment.Left, -1)
            .Columns.Add("Size", Language.GetString("Size"), 80, HorizontalAlignment.Right, -1)
            .Columns.Add("Path", Language.GetString("Path"), 80, HorizontalAlignment.Left, -1)
            .Columns.Add("Mktime", Language.GetString("Mktime"), 130, HorizontalAlignment.Left, -1)
            If mFormType <> FileFormType.FileSharing Then
                .Columns.Add("Mktime", Language.GetString("Mktime"), 150, HorizontalAlignment.Left, -1)
            End If
        End With
        ' Each handler is removed before any are added, so calling this again on the same view
        ' does not subscribe a handler twice and fire it twice.
        RemoveHandler lstView.AfterLabelEdit, New LabelEditEventHandler(AddressOf ListView_AfterLabelEdit)
        RemoveHandler lstView.DoubleClick, New System.EventHandler(AddressOf ListView_DoubleClick)
        RemoveHandler lstView.DragDrop, New DragEventHandler(AddressOf ListView_DragDrop)
        RemoveHandler lstView.DragEnter, New DragEventHandler(AddressOf ListView_DragEnter)
        RemoveHandler lstView.ItemDrag, New ItemDragEventHandler(AddressOf ListView_ItemDrag)
        RemoveHandler lstView.SelectedIndexChanged, New System.EventHandler(AddressOf ListView_SelectedIndexChanged)
        RemoveHandler lstView.BeforeLabelEdit, New LabelEditEventHandler(AddressOf lvw_BeforeLabelEdit)
        AddHandler lstView.BeforeLabelEdit, New LabelEditEventHandler(AddressOf lvw_BeforeLabelEdit)
        RemoveHandler lstView.MouseUp, New MouseEventHandler(AddressOf lvw_MouseUp)
        AddHandler lstView.MouseUp, New MouseEventHandler(AddressOf lvw_MouseUp)
        Select Case nodeType
            ' Favorite and search views get rename, double-click and selection handlers only, with
            ' no drag-and-drop.
            Case TreeNodeType.MyFavorite
                AddHandler lstView.AfterLabelEdit, New LabelEditEventHandler(AddressOf ListView_AfterLabelEdit)
                AddHandler lstView.DoubleClick, New System.EventHandler(AddressOf ListView_DoubleClick)
                AddHandler lstView.SelectedIndexChanged, New System.EventHandler(AddressOf ListView_SelectedIndexChanged)
            Case TreeNodeType.FileSearch
                AddHandler lstView.AfterLabelEdit, New LabelEditEventHandler(AddressOf ListView_AfterLabelEdit)
                AddHandler lstView.DoubleClick, New System.EventHandler(AddressOf ListView_DoubleClick)
                AddHandler lstView.SelectedIndexChanged, New System.EventHandler(AddressOf ListView_SelectedIndexChanged)
            Case Else
                AddHandler lstView.AfterLabelEdit, New LabelEditEventHandler(AddressOf ListView_AfterLabelEdit)
                AddHandler lstView.DoubleClick, New System.EventHandler(AddressOf ListView_DoubleClick)
                AddHandler lstView.DragDrop, New DragEventHandler(AddressOf ListView_DragDrop)
                AddHandler lstView.DragEnter, New DragEventHandler(AddressOf ListView_DragEnter)
                ' setDragDrop controls only dragging items out of the view; dropping into it stays
                ' enabled in this branch.
                If setDragDrop Then
                    AddHandler lstView.ItemDrag, New ItemDragEventHandler(AddressOf ListView_ItemDrag)
                End If
                AddHandler lstView.SelectedIndexChanged, New System.EventHandler(AddressOf ListView_SelectedIndexChanged)
        End Select
        Return lstView
    End Function
    Public Sub lvw_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs)
        Dim key As String = ""
    End Sub

    Private Function GetFriendlyString(ByVal seconds As Integer) As String
        Dim hour As Integer
        Dim result As String
        Dim minuties As Integer
        Dim sec As Integer
        result = String.Empty
        ' Integer division splits the total, for example 3725 seconds gives hour 1, minutes (3725
        ' - 3600) \ 60 = 2 and seconds 5, so the result is "01:02:05".
        hour = seconds \ 3600
        minuties = (seconds - hour * 3600) \ 60
        sec = seconds - hour * 3600 - minuties * 60
        ' Each part is padded to at least two digits but never cut, so 100 or more hours prints
        ' all of its digits.
        result = String.Concat(result, hour.ToString.PadLeft(2, "0"c), ":")
        result = String.Concat(result, minuties.ToString.PadLeft(2, "0"c), ":")
        result = String.Concat(result, sec.ToString.PadLeft(2, "0"c))

        Return result
    End Function
#End Region
End Class
End Namespace
