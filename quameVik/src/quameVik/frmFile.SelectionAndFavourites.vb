Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>
''' What frmFile.TreeSelect, frmFile.TreeNodes, frmFile.ListViewEvents, frmFile.FileJobs and
''' frmFile.ContextMenu (the tree's selection, the lists' handlers, the favourites and the menu jobs)
''' call under their own names.
''' </summary>
Partial Public Class frmFile

    ''' <summary>The folders shown before (the Back button goes to the one before the last).</summary>
    Private ReadOnly mPathHistory As New List(Of String)
    ''' <summary>The phone paths cut or copied (PasteFile puts them into the folder shown); cut: moved, not copied.</summary>
    Private ReadOnly mClipboardPaths As New List(Of String)
    Private mClipboardCut As Boolean
    ''' <summary>Whether files whose names start with "." are listed.</summary>
    Private mShowHiddenFile As Boolean
    ''' <summary>Whether the screen only reads (no new folder, upload, delete, rename).</summary>
    Private mReadOnlyMode As Boolean

    ''' <summary>The favourites' store (the program's library) and their paths.</summary>
    Private Sub InitFavoriteFields()
        mDB = MusicDB.Instance()
        mFavoriteDB = mDB
        mFavoritePaths = New List(Of String)
    End Sub

#Region "frmFile.TreeSelect: the tree's selection"

    ''' <summary>The path in the phone of the node of an app's shared files (the node's name as a path).</summary>
    Private Function GetSharingNodePath(ByVal name As String) As String
        Return ConvertTreeNodeNameToPath(name)
    End Function

    ''' <summary>The favourite button of the path box follows the path shown.</summary>
    Private Shared Sub UpdateFavoriteButton(ByVal frm As frmFile, ByVal strAddress As String)
        frm.HasAddMyFavorite(strAddress)
    End Sub

    ''' <summary>Lists the node's folder in the list shown (the node is the tree's selected one).</summary>
    Private Sub ShowNodeFolder(ByVal node As TreeNode, ByVal showReadOnly As Boolean, ByVal showVideo As Boolean)
        If node Is Nothing Then Return
        If tvwLeft.SelectedNode IsNot node Then
            tvwLeft.SelectedNode = node
        Else
            RefreshFile()
        End If
        If node.Nodes.Count = 1 AndAlso node.Nodes(0).Text.Length = 0 Then
            node.Nodes.Clear()
            AddFolderNodes(node)
        End If
    End Sub

    ''' <summary>Keeps the folder shown in the history the Back button goes through.</summary>
    Private Sub AddPathHistory(ByVal strPath As String)
        If String.IsNullOrEmpty(strPath) Then Return
        If mPathHistory.Count > 0 AndAlso mPathHistory(mPathHistory.Count - 1) = strPath Then Return
        mPathHistory.Add(strPath)
    End Sub

    ''' <summary>Whether there is a folder to go back to.</summary>
    Private Function CanGoBack() As Boolean
        Return mPathHistory.Count > 1
    End Function

    ''' <summary>The node's place written as a path of the tree's texts ("app/folder/...").</summary>
    Private Function GetFullTreeNodePath(ByVal text As String) As String
        Dim node As TreeNode = tvwLeft.SelectedNode
        If node Is Nothing OrElse node.Text <> text Then Return text
        Return node.FullPath.Replace(tvwLeft.PathSeparator, "/")
    End Function

    ''' <summary>The shared-files node: its apps are read (once) under it.</summary>
    Private Sub LoadSharingNode(ByVal node As TreeNode, ByVal blnReload As Boolean, ByVal blnSelectFirst As Boolean)
        If node.Nodes.Count = 0 OrElse blnReload OrElse (node.Nodes.Count = 1 AndAlso node.Nodes(0).Text.Length = 0) Then
            LoadTreeNodes(TreeNodeType.FileSharing, node)
        End If
        If blnSelectFirst AndAlso node.Nodes.Count > 0 Then tvwLeft.SelectedNode = node.Nodes(0)
    End Sub

    ''' <summary>An app's node: its shared files are listed.</summary>
    Private Sub ShowSharingApp(ByVal node As TreeNode)
        iTunesFileSharing(TreeNodeType.FileSharing, node)
    End Sub

    ''' <summary>An app's node of the kind given (shared files, videos, books): its files are listed.</summary>
    Private Sub ShowSharingAppOfType(ByVal nodeType As TreeNodeType, ByVal node As TreeNode)
        iTunesFileSharing(nodeType, node)
    End Sub

    ''' <summary>The documents node is shown: its path and buttons follow it.</summary>
    Private Sub ShowDocumentNode(ByVal node As TreeNode)
        mTreeNodeType = TreeNodeType.Document
        txtFilePath.Text = GetTreeNodeHeadText(node)
        UpdateButtonStatus()
    End Sub

    ''' <summary>Reloads the nodes of the kind given under the node.</summary>
    Private Sub ReloadNodes(ByVal nodeType As TreeNodeType, ByVal node As TreeNode)
        LoadTreeNodes(nodeType, node)
    End Sub

    ''' <summary>Shows (or hides) that a search is running.</summary>
    Private Sub ShowSearchLoading(ByVal blnSearching As Boolean)
        SetLoadingStatus(blnSearching)
    End Sub

    ''' <summary>The buttons follow the place shown.</summary>
    Private Sub SetControlStatus()
        UpdateButtonStatus()
    End Sub

    ''' <summary>Shows (or hides) the loading row over the list.</summary>
    Private Sub SetLoadingStatus(ByVal blnLoading As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New Action(Of Boolean)(AddressOf SetLoadingStatus), blnLoading)
            Return
        End If
        pnlTopLoading.Visible = blnLoading
        If blnLoading Then pnlTopLoading.BringToFront()
    End Sub

#End Region

#Region "frmFile.TreeNodes and frmFile.ListViewEvents: the lists' handlers"

    ''' <summary>A list is double-clicked: a folder opens in the tree, a file is opened.</summary>
    Private Sub ListView_DoubleClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim lvw As ListView = TryCast(sender, ListView)
        If lvw Is Nothing OrElse lvw.SelectedItems.Count = 0 Then Return
        Dim item As ListViewItem = lvw.SelectedItems(0)
        If IsFolderItem(item) Then
            ChangeFolderNode(item.Name)
        Else
            OnFileItemOpen(lvw)
        End If
    End Sub

    ''' <summary>Files of the computer are dropped on a list: they are copied into the folder shown.</summary>
    Private Sub ListView_DragDrop(ByVal sender As Object, ByVal e As DragEventArgs)
        If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then Return
        Dim files As String() = TryCast(e.Data.GetData(DataFormats.FileDrop), String())
        If files Is Nothing OrElse files.Length = 0 Then Return
        CopyFilesToPhone(New List(Of String)(files))
    End Sub

    ''' <summary>Copies the computer's files (and folders) into the folder shown.</summary>
    Private Sub CopyFilesToPhone(ByVal files As List(Of String))
        If files Is Nothing OrElse files.Count = 0 OrElse Not CanWriteFolder() Then Return
        UploadToPhone(files)
    End Sub

    ''' <summary>Copies the computer's files into the folder shown.</summary>
    Private Sub UploadFiles(ByVal files As List(Of String))
        CopyFilesToPhone(files)
    End Sub

    ''' <summary>Whether the folder shown can be written (a phone is there and the place takes files).</summary>
    Private Function CanWriteFolder() As Boolean
        Return DeviceAvailable() AndAlso Not mReadOnlyMode AndAlso IsWriteable()
    End Function

    ''' <summary>Whether the name holds a character a file name may not hold.</summary>
    Private Shared Function HasInvalidNameChar(ByVal name As String) As Boolean
        Return name.IndexOfAny(New Char() {"/"c, "\"c, ":"c, "*"c, "?"c, """"c, "<"c, ">"c, "|"c}) >= 0
    End Function

    ''' <summary>Whether the app's shared area is open (its files can be renamed).</summary>
    Private Function IsSharingAfcOpen() As Boolean
        Return miTunesFileSharingAfc <> IntPtr.Zero
    End Function

    ''' <summary>
    ''' The path of an item of an app's shared files: the path its Tag holds, else (its Tag holds
    ''' its kind) the path of the list's item being edited (the focused one).
    ''' </summary>
    Private Function GetFileSharingPath(ByVal tag As Object) As String
        If TypeOf tag Is String Then Return CStr(tag)
        Dim lvw As ListView = GetCurrentListView()
        If lvw IsNot Nothing AndAlso lvw.FocusedItem IsNot Nothing Then Return lvw.FocusedItem.Name
        Return String.Empty
    End Function

    ''' <summary>Adds the node (a new folder) under the parent unless one of its path is there.</summary>
    Private Sub UpdateParentNode(ByVal parentNode As TreeNode, ByVal newNode As TreeNode)
        If parentNode Is Nothing OrElse newNode Is Nothing Then Return
        If parentNode.Nodes.ContainsKey(newNode.Name) Then Return
        If newNode.ImageKey.Length = 0 OrElse newNode.ImageKey = "DeviceStatus.ico" Then
            newNode.ImageKey = "Fold"
            newNode.SelectedImageKey = "Foldo"
        End If
        parentNode.Nodes.Add(newNode)
    End Sub

    ''' <summary>The favourites are read again and their list shows them.</summary>
    Private Sub ReloadFavorites()
        RefreshFavorite()
    End Sub

    ''' <summary>A renamed item that the favourites list holds is renamed there too.</summary>
    Private Sub ModifyShortcut(ByVal oldPath As String, ByVal newPath As String)
        If mFavoriteListView Is Nothing OrElse Not mFavoriteListView.Items.ContainsKey(oldPath) Then Return
        Dim item As ListViewItem = mFavoriteListView.Items(oldPath)
        item.Name = newPath
        item.Text = Path.GetFileName(newPath)
        If item.SubItems.Count > 2 Then item.SubItems(2).Text = newPath
    End Sub

    Private Sub UpdateItemCount(ByVal count As Integer)
        UpdateListViewItemCount(count)
    End Sub

    ''' <summary>The status row tells how many items the list shown holds.</summary>
    Private Sub UpdateStatusInfo()
        Dim lvw As ListView = GetCurrentListView()
        If lvw IsNot Nothing Then UpdateListViewItemCount(lvw.Items.Count)
    End Sub

    ''' <summary>The Delete key: the selected items are deleted (after asking).</summary>
    Private Sub DeleteSelected()
        OnExecuteDelete()
    End Sub

    Private Sub OnExecuteDelete()
        If CanWriteFolder() Then DoDelete()
    End Sub

    ''' <summary>A list gets the focus: the buttons and the status row follow it.</summary>
    Private Sub OnListViewFocus(ByVal lvw As ListView)
        UpdateButtonStatus()
        If lvw IsNot Nothing Then UpdateListViewItemCount(lvw.Items.Count)
    End Sub

