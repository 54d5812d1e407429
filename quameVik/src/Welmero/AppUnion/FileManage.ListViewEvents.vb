' Handles the file list's events in the device file manager: finished label edits rename entries
' or create folders on the device, dropped or pasted local files are uploaded, and selected items
' dragged out of the form are downloaded to a staging folder and handed to the drop target. The
' current tree node kind in tvwNodeType decides which of these actions each handler allows.
' ModeSet decides whether a finished edit creates a folder or renames an entry. _dataObject is
' built when an item drag starts and is read back when the drop happens, so ItemDrag must run
' before QueryContinueDrag.
Imports Welmero.Device
Imports Welmero.AppUnion
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class FileManage
    Inherits Welmero.Components.tbBaseGuiForm

#Region "变量和消息分发"
    ''' <summary>
    ''' Built in ListView_ItemDrag and read again in ListView_QueryContinueDrag, so the drag payload
    ''' and the later download share one object.
    ''' </summary>
    Private _dataObject As DataObject
    Private tvwNodeType As TreeNodeType
    Private strCurrentPhonePath As String
    ''' <summary>
    ''' Read at the end of a label edit to choose between folder creation and rename, and reset to
    ''' None after a successful edit.
    ''' </summary>
    Friend ModeSet As LabelEditMode
    Friend listItemPaths As List(Of String)
    Private _tempFolderTreePath As String
    ''' <summary>
    ''' Created on the first rejected name and reused for every later one.
    ''' </summary>
    Dim tiptogle As System.Windows.Forms.ToolTip
#End Region

#Region "重命名"
    Private Sub ListView_AfterLabelEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LabelEditEventArgs)
        Dim lv As ListView = CType(sender, ListView)
        Dim item As ListViewItem = lv.Items(e.Item)
        ' Search results, favorites and file-sharing views without edit rights cannot be renamed,
        ' and cancelling keeps the old label.
        If tvwNodeType = TreeNodeType.FileSearch OrElse tvwNodeType = TreeNodeType.MyFavorite OrElse
           (tvwNodeType = TreeNodeType.iTunesFileSharing AndAlso Not CanEditFileSharing()) Then
            e.CancelEdit = True
            Return
        End If
        ' Editing is refused when the current folder equals any of these paths, including an empty
        ' path.
        If strCurrentPhonePath = iPhoneDevice.iPath.UserApplictionFolder OrElse
           strCurrentPhonePath = "" & iPhoneDevice.iPath.UserApplictionFolder OrElse
           strCurrentPhonePath = "" OrElse
           strCurrentPhonePath = iPhoneDevice.iPath.SystemApplictionFolder OrElse
           strCurrentPhonePath = "" & iPhoneDevice.iPath.SystemApplictionFolder Then
            e.CancelEdit = True
            Return
        End If

        ' On an illegal name, editing restarts so the user can correct it, and a tooltip appears
        ' under the item for 3000 ms before this edit is cancelled.
        If e.Label IsNot Nothing AndAlso CheckFileNameIllegal(e.Label) Then
            If tiptogle Is Nothing Then
                tiptogle = New System.Windows.Forms.ToolTip()
                With tiptogle
                    .IsBalloon = False
                    .ShowAlways = True
                    .ToolTipIcon = ToolTipIcon.None
                    .UseFading = False
                    .InitialDelay = 50
                End With
            End If
            item.BeginEdit()
            tiptogle.Show(Language.GetString(""), lv, item.Bounds.X, item.Bounds.Bottom, 3000)
            e.CancelEdit = True
            Return
        End If

        Dim newName As String = e.Label & ""
        ' A blank label cancels a rename. For a new folder, the focused item's current text
        ' becomes the name, and the edit is still cancelled so the blank text never replaces the
        ' label.
        If String.IsNullOrEmpty(e.Label) OrElse e.Label.Trim().Length = 0 Then
            If ModeSet <> LabelEditMode.NewFolder Then
                e.CancelEdit = True
                Return
            End If
            newName = lv.FocusedItem.Text
            e.CancelEdit = True
        End If
        If newName.Length = 0 Then
            newName = item.Text
        End If

        ' In file-sharing views the item's Name is mapped through GetSharingPath to a device path;
        ' elsewhere Name already holds that path.
        Dim oldPath As String = CStr(IIf(tvwNodeType = TreeNodeType.iTunesFileSharing, GetSharingPath(lv.Items(e.Item).Name), lv.Items(e.Item).Name))
        ' For example, oldPath "/a/b/old.txt" gives "\a\b" from GetDirectoryName, which becomes
        ' "/a/b" after the replace and trim, so newPath is "/a/b/new.txt".
        Dim newPath As String = Replace(IO.Path.GetDirectoryName(oldPath) & "", "\", "/").TrimEnd("/"c) & "/" & newName

        Dim hAfc As IntPtr = GetCurrentAfcHandle()
        ' When the target already exists, an error naming the item is shown, the edit is cancelled
        ' and editing restarts.
        If iPhoneDevice.Exists(hAfc, newPath) Then
            MessageBox.Show(String.Format(Language.GetString(""), item.Text), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Hand)
            e.CancelEdit = True
            item.BeginEdit()
            Return
        End If

        If ModeSet = LabelEditMode.NewFolder Then
            ' On jailbroken devices, outside file sharing, paths with either prefix are created as
            ' root from the formatted mobile path; all other folders are created through the AFC
            ' handle.
            If tvwNodeType <> TreeNodeType.iTunesFileSharing AndAlso iPhoneDevice.Jailbreaked AndAlso
               (newPath.StartsWith("") OrElse newPath.StartsWith("")) Then
                iPhoneDevice.CreateDirectoryAsRoot(iPhoneDevice.FormatToMobilePath(newPath))
            Else
                iPhoneDevice.CreateDirectory(hAfc, newPath)
            End If
            ' The new folder is added under the selected tree node so the tree matches the list.
            AddTreeNode(GetCurrentTreeView().SelectedNode, CreateTreeNode(newPath, IO.Path.GetFileName(newPath), tvwNodeType))
            btnNewFolder.Enabled = True
        Else
            iPhoneDevice.Rename(hAfc, oldPath, newPath)
            ' Only folders have tree nodes, so only they need a tree rename.
            If item.Tag = ListViewItemType.Folder Then
                RenameTreeNode(oldPath, newPath)
            End If
        End If

        ' Name holds the device path, so later operations on this item use the new location.
        item.Name = newPath
        ModeSet = LabelEditMode.None
        Dim info As iPhoneFileInfo = Nothing
        ' IsDirectory fills info with stat data. Column 3 shows the modification time and keeps
        ' its old text when no info comes back.
        iPhoneDevice.IsDirectory(hAfc, item.Name, info)
        If info IsNot Nothing Then
            item.SubItems(3).Text = info.st_mtime.ToString("")
        End If
    End Sub
#End Region

#Region "拖拽文件到GUI"
    ''' <summary>
    ''' 拖拽文件到Gui
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListView_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs)
        Try
            Dim files As Object = e.Data.GetData(DataFormats.FileDrop)
            ' Only file-drop arrays, such as files from Explorer, are uploaded. Any exception is
            ' shown in a message box.
            If Not TypeOf files Is Array Then
                Exit Sub
            End If
            Dim dropFiles As String() = files
            Dim LocalFiles As List(Of String) = New List(Of String)
            Dim File As String
            If Me.tvwNodeType <> TreeNodeType.Device Then
                dropFiles = e.Data.GetData(DataFormats.FileDrop)
            End If
            If dropFiles.Length > 0 Then
                Dim UploadList As List(Of String) = New List(Of String)

                For Each File In files
                    UploadList.Add(File)
                Next

                UploadToPhoneThread(UploadList)
            End If
            e.Effect = DragDropEffects.None
        Catch ex As Exception
            MessageBox.Show(ex.Message, Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' Gui拖拽文件
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListView_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs)
        ' Nothing can be dropped on the Device node. Elsewhere, external files and internal
        ' "FileGuid" data are both accepted as Copy, and other data keeps the default effect.
        If tvwNodeType <> TreeNodeType.Device Then
            If e.Data.GetDataPresent(DataFormats.FileDrop) Then
                e.Effect = DragDropEffects.Copy
            ElseIf e.Data.GetDataPresent("FileGuid") Then
                e.Effect = DragDropEffects.Copy
            End If
        End If
    End Sub

    ''' <summary>
    ''' GUI拖拽单元格到桌面
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListView_ItemDrag(sender As Object, e As System.Windows.Forms.ItemDragEventArgs)
        Dim tmplistData As List(Of String) = New List(Of String)
        Dim objLV As ListView = CType(sender, ListView)
        ' The Name of each selected item, which is its device path, goes into the drag payload.
        ' The drag starts only when something is selected and the view is not the Device node, and
        ' exceptions from DoDragDrop are ignored.
        For Each objItem As ListViewItem In objLV.SelectedItems
            tmplistData.Add(objItem.Name)
        Next
        If tmplistData.Count > 0 AndAlso tvwNodeType <> TreeNodeType.Device Then
            Try
                _dataObject = New DataObject("FileGuid", tmplistData)
                Me.DoDragDrop(_dataObject, DragDropEffects.Copy)
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' 获取其位置
    ''' </summary>
    ''' <param name="pControl"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetControlRect(pControl As Control) As Rectangle
        Dim rect As Rectangle = Rectangle.Empty

        ' Walks up to the top-level parent and returns its location and size. For a top-level form
        ' the location is in screen coordinates, so it can be compared with MousePosition.
        Do While pControl.Parent IsNot Nothing
            pControl = pControl.Parent
        Loop
        rect = New Rectangle(pControl.Location.X, pControl.Location.Y, pControl.Width, pControl.Height)

        Return rect
    End Function

    ''' <summary>
    '''  拖拽进度事件，判断是否拖到到桌面
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    Private Sub ListView_QueryContinueDrag(sender As Object, e As System.Windows.Forms.QueryContinueDragEventArgs) Handles Me.QueryContinueDrag
        '如果拖拽到桌面上,可以通过鼠标位置来判断是否是桌面.
        If e.Action = DragAction.Drop Then
            Dim tmpRect As Rectangle = GetControlRect(Me)
            ' A drop outside the form's rectangle is treated as a drop onto the desktop or
            ' Explorer.
            If Not tmpRect.Contains(MousePosition) Then
                Dim listFiles As List(Of String) = _dataObject.GetData("FileGuid", True)

                ''从GUI上拖拽操作，得到指向的文件路径，
                Dim lv As ListView = FileListView
                Dim list As List(Of String) = New List(Of String)
                ' Builds Windows-safe display names from SelectedItems in the same order as the
                ' device paths gathered at drag start, and passes them to DownLoadToPC alongside
                ' those paths.
                For Each item As ListViewItem In lv.SelectedItems
                    list.Add(Welmero.CoreFoundation.Common.ReplaceWinIllegalName(item.Text))
                Next

                If listFiles IsNot Nothing AndAlso listFiles.Count > 0 Then
                    ' The staging folder is deleted, ignoring failures such as a missing folder,
                    ' and then recreated, so each drag-out starts empty.
                    Dim tmpTemporaryFolder As String = Folder.TempFolder & "\FileTransfter\"
                    Try
                        IO.Directory.Delete(tmpTemporaryFolder, True)
                    Catch ex As Exception
                    End Try

                    Folder.CheckFolder(tmpTemporaryFolder)
                    DownLoadToPC(tmpTemporaryFolder, listFiles, "", True, False, list)
                    list.Clear()
                    list = Nothing

                    ' When listItemPaths is filled, those paths are handed to the drop target as
                    ' a file drop list.
                    If listItemPaths IsNot Nothing AndAlso listItemPaths.Count > 0 Then
                        Dim tmpStream As Object = _dataObject.GetData("FileGroupDescriptor")
                        tmpStream = listItemPaths.ToArray()
                        _dataObject.SetData(DataFormats.FileDrop, tmpStream)
                    End If
                    ' The action stays Drop so the drop completes with the updated file-drop data.
                    e.Action = DragAction.Drop
                End If
            End If
        End If
    End Sub
#End Region

#Region "GUI键盘事件"
    ''' <summary>
    ''' GUI键盘事件
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub ListView_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs)
        '删除文件
        If e.KeyCode = Keys.Delete Then
            ' Delete is ignored on the Device node.
            If tvwNodeType <> TreeNodeType.Device Then
                DoDelete()
            End If
        End If
        If e.Control = True Then
            If e.KeyCode = Keys.V Then
                ' Ctrl+V does nothing in favorites or search. Elsewhere it uploads the clipboard's
                ' file list unless the target path equals _tempFolderTreePath.
                Dim NewPath As String = CStr(ComprisePath(GetCurrentTreeView().SelectedNode))
                If tvwNodeType = TreeNodeType.MyFavorite Then
                ElseIf tvwNodeType = TreeNodeType.FileSearch Then
                Else
                    If NewPath <> _tempFolderTreePath Then
                        Dim listFiles As List(Of String) = New List(Of String)
                        ' GetFileDropList yields an empty collection when the clipboard holds no
                        ' files, so nothing is uploaded then.
                        For Each strFile As String In Clipboard.GetFileDropList()
                            listFiles.Add(strFile)
                        Next
                        If listFiles IsNot Nothing AndAlso listFiles.Count > 0 Then
                            UploadToPhoneThread(listFiles)
                        End If
                    End If
                End If
            End If
        End If
    End Sub
#End Region

#Region "框选文件操作"
    Private Sub ListView_MouseUp(sender As Object, e As System.EventArgs)
        ' Refreshes the list state after the mouse is released, which also covers selections made
        ' by dragging a box.
        ChangeListViewStatus(DirectCast(sender, ListView))
    End Sub

    Private Sub ListView_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim oneItemPath As String
        Dim tmplistView As ListView = DirectCast(sender, ListView)
        ' The first selected item's path drives the button states, with no path when nothing is
        ' selected; the toolbar and status bar are then refreshed.
        If tmplistView.SelectedItems.Count > 0 Then
            oneItemPath = CStr(tmplistView.SelectedItems(0).Name)
        Else
            oneItemPath = ""
        End If
        UpdateShowButtonStatus(oneItemPath)
        RefreshToolbut(Me)
        UpdateStatusBar(False)
    End Sub
#End Region
End Class
End Namespace
