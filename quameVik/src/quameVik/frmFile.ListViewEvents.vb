' Handles the list view events of a device file browser: committing label edits as renames or new
' folders on the device, reporting selection changes, sending local files to CopyFilesToPhone by
' drag or Ctrl+V, starting drags of selected items, and Enter and Shift+Delete on buttons. Item
' Name holds the device path. mTreeNodeType decides which actions each view allows. AfterLabelEdit
' reads mLabelEditType, set elsewhere before editing, and resets it to None after a commit.
Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmFile
    Inherits frmFileBase

    ''' <summary>
    ''' Cleared once a renamed favourite has been rewritten in the favourites store and the list
    ''' reloaded.
    ''' </summary>
    Private mFavoritesDirty As Boolean
    ''' <summary>
    ''' Chooses whether AfterLabelEdit renames the item or creates a folder; reset to None after a
    ''' commit.
    ''' </summary>
    Private mLabelEditType As LabelEditType
    ''' <summary>
    ''' Created on the first invalid name and reused afterwards.
    ''' </summary>
    Private mNameToolTip As ToolTip

    Private Sub ListView_AfterLabelEdit(ByVal c As Object, ByVal e As LabelEditEventArgs)
        ' These run before any return, so Delete and Ctrl+C are reassigned however the edit ends.
        Me.tsmiDelete.ShortcutKeys = Keys.Delete
        Me.tsmiCopyPath.ShortcutKeys = Keys.C Or Keys.Control

        Dim lvw As ListView = CType(c, ListView)
        Dim lvItem As ListViewItem = lvw.Items(e.Item)

        ' Checked first, so in a folder that cannot be written every edit is discarded.
        If Not Me.CanWriteFolder() Then
            e.CancelEdit = True
            Return
        End If

        ' e.Label is Nothing when the user cancels the edit, so the name checks are skipped in
        ' that case.
        If e.Label IsNot Nothing AndAlso Me.HasInvalidNameChar(e.Label) Then
            If Me.mNameToolTip Is Nothing Then
                Me.mNameToolTip = New ToolTip
                With Me.mNameToolTip
                    .IsBalloon = False
                    .Active = True
                    .ToolTipIcon = ToolTipIcon.None
                    .OwnerDraw = False
                    .InitialDelay = 50
                End With
            End If

            ' Cancelling restores the old text and BeginEdit reopens the editor so the user can
            ' retry; the tip shows below the item for 3000 ms.
            e.CancelEdit = True
            lvItem.BeginEdit()
            Me.mNameToolTip.Show(Language.GetString(""), lvw, lvItem.Bounds.X, lvItem.Bounds.Bottom, 3000)
            Return
        End If

        If e.Label IsNot Nothing AndAlso Len(e.Label.Trim()) = 0 Then
            e.CancelEdit = True
            Return
        End If

        ' Renaming is refused while the sharing AFC is closed, or when the current folder is one
        ' of the listed media, mobile or /private paths.
        If Me.mLabelEditType = LabelEditType.Rename Then
            If Me.mTreeNodeType = TreeNodeType.FileSharing AndAlso Not Me.IsSharingAfcOpen() Then
                e.CancelEdit = True
                Return
            End If

            If Me.mCurrentSelectPath = Me.mDevice.AfcPath.Media OrElse _
               Me.mCurrentSelectPath = "/var" & Me.mDevice.iPath.Media OrElse _
               Me.mCurrentSelectPath = "/private" OrElse _
               Me.mCurrentSelectPath = Me.mDevice.iPath.Mobile OrElse _
               Me.mCurrentSelectPath = "/private" & Me.mDevice.iPath.Mobile Then
                e.CancelEdit = True
                Return
            End If
        End If

        ' Appending "" turns a Nothing label into an empty string.
        Dim newName As String = e.Label & ""
        ' Over-long names keep their extension: a 300-character name ending ".txt" becomes its
        ' first 251 characters plus ".txt", 255 in all.
        If Len(newName) > 255 Then
            Dim extension As String = Path.GetExtension(newName)
            newName = e.Label.Substring(0, 255 - extension.Length)
            newName &= extension
        End If

        ' A non-Nothing label is already non-blank here, so this branch runs only for a Nothing
        ' label; a new folder then keeps the focused item's text.
        If String.IsNullOrEmpty(e.Label) OrElse e.Label.Trim().Length = 0 Then
            If Me.mLabelEditType = LabelEditType.NewFolder Then
                newName = lvw.FocusedItem.Text
                e.CancelEdit = True
            Else
                e.CancelEdit = True
                Return
            End If
        End If

        If Len(newName) = 0 Then
            newName = lvItem.Text
        End If

        ' File sharing items resolve their path from the Tag; other items store it in Name.
        Dim oldPath As String = CStr(IIf(Me.mTreeNodeType = TreeNodeType.FileSharing, Me.GetFileSharingPath(lvw.Items(e.Item).Tag), lvw.Items(e.Item).Name))
        ' The current folder prefix is removed before taking the directory, and Trim strips
        ' slashes at both ends so exactly one slash joins parent and name.
        Dim parentPath As String = Me.mDevice.GetDirectoryName(oldPath.Replace(Me.mCurrentSelectPath, ""))
        Dim newPath As String = parentPath.Trim(New Char() {"/"c}) & "/" & newName
        Dim mobileHandle As IntPtr = Me.GetMobileHandle()

        ' An existing target shows an error and reopens the editor instead of overwriting.
        If Me.mDevice.Exists(mobileHandle, newPath) Then
            MessageBox.Show(CType(IIf(Me.Parent Is Nothing, Me, Me.mApplication), IWin32Window), String.Format(Language.GetString(""), lvItem.Text), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Hand)
            e.CancelEdit = True
            lvItem.BeginEdit()
            Return
        End If

        If Me.mLabelEditType = LabelEditType.NewFolder Then
            ' On jailbroken devices, Documents folders outside file sharing are created through
            ' AFC using the mobile form of the path.
            If Me.mTreeNodeType <> TreeNodeType.FileSharing AndAlso Me.mDevice.Jailbreaked AndAlso _
               (newPath.StartsWith("/User/Documents") OrElse newPath.StartsWith("/var/mobile/Documents")) Then
                Me.mDevice.CreateDirectoryByAFC(Me.mDevice.FormatToMobilePath(newPath))
            Else
                Me.mDevice.CreateDirectory(mobileHandle, newPath)
            End If

            ' The new folder is added as a child of the selected tree node.
            Me.UpdateParentNode(Me.tvwLeft.SelectedNode, CType(Me.CreateTreeNode(newPath, Path.GetFileName(newPath), Me.mTreeNodeType), TreeNode))
            Me.btnNewFolder.Enabled = True
        Else
            Me.mDevice.Rename(mobileHandle, oldPath, newPath)
            ' The favourite is reinserted only if its old entry was present and deleting it
            ' succeeded.
            If Me.mFavoritePaths.Contains(oldPath) AndAlso Me.mFavoriteDB.Delete_FavoritePath(Me.mDevice.Identifier, oldPath) Then
                Me.mFavoriteDB.Insert_FavoritePath(Me.mDevice.Identifier, Me.mDevice.Jailbreaked, newPath)
                Me.ReloadFavorites()
                Me.mFavoritesDirty = False
            End If

            If lvItem.Tag = ListViewItemType.Shortcut Then
                Me.ModifyShortcut(oldPath, newPath)
            End If
        End If

        ' Later selection and drag handlers read the new path from Name.
        lvItem.Name = newPath
        Me.mLabelEditType = LabelEditType.None

        Dim fileInfo As iPhoneFileInfo = Nothing
        ' IsDirectory fills fileInfo; the modified time column is updated only when it was found.
        Me.mDevice.IsDirectory(mobileHandle, lvItem.Name, fileInfo)
        If fileInfo IsNot Nothing Then
            lvItem.SubItems(3).Text = fileInfo.st_mtime.ToString("")
        End If

        Me.UpdateItemCount(lvw.Items.Count)
    End Sub

    Private Sub ListView_SelectedIndexChanged(ByVal c As Object, ByVal e As EventArgs)
        Dim currentLv As ListView
        Dim selectedPath As String

        currentLv = CType(c, ListView)
        selectedPath = ""
        If currentLv.SelectedItems.Count > 0 Then
            ' Only the first selected item counts; an empty path is passed when nothing is
            ' selected.
            selectedPath = currentLv.SelectedItems(0).Name
        End If
        Me.UpdateShowButtonStatus(selectedPath)
        Me.UpdateStatusInfo()
    End Sub

    ''' <summary>
    ''' Dropped files are sent to CopyFilesToPhone as soon as the drag enters; errors are swallowed.
    ''' </summary>
    Private Sub ListView_DragEnter(ByVal c As Object, ByVal e As DragEventArgs)
        Try
            Dim data As Object
            Dim fileNames As String()

            data = e.Data.GetData(DataFormats.FileDrop)
            ' Drags without a file list are ignored.
            If Not TypeOf data Is Array Then
                Return
            End If

            fileNames = DirectCast(data, String())
            If Me.mTreeNodeType <> TreeNodeType.Device Then
                fileNames = DirectCast(e.Data.GetData(DataFormats.FileDrop), String())
            End If

            If fileNames.Length > 0 Then
                Dim files As New List(Of String)
                For Each filePath As String In CType(data, IEnumerable)
                    files.Add(filePath)
                Next
                Me.CopyFilesToPhone(files)
            End If

            ' Effect None means no drop follows the copy already done.
            e.Effect = DragDropEffects.None
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Copy is offered only outside Common, FileSystem and Device views, and only for data in one
    ''' of the two checked formats.
    ''' </summary>
    Private Sub ListView_DragOver(ByVal c As Object, ByVal e As DragEventArgs)
        If Me.mTreeNodeType = TreeNodeType.Common Then
            Return
        End If
        If Me.mTreeNodeType = TreeNodeType.FileSystem OrElse Me.mTreeNodeType = TreeNodeType.Device Then
            Return
        End If
        If e.Data.GetDataPresent("CF_Paste") OrElse e.Data.GetDataPresent("") Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub ListView_ItemDrag(ByVal c As Object, ByVal e As ItemDragEventArgs)
        Dim itemNames As List(Of String)
        Dim sender As ListView

        sender = CType(c, ListView)
        itemNames = New List(Of String)
        For Each item As ListViewItem In sender.SelectedItems
            itemNames.Add(item.Name)
        Next

        If itemNames.Count > 0 AndAlso Me.mTreeNodeType <> TreeNodeType.Device Then
            Try
                ' Selected paths go under the "ListViewItem" format and are kept in mDataObject
                ' while the drag runs.
                Me.mDataObject = New DataObject("ListViewItem", itemNames)
                Me.DoDragDrop(Me.mDataObject, DragDropEffects.Copy)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Private Sub ListView_KeyDown(ByVal c As Object, ByVal e As KeyEventArgs)
        Dim pastedFiles As List(Of String) = Nothing
        Dim nodeName As String

        ' Delete works in every view but Device and also runs when the key is not part of Ctrl+V.
        If e.KeyCode = Keys.Delete AndAlso Me.mTreeNodeType <> TreeNodeType.Device Then
            Me.DeleteSelected()
        End If

        ' Only Ctrl+V continues. Pasting is ignored in favourites, in search results and in the
        ' node named by mSharingNodeName.
        If Not e.Control OrElse e.KeyCode <> Keys.V Then
            Return
        End If

        nodeName = CType(Me.mTreeView, TreeView).SelectedNode.Name
        If Me.mTreeNodeType = TreeNodeType.MyFavorite Then
            Return
        End If
        If Me.mTreeNodeType = TreeNodeType.FileSearch Then
            Return
        End If
        If nodeName = Me.mSharingNodeName Then
            Return
        End If

        pastedFiles = New List(Of String)
        ' Only file drop lists on the clipboard are pasted; other clipboard content gives an empty
        ' list.
        For Each fileNode As String In Clipboard.GetFileDropList()
            pastedFiles.Add(fileNode)
        Next

        If pastedFiles IsNot Nothing AndAlso pastedFiles.Count > 0 Then
            Me.CopyFilesToPhone(pastedFiles)
        End If
    End Sub

    Private Sub ListView_GotFocus(ByVal c As Object, ByVal e As EventArgs)
        Me.OnListViewFocus(CType(c, ListView))
    End Sub

    ''' <summary>
    ''' Climbs to the top-level ancestor and returns that control's location and size; the given
    ''' control's own bounds are not used.
    ''' </summary>
    Private Function GetItemRectangle(ByVal c As Control) As Rectangle
        Dim rectangle1 As Rectangle = Rectangle.Empty
        While c.Parent IsNot Nothing
            c = c.Parent
        End While
        rectangle1 = New Rectangle(c.Location.X, c.Location.Y, c.Width, c.Height)
        Return rectangle1
    End Function

    Private Sub Button_KeyDown(ByVal c As Object, ByVal e As KeyEventArgs)
        ' Enter opens the selection unless the path box or search box has focus, so typing there
        ' is not treated as opening.
        If e.KeyCode = Keys.Return AndAlso Me.GetCurrentListView() IsNot Nothing Then
            If Me.txtFilePath.Focused Then
                Return
            End If
            If Me.txtSearchFile.Focused Then
                Return
            End If
            If Me.GetCurrentListView().SelectedItems IsNot Nothing AndAlso Me.GetCurrentListView().SelectedItems.Count > 0 Then
                Me.OpenSelectedItem(Me.GetCurrentListView())
            End If
        ElseIf e.Shift AndAlso e.KeyCode = Keys.Delete Then
            ' Shift+Delete deletes only while the delete button is enabled.
            If Me.btnDelete.Enabled Then
                Me.OnExecuteDelete()
            End If
        End If
    End Sub

End Class
End Namespace