#End Region

#Region "frmFile.FileJobs and frmFile.ContextMenu: jobs"

    ''' <summary>Reads the node's folders again (and lists it when it is shown).</summary>
    Private Sub ReloadTreeNode(ByVal node As TreeNode, ByVal blnReloadChildren As Boolean, ByVal blnRefreshList As Boolean)
        If blnReloadChildren Then
            node.Nodes.Clear()
            AddFolderNodes(node)
        End If
        If blnRefreshList AndAlso tvwLeft.SelectedNode Is node Then RefreshFile()
    End Sub

    ''' <summary>Deletes the folder with what it holds (each file deleted is told to the handler).</summary>
    Private Shared Function DeletePath(ByVal device As iPhoneDevice, ByVal afc As IntPtr, ByVal strPath As String, ByVal recursive As Boolean, ByVal handler As FileDeleteHandler) As Boolean
        Return device.DeleteDirectory(afc, strPath, recursive, handler)
    End Function

    Private Shared Function DeleteFile(ByVal device As iPhoneDevice, ByVal afc As IntPtr, ByVal strPath As String) As Boolean
        Return device.DeleteFile(afc, strPath)
    End Function

    ''' <summary>Each file of a folder being deleted: it shows, and Cancel stops the deleting.</summary>
    Private Sub FileDeleteStreamHandler(ByVal e As FileDeleteEventArgs)
        ShowProgress(e.FilePath, 10, 10, ProgressAction.Delete)
        e.Cancel = mCancel
    End Sub

    ''' <summary>Whether the phone's files are stored as jailbroken (their paths differ): the favourites' key beside the phone's id.</summary>
    Private Shared Function GetDeviceId(ByVal device As iPhoneDevice) As Boolean
        Return device IsNot Nothing AndAlso device.Jailbreaked
    End Function

    ''' <summary>The favourites are read again into their list.</summary>
    Private Sub RefreshFavorite()
        If mDB Is Nothing Then mDB = MusicDB.Instance()
        If mFavoriteDB Is Nothing Then mFavoriteDB = mDB
        If mFavoritePaths Is Nothing Then mFavoritePaths = New List(Of String)
        LoadFavoriteFile()
        If mFavoriteListView Is Nothing OrElse mDevice Is Nothing Then Return
        mFavoriteListView.BeginUpdate()
        mFavoriteListView.Items.Clear()
        Dim afc As IntPtr = GetAfcHandle()
        For Each favorite As String In mFavoritePaths
            Dim info As iPhoneFileInfo = Nothing
            mDevice.IsDirectory(afc, favorite, info)
            mFavoriteListView.Items.Add(CreateListviewItem(favorite, info, mFavoriteListView.View = View.LargeIcon, True, True, favorite))
        Next
        mFavoriteListView.EndUpdate()
    End Sub

    ''' <summary>Shows the message over the window.</summary>
    Private Shared Sub ShowMessage(ByVal owner As IWin32Window, ByVal text As String)
        tbMessageBox.Show(owner, text, String.Empty, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>The tree is built again.</summary>
    Private Sub ReloadFolderTree()
        RefreshFileDeviceList(False)
    End Sub

    ''' <summary>Copies the path of the selected item (or of the folder shown) to the clipboard.</summary>
    Private Sub CopyAddress()
        Dim lvw As ListView = GetCurrentListView()
        Dim address As String = If(lvw IsNot Nothing AndAlso lvw.SelectedItems.Count > 0, lvw.SelectedItems(0).Name, GetCurrentFolder())
        If Not String.IsNullOrEmpty(address) Then Clipboard.SetText(address)
    End Sub

    ''' <summary>Lists the files whose names start with "." too (or no more), then lists the folder again.</summary>
    Private Sub ShowHiddenFile()
        mShowHiddenFile = Not mShowHiddenFile
        RefreshFile()
    End Sub

    ''' <summary>Asks for files of the computer and copies them into the folder shown.</summary>
    Private Sub UploadFileToPhone()
        If CanWriteFolder() Then UploadFile()
    End Sub

    ''' <summary>The screen only reads from now on (or writes again): the writing buttons follow.</summary>
    Private Sub ReadOnlyFile()
        mReadOnlyMode = Not mReadOnlyMode
        btnNewFolder.Enabled = Not mReadOnlyMode
        btnUpload.Enabled = Not mReadOnlyMode
        btnDelete.Enabled = Not mReadOnlyMode
    End Sub

    ''' <summary>The selected items are kept to be moved by PasteFile.</summary>
    Private Sub CutFile()
        KeepSelectedPaths(True)
    End Sub

    ''' <summary>The selected items are kept to be copied by PasteFile.</summary>
    Private Sub CopyFile()
        KeepSelectedPaths(False)
    End Sub

    Private Sub KeepSelectedPaths(ByVal blnCut As Boolean)
        Dim lvw As ListView = GetCurrentListView()
        If lvw Is Nothing OrElse lvw.SelectedItems.Count = 0 Then Return
        mClipboardPaths.Clear()
        For Each item As ListViewItem In lvw.SelectedItems
            mClipboardPaths.Add(item.Name)
        Next
        mClipboardCut = blnCut
    End Sub

    ''' <summary>
    ''' Puts the items kept by CutFile/CopyFile into the folder shown: cut ones are moved, copied
    ''' ones copied (through the computer's temp folder); then the folder is listed again.
    ''' </summary>
    Private Sub PasteFile()
        Dim folderPath As String = GetCurrentFolder()
        If mClipboardPaths.Count = 0 OrElse folderPath.Length = 0 OrElse Not CanWriteFolder() Then Return
        Dim afc As IntPtr = GetAfcHandle()
        Dim failed As New List(Of String)
        For Each source As String In mClipboardPaths
            Dim target As String = CombineDevicePath(folderPath, Path.GetFileName(source.TrimEnd("/"c)))
            If target = source Then Continue For
            Dim ok As Boolean
            If mClipboardCut Then
                ok = mDevice.Rename(afc, source, target)
            Else
                Dim temp As String = Path.Combine(Folder.TempFolder, "FilePaste", Path.GetFileName(source.TrimEnd("/"c)))
                If File.Exists(temp) Then File.Delete(temp)
                If Directory.Exists(temp) Then Directory.Delete(temp, True)
                Folder.CheckFolder(Path.GetDirectoryName(temp))
                ok = DownloadEntry(afc, source, temp) AndAlso CopyEntryToPhone(afc, temp, target)
            End If
            If Not ok Then failed.Add(source)
        Next
        If mClipboardCut Then mClipboardPaths.Clear()
        RefreshFile()
        If failed.Count > 0 Then ShowErrorMsg(Language.GetString("File_InfoCopyToPhoneFail"), failed)
    End Sub

    Private Function CopyEntryToPhone(ByVal afc As IntPtr, ByVal localPath As String, ByVal phonePath As String) As Boolean
        If File.Exists(localPath) Then Return mDevice.CopyToPhone(afc, localPath, phonePath)
        If Not mDevice.CreateDirectory(afc, phonePath) AndAlso Not mDevice.Exists(afc, phonePath) Then Return False
        Dim ok As Boolean = True
        For Each entry As String In Directory.GetFileSystemEntries(localPath)
            ok = CopyEntryToPhone(afc, entry, CombineDevicePath(phonePath, Path.GetFileName(entry))) AndAlso ok
        Next
        Return ok
    End Function

    ''' <summary>Begins the renaming of the selected item.</summary>
    Private Sub RenameFile()
        If CanWriteFolder() Then RenameSelectedItem()
    End Sub

    ''' <summary>Whether the clipboard holds files of the computer and the folder shown takes them.</summary>
    Private Function CheckCanCopyFromPC() As Boolean
        Return Clipboard.ContainsFileDropList() AndAlso GetCurrentFolder().Length > 0 AndAlso CanWriteFolder()
    End Function

#End Region

End Class

''' <summary>The images of the file screen's buttons.</summary>
Public NotInheritable Class ImageMgr

    Private Sub New()
    End Sub

    ''' <summary>The path box's favourite button when the path shown is a favourite (pressing it takes the path out).</summary>
    Public Shared Function getImg_btn_2_MyFavorite_Remove() As Image
        Return My.Resources.file_btn_2_myfavorite_remove
    End Function

End Class

End Namespace
