' Implements the file browser form's context-menu actions: changing which list items are selected,
' adding device paths to favorites, preparing the folder tree for a move, writing a recursive file
' listing, uploading files copied in Windows, and opening a device file in the plist editor. Most
' click handlers only forward to a form method of the same intent. The favorite actions share mDB
' and mDevice: a path is looked up in the database, inserted, added to mFavoriteListView, and then
' RefreshFavorite runs. mInitPath, mSearchPath, mNeedReloadTree and mPath4Move carry tree state
' into the move logic.
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device
Imports quameVik.Android
Imports quameVik.Core.IO
Imports quameVik.Core

Namespace quameVik
Partial Class frmFile
    Inherits frmFileBase

    ''' <summary>
    ''' Path the tree is matched against when a move starts from a search view; if it equals
    ''' NodeName_Sharing, mSearchPath is matched instead.
    ''' </summary>
    Private mInitPath As String
    ''' <summary>
    ''' When True, LoadFolderForMove rebuilds the folder tree once for the Document, FileSharing,
    ''' Video and EBook form types, then clears the flag.
    ''' </summary>
    Private mNeedReloadTree As Boolean
    ''' <summary>
    ''' Name of the node that was selected before LoadFolderForMove moved the selection to that
    ''' node's parent.
    ''' </summary>
    Private mPath4Move As String
    Private mSearchPath As String
    ''' <summary>
    ''' Favorites database used by AddFavorite and CheckIsExistFavorite for both lookups and
    ''' inserts.
    ''' </summary>
    Private mDB As Welmero.CoreFoundation.MusicDB

