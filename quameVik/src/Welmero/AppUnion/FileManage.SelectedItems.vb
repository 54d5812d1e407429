' Handles file-manager actions on the selected tree node and list items: choosing which
' file-sharing app backs each sharing category, uploading, downloading, locating a search hit,
' creating folders and renaming. The methods share the two list views, treeType, currentPath, the
' fileSharing cache and the dictIds mapping. Folder creation and rename record in editStatus and
' ModeSet which kind of label edit is in progress.
Namespace Welmero.AppUnion
Partial Public Class FileManage
    Inherits Welmero.Components.tbBaseGuiForm

    Private fileList As Welmero.Components.tbListView
    Private searchList As Welmero.Components.tbListView
    Private treeType As TreeNodeType
    Private currentPath As String
    ''' <summary>
    ''' Holds the kind of label edit in progress; ShowCreateNewFilderDlg sets it to NewFolder and
    ''' BeginRenameItem sets it to Rename.
    ''' </summary>
    Friend editStatus As ItemEditStatus
    Private isRefreshingMyFavorite As Boolean
    Private isRefreshingFileSharing As Boolean
    Private selectItemName As String
    ''' <summary>
    ''' Cache of file-sharing apps; RefreshFileSharing and ContainsFileSharingApp iterate its
    ''' values, and ChangeTreeNode clears it before rebuilding the file-sharing view.
    ''' </summary>
    Private fileSharing As Dictionary(Of String, Welmero.CoreFoundation.FileSharingPackageInfo)
    ''' <summary>
    ''' Maps each sharing category to an app identifier; RefreshFileSharing reads all six keys
    ''' through the indexer, so a missing key throws KeyNotFoundException.
    ''' </summary>
    Private dictIds As Dictionary(Of SharingAppType, String)
    ''' <summary>
    ''' When True, the next refresh overwrites every category and saves the result, then the flag is
    ''' cleared.
    ''' </summary>
    Private resetSharingApps As Boolean

    ''' <summary>
    ''' Only apps with a non-empty identifier and name are considered. A slot is replaced on reset
    ''' or when its current id fails its check. Photo, Music and Book use ContainsFileSharingApp,
    ''' while Video, Ringtone and FileSharing use IsAppInstalled. With reset on and apps A then B,
    ''' every slot ends as B. Without reset, an invalid Photo slot takes A, and B then leaves it,
    ''' since A is in the cache.
    ''' </summary>
    Private Sub RefreshFileSharing()
        For Each app As Welmero.CoreFoundation.FileSharingPackageInfo In fileSharing.Values
            If app.Identifier <> "" AndAlso app.Name <> "" Then
                If resetSharingApps OrElse Not Me.ContainsFileSharingApp(dictIds(SharingAppType.PhotoSharing)) Then
                    dictIds(SharingAppType.PhotoSharing) = app.Identifier
                End If
                If resetSharingApps OrElse Not Me.IsAppInstalled(dictIds(SharingAppType.VideoSharing)) Then
                    dictIds(SharingAppType.VideoSharing) = app.Identifier
                End If
                If resetSharingApps OrElse Not Me.ContainsFileSharingApp(dictIds(SharingAppType.MusicSharing)) Then
                    dictIds(SharingAppType.MusicSharing) = app.Identifier
                End If
                If resetSharingApps OrElse Not Me.IsAppInstalled(dictIds(SharingAppType.RingtoneSharing)) Then
                    dictIds(SharingAppType.RingtoneSharing) = app.Identifier
                End If
                If resetSharingApps OrElse Not Me.ContainsFileSharingApp(dictIds(SharingAppType.BookSharing)) Then
                    dictIds(SharingAppType.BookSharing) = app.Identifier
                End If
            End If
            ' Same test as above with the operands swapped; it fills only the FileSharing slot.
            If app.Name <> "" AndAlso app.Identifier <> "" Then
                If resetSharingApps OrElse Not Me.IsAppInstalled(dictIds(SharingAppType.FileSharing)) Then
                    dictIds(SharingAppType.FileSharing) = app.Identifier
                End If
            End If
        Next

        If resetSharingApps Then
            ' Cleared before saving, so only one refresh persists a reset.
            resetSharingApps = False
            Me.SaveSharingApps(dictIds)
        Else
            Me.LoadSharingApps()
        End If
    End Sub

    ''' <summary>
    ''' Linear scan of the cached apps; an empty cache returns False.
    ''' </summary>
    Private Function ContainsFileSharingApp(ByVal identifier As String) As Boolean
        Dim found As Boolean = False
        For Each app As Welmero.CoreFoundation.FileSharingPackageInfo In fileSharing.Values
            If app.Identifier = identifier Then
                found = True
                Exit For
            End If
        Next
        Return found
    End Function

    ''' <summary>
    ''' Uses the first selected list item's Name, or the selected tree node's Name when no item is
    ''' selected. Logging exceptions are swallowed so they cannot interrupt the caller.
    ''' </summary>
    Private Sub LogSelectedItemName()
        Dim item As String
        item = ""
        Dim lvw As ListView = Me.GetCurrentListView()
        If lvw.SelectedItems.Count > 0 Then
            item = CStr(lvw.SelectedItems(0).Name)
        Else
            item = Me.GetCurrentTreeView().SelectedNode.Name
        End If
        Try
            userControl.logFileSharingBundleId(item)
        Catch ex As Exception
        End Try
    End Sub

    Private Sub LocateSelectedItem()
        If Me.searchList.SelectedItems.Count <= 0 Then
            Return
        End If
        Dim itemPath As String = Me.searchList.SelectedItems(0).Name
        ' The search item's Name holds the full path; GetDirectoryName returns backslashes on
        ' Windows, so "/Docs/a.txt" gives "\Docs", which becomes "/Docs".
        Dim folder As String = System.IO.Path.GetDirectoryName(itemPath).Replace("\", "/")
        Me.LocateFile(folder)
        ' LocateFile is expected to fill fileList with the folder; if the item is still absent,
        ' nothing is selected.
        If Not Me.fileList.Items.ContainsKey(itemPath) Then
            Return
        End If
        Me.fileList.Select()
        Me.fileList.Items(itemPath).EnsureVisible()
        Me.fileList.Items(itemPath).Selected = True
        ' Pumps pending messages so the scroll and selection are processed before returning.
        Application.DoEvents()
    End Sub

    Private Sub AddUploadFileTo()
        Dim opfDlg As Windows.Forms.OpenFileDialog
        opfDlg = New Windows.Forms.OpenFileDialog
        opfDlg.FileName = Me.Language.GetString("common.filename")
        opfDlg.Multiselect = True
        opfDlg.Title = Me.Language.GetString("common.selectfiles")
        opfDlg.Filter = Language.GetString("common.allfiles") & "(*.*)|*.*"
        If opfDlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            opfDlg.Dispose()
            Return
        End If
        ' File names are copied out before the dialog is disposed, then handed to
        ' UploadToPhoneThread.
        Dim files As New List(Of String)
        For Each file As String In opfDlg.FileNames
            files.Add(file)
        Next
        opfDlg.Dispose()
        Me.UploadToPhoneThread(files)
    End Sub

    Private Sub DownloadSelectedItems()
        Dim lvw As ListView = Me.GetCurrentListView()
        If lvw.SelectedItems.Count = 0 Then
            Return
        End If
        Dim items As List(Of String)
        items = New List(Of String)
        Dim oldPath As String
        oldPath = ""
        Dim newNames As New List(Of String)

        For Each item As ListViewItem In lvw.SelectedItems
            items.Add(item.Name)
            ' Builds a default save name from item texts: "a.jpg" and "b.jpg" give ";a.jpg;b.jpg",
            ' and the TrimStart below turns it into "a.jpg;b.jpg".
            oldPath = oldPath & ";" & item.Text
            newNames.Add(Welmero.CoreFoundation.Common.ReplaceWinIllegalName(item.Text))
        Next

        Dim newName As String = oldPath.TrimStart(";"c)
        ' Capped at 100 characters before illegal characters are replaced.
        If newName.Length > 100 Then newName = newName.Substring(0, 100)

        newName = Welmero.CoreFoundation.Common.ReplaceWinIllegalName(newName)

        Dim svDlg As Windows.Forms.SaveFileDialog
        svDlg = New Windows.Forms.SaveFileDialog

        svDlg.Filter = Language.GetString("common.allfiles") & "(*.*)|*.*"
        svDlg.Title = Me.Language.GetString("common.selectfile")
        svDlg.FileName = newName
        If svDlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then
            svDlg.Dispose()
            Return
        End If

        Dim path As String
        path = System.IO.Path.GetDirectoryName(svDlg.FileName)

        Dim fileName As String = ""
        ' Only a single selection uses the exact chosen file name. With several items, only the
        ' chosen directory is used, together with the sanitized names in newNames.
        If items IsNot Nothing AndAlso items.Count = 1 Then
            fileName = svDlg.FileName
        End If
        svDlg.Dispose()
        Me.DownLoadToPC(path, items, fileName, True, True, newNames)

        newNames.Clear()
        newNames = Nothing
    End Sub

    Private Sub ChangeTreeNode()
        Dim selectedNode As Windows.Forms.TreeNode
        selectedNode = Me.GetCurrentTreeView().SelectedNode

        ' Favorites and voice memos reload whatever node is selected. These checks come before the
        ' null check below.
        If Me.treeType = TreeNodeType.MyFavorite Then
            Me.ListFavorite(True)
            Return
        End If

        If Me.treeType = TreeNodeType.VoiceMemo Then
            Me.LoadVoiceMemos()
            Return
        End If

        ' The file-sharing view is rebuilt only when the selected node is the remembered one. The
        ' refresh flags are reset and the cache is emptied first.
        If Me.treeType = TreeNodeType.iTunesFileSharing AndAlso Not selectedNode Is Nothing AndAlso selectedNode.Name = Me.selectItemName Then
            Me.isRefreshingFileSharing = False
            Me.isRefreshingMyFavorite = False
            Me.fileSharing.Clear()
            Me.CreateView(TreeNodeType.iTunesFileSharing, Me.GetCurrentTreeView().SelectedNode)
            Return
        End If

        If selectedNode Is Nothing Then
            Return
        End If

        Me.SelectTreeNode(selectedNode, True, True)
    End Sub

    Private Sub ShowCreateNewFilderDlg()
        If Me.GetCurrentTreeView().SelectedNode Is Nothing Then
            Return
        End If

        Dim newName As String
        newName = Me.GetNewFolderName(currentPath, Me.Language.GetString("common.newfolder"))

        Dim selectFolder As String
        ' TrimEnd followed by "/" ensures exactly one separator, so "/Media" and "/Media/" both
        ' become "/Media/" before the new name is appended.
        selectFolder = CStr(Me.GetRealPath(Me.GetCurrentTreeView().SelectedNode.Name.TrimEnd("/"c) & "/")) & newName

        Dim source As ListView
        source = Me.GetCurrentListView()

        Dim tbItem As New ListViewItem

        Dim newItem As ListViewItem = tbItem
        newItem.Name = selectFolder
        newItem.Text = newName
        newItem.ImageKey = CStr(Me.GetIconKey("", source.View = View.LargeIcon, True))
        ' Adds four sub-item columns; the second one shows the folder type label.
        newItem.SubItems.Add("")
        newItem.SubItems.Add(Me.Language.GetString("common.folder"))
        newItem.SubItems.Add("")
        newItem.SubItems.Add("")
        newItem.Tag = Welmero.Components.ListViewItemType.Folder
        ' Clears only the alias; tbItem still refers to the same item that is added below.
        newItem = Nothing

        source.Items.Add(tbItem)

        ' The status is set before BeginEdit, so the edit starts already marked as a new folder.
        Me.editStatus = ItemEditStatus.NewFolder : Me.ModeSet = LabelEditMode.NewFolder

        tbItem.BeginEdit()
    End Sub

    Private Sub BeginRenameItem()
        Dim lvwFiles As ListView = Me.GetCurrentListView()
        If lvwFiles Is Nothing Then
            Return
        End If
        If lvwFiles.SelectedItems.Count <= 0 Then
            Return
        End If
        ' Only the first selected item is edited. Here the status is set after BeginEdit, and
        ' ModeSet is reset to None.
        lvwFiles.SelectedItems(0).BeginEdit()
        Me.editStatus = ItemEditStatus.Rename : Me.ModeSet = LabelEditMode.None
    End Sub

End Class
End Namespace