#Region "Private Methods"

    ''' <summary>
    ''' 全选
    ''' </summary>
    Private Sub SelectAllItem()
        For Each item As ListViewItem In GetCurrentListView().Items
            item.Selected = True
        Next
    End Sub
    ''' <summary>
    ''' 反选
    ''' </summary>
    Private Sub SelectOppositeItem()
        For Each item As ListViewItem In GetCurrentListView().Items
            ' Flips each item's state, so if 2 of 5 items are selected, the other 3 end up
            ' selected.
            item.Selected = IIf(item.Selected, False, True)
        Next
    End Sub
    ''' <summary>
    ''' 取消选择
    ''' </summary>
    Private Sub SelectCancelItem()
        For Each item As ListViewItem In GetCurrentListView().Items
            item.Selected = False
        Next
    End Sub

    ''' <summary>
    ''' 加入到收藏
    ''' </summary>
    Private Sub AddFavorite(ByVal entering As Boolean)
        Dim total_count As Integer
        Dim lvw As ListView
        Dim tip As String

        lvw = GetCurrentListView()
        tip = ""
        total_count = 0
        ' With a selection, each selected item that is not already a favorite is inserted and
        ' listed; otherwise the selected tree node is the only candidate.
        If lvw.SelectedItems.Count > 0 Then
            '加入到收藏中
            Dim blnHasItem As Boolean = False
            For Each item As ListViewItem In lvw.SelectedItems
                blnHasItem = True
                If Not CheckIsExistFavorite(item.Name) Then
                    If mDB.Insert_FavoritePath(mDevice.Identifier, GetDeviceId(mDevice), item.Name) Then
                        Dim info As iPhoneFileInfo = Nothing
                        ' IsDirectory is called here only to fill info for CreateListviewItem; its
                        ' result is ignored, so files and folders are both listed.
                        mDevice.IsDirectory(item.Name, info)
                        total_count += 1
                        tip = tip & item.Name & "file.folder.created"
                        Me.mFavoriteListView.Items.Add(CreateListviewItem(item.Name, info, Me.mFavoriteListView.View = View.LargeIcon, True, True, item.Name))
                        ' Lets the UI repaint between inserts when many items are selected.
                        Application.DoEvents()
                    End If
                End If
            Next
            If Not blnHasItem Then
                Dim rootnode As String = Me.tvwLeft.SelectedNode.Name
                If rootnode = NodeName_Recent Then
                    Exit Sub
                End If
                ' The Recent node is skipped; the node is stored as a favorite folder keyed by the
                ' jailbreak flag rather than the device id.
                If mDB.Insert_FavoriteFolder(mDevice.Identifier, mDevice.Jailbreaked, rootnode) Then
                    Dim fi As iPhoneFileInfo = Nothing
                    tip = tip & rootnode & "file.folder.created"
                    total_count += 1
                    If mDevice.IsDirectory(rootnode, fi) Then
                        Me.mFavoriteListView.Items.Add(CreateListviewItem(rootnode, fi, Me.mFavoriteListView.View = View.LargeIcon, True, True, rootnode))
                    End If
                End If
            End If
        Else
            ' The Favorite root itself cannot be added, and paths already stored are skipped
            ' before any insert.
            Dim nodename As String = Me.tvwLeft.SelectedNode.Name
            If nodename = NodeName_Favorite Then
                Exit Sub
            End If
            If CheckIsExistFavorite(nodename) Then Exit Sub
            If mDB.Insert_FavoritePath(mDevice.Identifier, GetDeviceId(mDevice), nodename) Then
                tip = tip & nodename & "file.folder.created"
                total_count += 1
                Dim info As iPhoneFileInfo = Nothing
                ' Here the database insert has already happened, but only a directory gets a row
                ' in the favorites list.
                If mDevice.IsDirectory(nodename, info) Then
                    If Me.mFavoriteListView IsNot Nothing Then
                        Me.mFavoriteListView.Items.Add(CreateListviewItem(nodename, info, Me.mFavoriteListView.View = View.LargeIcon, True, True, nodename))
                    End If
                End If
            End If
        End If

        ' Runs whether or not anything was inserted.
        Me.RefreshFavorite()
        ' In entering mode the names go to the path box, cut down when longer than 80 characters,
        ' and no count message is shown.
        If entering Then
            If tip.Length > 80 Then
                tip = Common.CutString(tip, 80, True, True, True, True)
            End If
            Me.txtFilePath.Text = String.Format(Language.GetString("file.folder.enter.new"), tip)
            Exit Sub
        End If
        ' The message appears only when at least one insert succeeded.
        If total_count > 0 Then
            ShowMessage(Me, String.Format(Language.GetString("file.folder.created.count.favorite"), String.Format(Language.GetString(""), total_count)))
        End If
    End Sub

    ''' <summary>
    ''' 检查路径是否已在收藏中
    ''' </summary>
    Private Function CheckIsExistFavorite(ByVal realPath As String) As Boolean
        ' On a jailbroken device a name with no "/" is looked up as is. Otherwise every occurrence
        ' of SysFolder and UserFolder is removed, and the bare path plus both prefixed forms are
        ' checked, so a favorite saved under either root matches. For example, "/a" is checked as
        ' "/a", SysFolder & "/a" and UserFolder & "/a".
        Dim result As Boolean = False
        Dim list As New List(Of String)
        If mDevice.Jailbreaked AndAlso realPath.IndexOf("/") = -1 Then
            list.Add(realPath)
        Else
            realPath = realPath.Replace(SysFolder, "").Replace(UserFolder, "")
            list.Add(realPath)
            list.Add(SysFolder & realPath)
            list.Add(UserFolder & realPath)
        End If
        If mDB.CheckPathExist(list) Then
            result = True
        End If
        list.Clear()
        list = Nothing
        Return result
    End Function

    ''' <summary>
    ''' Search views reselect their source node and return; otherwise a non-root selection is saved
    ''' in mPath4Move and the selection moves up to its parent.
    ''' </summary>
    Private Sub LoadFolderForMove()
        Select Case Me.mFormType
            Case FileFormType.Document, FileFormType.FileSharing, FileFormType.Video, FileFormType.EBook
                If Me.mNeedReloadTree Then
                    Me.ReloadFolderTree()
                    Me.mNeedReloadTree = False
                End If
                Dim nodeType As TreeNodeType = GetTreeNodeType(Me.tvwLeft.SelectedNode)
                If nodeType = TreeNodeType.FileSearch Then
                    Dim path As String = Me.mInitPath
                    If Me.mInitPath = NodeName_Sharing Then
                        path = Me.mSearchPath
                    End If
                    ' Find searches every tree level by node Name; the first match is used, and no
                    ' match leaves the selection unchanged.
                    Dim f() As TreeNode = Me.tvwLeft.Nodes.Find(path, True)
                    If f IsNot Nothing AndAlso f.Length > 0 Then
                        Me.tvwLeft.SelectedNode = f(0)
                    End If
                    Exit Sub
                End If
        End Select
        If Me.tvwLeft IsNot Nothing AndAlso Me.tvwLeft.SelectedNode IsNot Nothing AndAlso Me.tvwLeft.SelectedNode.Parent IsNot Nothing Then
            Me.mPath4Move = Me.tvwLeft.SelectedNode.Name
            Me.tvwLeft.SelectedNode = Me.tvwLeft.SelectedNode.Parent
        End If
    End Sub

    Private Function CheckCanMove()
        ' Only a selected root node blocks a move; when nothing is selected the result is True.
        If Me.tvwLeft.SelectedNode IsNot Nothing AndAlso Me.tvwLeft.SelectedNode.Parent Is Nothing Then
            Return False
        End If
        Return True
    End Function

    Private Sub WriteFileList(ByVal path As String, ByVal writer As System.IO.StreamWriter)
        ' Walks depth first: each directory is recursed into, and each file writes one line
        ' holding its full path, modification time and size.
        Dim files As String() = mDevice.GetFiles(path, True)
        Dim info As iPhoneFileInfo = Nothing
        For Each strName As String In files
            ' Trailing slashes are trimmed so the joined path does not get a doubled separator.
            Dim strFullName As String = path.TrimEnd("/"c) & "" & strName
            ' info is reused across iterations; IsDirectory fills it before its fields are read
            ' for the file line.
            If mDevice.IsDirectory(strFullName, info) Then
                Me.WriteFileList(strFullName, writer)
            Else
                writer.WriteLine(strFullName & "" & info.st_mtime.ToString("") & "" & CStr(info.st_size))
            End If
            Application.DoEvents()
        Next
    End Sub

    Private Sub CopyFromPC()
        Dim list As New List(Of String)
        ' Reads the file paths copied in Windows; when the clipboard holds no file list, nothing
        ' is uploaded.
        For Each strFile As String In Clipboard.GetFileDropList()
            list.Add(strFile)
        Next
        If list IsNot Nothing AndAlso list.Count > 0 Then
            Me.UploadToPhone(list)
        End If
    End Sub

#End Region

    Private Sub tsmiCopyPath_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiCopyPath.Click
        Me.CopyAddress()
    End Sub

    Private Sub tsmiShowHiddenFiles_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.ShowHiddenFile()
    End Sub

    Private Sub tsmiUploadToPhone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiUploadToPhone.Click
        Me.UploadFileToPhone()
    End Sub

    Private Sub tsmiUploadFolderToPhone_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.UploadFolderToPhone()
    End Sub

    Private Sub tsmiReadOnly_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.ReadOnlyFile()
    End Sub

    Private Sub tsmiCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.CutFile()
    End Sub

    Private Sub tsmiOpenFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiOpenFile.Click
        Dim lvw As ListView = GetCurrentListView()
        If lvw.SelectedItems.Count = 0 Then
            Return
        End If
        Dim item As ListViewItem = lvw.SelectedItems(0)
        ' Only the first selected item is opened, and only when its Tag text starts with the
        ' required prefix.
        If item.Tag Is Nothing OrElse Not item.Tag.ToString().StartsWith("") Then
            Return
        End If
        Dim strPath As String = item.Name
        Dim hAfc As IntPtr = GetAfcHandle()
        ' The editor is created before the checks, so it is shown only if every check below
        ' passes.
        Dim frm As New frmPlistEdit(mApplication)
        If mTreeNodeType = TreeNodeType.FileSearch Then
            ' Search results belong to a separate AFC connection, so that handle replaces the
            ' current one.
            hAfc = Me.mSearchAfcHandle
        End If
        Dim info As iPhoneFileInfo = Nothing
        ' Directories and entries with no file info are not opened.
        If mDevice.IsDirectory(hAfc, item.Name, info) Then
            Return
        End If
        If info Is Nothing Then
            Return
        End If
        Dim strLocalFile As String = ""
        ' Files over 5242880 bytes (5 MiB) are downloaded to mTempFolder first, and that local
        ' path goes to the editor. For example, a 6,000,000-byte file is opened from mTempFolder
        ' joined with its file name, while smaller files pass an empty path.
        If info.st_size > 5242880 Then
            Dim list As New List(Of String)
            list.Add(strPath)
            strLocalFile = System.IO.Path.Combine(Me.mTempFolder, System.IO.Path.GetFileName(item.Name))
            DownLoadToPC(Me.mTempFolder, list, String.Empty, False, True, Nothing)
        End If
        frm.Show(mApplication, strPath, mDevice, hAfc, strLocalFile)
    End Sub

    Private Sub tsmiCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.CopyFile()
    End Sub

    Private Sub tsmiPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.PasteFile()
    End Sub

    Private Sub tsmiDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.DeleteFile()
    End Sub

    Private Sub tsmiRename_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.RenameFile()
    End Sub

    Private Sub tsmiSelectOpposite_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.SelectOppositeItem()
    End Sub

    Private Sub tsmiRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.RefreshFile()
    End Sub

    Private Sub tsmiAddFavorite_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.AddFavorite(False)
    End Sub

    Private Sub tsmiCopyFromPC_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiCopyFromPC.Click
        Me.CopyFromPC()
    End Sub

    Private Sub ContextMenuStripLHS_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        ' The paste-from-PC item is enabled again or disabled each time the menu opens.
        Me.tsmiCopyFromPC.Enabled = Me.CheckCanCopyFromPC()
    End Sub
End Class
End Namespace
