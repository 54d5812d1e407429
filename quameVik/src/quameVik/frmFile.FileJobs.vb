' Implements the file actions of a device file browser form: uploading files picked on the PC,
' downloading selected device items to the PC, reloading the current tree node, deleting selected
' items, and starting a new folder or a rename by label editing. Every action except reload first
' checks DeviceAvailable and returns early if it fails. Work is driven by the selected tree node
' and the current list view, where an item's Name holds its device path, Text its display name and
' Tag its item type. NewFolder and RenameSelectedItem record the kind of edit in mLabelEditType.
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.Components
Namespace quameVik
Partial Public Class frmFile
    Inherits frmFileBase

    ''' <summary>
    ''' Both flags are cleared in DoReload, together with mSharingPackages, when the file-sharing
    ''' root node is reloaded, so the sharing nodes and packages count as not loaded again.
    ''' </summary>
    Private mSharingPackagesLoaded As Boolean
    Private mSharingNodesLoaded As Boolean

    ''' <summary>
    ''' Shows a multi-select open dialog and passes every chosen path to UploadFiles; nothing is
    ''' uploaded if the dialog is not confirmed.
    ''' </summary>
    Private Sub DoOpenFromPC()

        Dim openDlg As OpenFileDialog
        Dim files As List(Of String)
        Dim f As String
        Dim i As Integer
        Dim fs As String()

        If Not DeviceAvailable() Then
            Exit Sub
        End If

        openDlg = New OpenFileDialog()
        openDlg.FileName = Language.GetString("md5 files")
        openDlg.Multiselect = True
        openDlg.Title = Language.GetString("select md5 file")

        ' The video form limits the picker to a fixed list of video extensions, and every other
        ' form type allows any file.
        If mFormType = FileFormType.Video Then

            openDlg.Filter = String.Format("{0}|*.rmvb;*.rm;*.wmv;*.wma;*.avi;*.dat;*.m1v;*.mpeg;*.3gp;*.mp4;*.mov;*.mkv;*.flv", Language.GetString("video files"))

        Else

            openDlg.Filter = Language.GetString("all files") & "|*.*"

        End If

        If openDlg.ShowDialog(mApplication) = Windows.Forms.DialogResult.OK Then

            files = New List(Of String)

            fs = openDlg.FileNames

            ' Copies the dialog's path array into the List that UploadFiles takes, keeping the
            ' selection order.
            For i = 0 To fs.Length - 1

                f = fs(i)

                files.Add(f)

            Next

            Call UploadFiles(files)

        End If
        ' Disposed on both the confirmed and the cancelled path.
        openDlg.Dispose()

    End Sub

    ''' <summary>
    ''' Builds a suggested name from the selected items, asks for a save location, then hands the
    ''' device paths and sanitized display names to DownLoadToPC.
    ''' </summary>
    Private Sub DownloadSelectedFilesToPC()
        ' File -> Download
        Dim save As SaveFileDialog
        Dim path As String
        Dim listView As ListView
        Dim it As ListViewItem
        Dim devicePathList As New List(Of String)
        Dim filename As String = ""

        Dim da As String
        Dim fileNameList As List(Of String)

        If Not DeviceAvailable() Then
            Exit Sub
        End If

        Try

            listView = CType(GetStorageListView(), ListView)

            If listView.SelectedItems.Count = 0 Then
                Return
            End If

            fileNameList = New List(Of String)

            For Each it In listView.SelectedItems

                ' Each name is prefixed with the localized divider, so the joined string starts
                ' with one divider; with ";" as divider, items "a.mp4" and "b.mp4" give
                ' ";a.mp4;b.mp4" before trimming.
                filename = filename & Language.GetString("keyword divider") & it.Text

                devicePathList.Add(it.Name)

                fileNameList.Add(Common.ReplaceWinIllegalName(it.Text))

            Next

            ' Only a leading ';' is trimmed, which removes the first divider when the localized
            ' divider is a semicolon.
            filename = filename.TrimStart(";"c)

            ' The suggested name is capped at 100 characters before illegal characters are
            ' replaced.
            If filename.Length > 100 Then
                filename = filename.Substring(0, 100)
            End If

            filename = Common.ReplaceWinIllegalName(filename)

            save = New SaveFileDialog

            save.Filter = CStr(Language.GetString("select a zip file"))
            save.Title = Language.GetString("plz select a directory")
            save.FileName = filename

            If save.ShowDialog() = DialogResult.OK Then

                path = Common.GetSafetyPath(save.FileName)
                da = ""

                ' da stays empty unless exactly one item is selected, and then holds the dialog's
                ' file name as entered, while path is the GetSafetyPath form of it.
                If devicePathList IsNot Nothing AndAlso (devicePathList.Count = 1) Then
                    da = save.FileName
                End If

                DownLoadToPC(path, devicePathList, da, True, True, fileNameList)

                fileNameList.Clear()
                fileNameList = Nothing

            End If
            save.Dispose()

        Catch ex As Exception
            ' Failures are only logged, and the user gets no message.
            Common.Log(ex.ToString())
        End Try

    End Sub

    ''' <summary>
    ''' Reload has three cases: favorites refresh thumbnails asynchronously, the sharing root resets
    ''' its load state and rebuilds, and any other selected node is reloaded in place.
    ''' </summary>
    Private Sub DoReload()

        Dim n As TreeNode

        n = tvwLeft.SelectedNode

        If mTreeNodeType = TreeNodeType.MyFavorite Then

            SetLoadingStatus(True)

            ' BeginInvoke queues the thumbnail refresh on the UI thread after this handler
            ' returns, so the loading status is shown first.
            Me.BeginInvoke(New UpdateThumbnailOtherHandler(AddressOf UpdateThumbnailOther), New Object() {mMyFavoriteListView})

            Exit Sub

        ElseIf mTreeNodeType = TreeNodeType.FileSharing AndAlso n IsNot Nothing Then

            If n.Name = mSharingNodeName Then

                mSharingNodesLoaded = False
                mSharingPackagesLoaded = False
                mSharingPackages.Clear()

                LoadTreeNodes(TreeNodeType.FileSharing, tvwLeft.SelectedNode)

                Exit Sub

            End If

        End If

        If n IsNot Nothing Then
            ReloadTreeNode(n, True, True)
        End If

        ' For these form types an empty tree means the controls were never built, so InitControls
        ' builds them again.
        If mFormType = FileFormType.FileSharing OrElse mFormType = FileFormType.Video OrElse mFormType = FileFormType.EBook Then

            If tvwLeft.Nodes.Count = 0 Then
                InitControls()
            End If

        End If

    End Sub

    ''' <summary>
    ''' Asks for confirmation, then removes favorite records or deletes device files and folders,
    ''' updating the list view as it goes.
    ''' </summary>
    Private Sub DoDelete()

        Dim itemsCount As Integer
        Dim listView As ListView
        Dim deleteList As List(Of ListViewItem)
        Dim delItem As List(Of ListViewItem)

        Dim afc As IntPtr
        Dim path As String

        If Not DeviceAvailable() Then Exit Sub

        Try

            listView = GetCurrentListView()
            itemsCount = CType(listView.SelectedItems.Count, Integer)

            If itemsCount > 0 Then

                Dim msgText As String = CStr(Language.GetString("delete selected message"))

                ' In favorites only the stored paths are deleted, so the prompt text differs.
                If mTreeNodeType = TreeNodeType.MyFavorite Then
                    msgText = Language.GetString("delete selected favorite path message")
                End If

                Dim ret As DialogResult = tbMessageBox.Show(IIf(Me.Parent Is Nothing, Me, mApplication), msgText, Language.GetString("bfm"), MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)

                If ret = Windows.Forms.DialogResult.Cancel Then
                    Exit Sub
                End If

                SetUploadStatus(False)

                If mTreeNodeType = TreeNodeType.MyFavorite Then

                    Dim listItems As New List(Of ListViewItem)
                    Dim pathList As New List(Of String)

                    For Each it As ListViewItem In listView.SelectedItems
                        ' The favorite path is read from the second column. Rows are removed only
                        ' if the database delete reports success.
                        pathList.Add(CStr(it.SubItems(1).Text))
                        listItems.Add(it)
                    Next

                    Dim b As Boolean

                    b = mFavoriteDB.Delete_FavoritePath(mDevice.uniqueDeviceID, pathList)

                    If b Then

                        listView.BeginUpdate()

                        For Each it In listItems
                            listView.Items.Remove(it)
                        Next

                        listView.EndUpdate()

                    End If

                    ' The localized count text uses "(x)" as its placeholder, so it is turned into
                    ' "{0}" for String.Format.
                    lblStatus.Text = String.Format(Language.GetString("file sharing items count").Replace("(x)", "{0}"), listView.Items.Count)

                    UpdateButtonStatus()

                Else

                    ' The selection is copied first because removing rows from the view changes
                    ' SelectedItems during the loop.
                    deleteList = New List(Of ListViewItem)

                    For Each it As ListViewItem In listView.SelectedItems
                        deleteList.Add(it)
                    Next

                    afc = GetAfcHandle()
                    mCancel = False

                    UpdateTranslateStatus(False)

                    delItem = New List(Of ListViewItem)

                    For Each it As ListViewItem In deleteList

                        path = it.Name

                        ShowProgress(path, 10, 10, ProgressAction.Delete)

                        ' Folders are deleted recursively with a progress callback and their tree
                        ' node is removed unless cancelled. Files are deleted directly.
                        If CType(it.Tag, ListViewItemType) = ListViewItemType.Folder Then

                            DeletePath(mDevice, afc, path, True, New Welmero.Device.FileDeleteHandler(AddressOf FileDeleteStreamHandler))

                            If Not mCancel Then

                                Dim nodes As TreeNode() = tvwLeft.Nodes.Find(path, True)

                                If (nodes IsNot Nothing) AndAlso (nodes.Length > 0) Then
                                    nodes(0).Remove()
                                End If

                            End If

                        Else

                            DeleteFile(mDevice, afc, path)

                        End If

                        ' The cancel check comes before the item is queued for removal, so the
                        ' item being processed when cancelled stays in the view.
                        If mCancel Then
                            Exit For
                        End If

                        delItem.Add(it)

                        ' Rows leave the view in batches of 30: with 65 items, 30 go after the
                        ' 30th, 30 after the 60th, and the last 5 in the flush below.
                        If delItem.Count = 30 Then

                            For Each item As ListViewItem In delItem
                                listView.Items.Remove(item)
                            Next

                            delItem.Clear()

                        End If

                        ' DoEvents lets the UI repaint and take a cancel request between items.
                        Application.DoEvents()

                    Next

                    If delItem.Count > 0 Then

                        For Each item As ListViewItem In delItem
                            listView.Items.Remove(item)
                        Next

                        delItem.Clear()

                        UpdateButtonStatus()

                    End If

                    ShowProgress(Language.GetString("delete completed"), 10, 10, ProgressAction.Completed)

                    lblStatus.Text = String.Format(Language.GetString("file sharing items count").Replace("(x)", "{0}"), listView.Items.Count)

                End If

            End If

        Catch ex As Exception
            ' Exceptions are logged. The Exit Sub on Cancel skips the steps after this block, but
            ' an empty selection still runs them, including the two-second wait.
            Common.Log(ex.ToString())
        End Try

        ' Clears the cancel flag and restores the upload and translate states turned off before
        ' deleting.
        mCancel = False
        SetUploadStatus(True)

        UpdateButtonStatus()

        WaitSeconds(2)

        UpdateTranslateStatus(True)

    End Sub

    ''' <summary>
    ''' Adds a folder row under the selected tree node and starts editing its label. This method
    ''' itself makes no device call.
    ''' </summary>
    Private Sub NewFolder()

        Dim activeView As ListView
        Dim addListItem As ListViewItem
        Dim item As ListViewItem
        Dim folderName As String
        Dim fnPath As String
        Dim ext As String

        If Not DeviceAvailable() Then
            Exit Sub
        End If

        If tvwLeft.SelectedNode Is Nothing Then
            Exit Sub
        End If

        folderName = CStr(GetNewFolderName(mCurrentSelectPath, Language.GetString("new folder")))

        ' The node path is normalised to one trailing slash, so "/Media" and "/Media/" both give
        ' "/Media/" plus the folder name.
        fnPath = CStr(FormatDevicePath(tvwLeft.SelectedNode.Name.TrimEnd("/"c) & "/")) & folderName

        activeView = GetCurrentListView()

        addListItem = New ListViewItem()
        item = addListItem
        item.Name = fnPath

        item.Text = folderName

        ext = GetExtension("", activeView.View = System.Windows.Forms.View.LargeIcon, True)

        item.ImageKey = Welmero.Device.GetExtension(ext)

        ' Four subitems are added, with the type text in the second.
        item.SubItems.Add("")
        item.SubItems.Add(CStr(Language.GetString("folder")))

        item.SubItems.Add("")
        item.SubItems.Add("")

        item.Tag = ListViewItemType.Folder

        item = Nothing

        activeView.Items.Add(addListItem)

        ' The edit type is set before BeginEdit here, while RenameSelectedItem sets it after.
        mLabelEditType = LabelEditType.NewFolder

        ' start rename
        addListItem.BeginEdit()

    End Sub

    ''' <summary>
    ''' Starts an in-place rename only when exactly one item is selected.
    ''' </summary>
    Private Sub RenameSelectedItem()

        Dim activeView As ListView
        Dim itemsCount As Int32

        If Not DeviceAvailable() Then
            Exit Sub
        End If

        activeView = GetCurrentListView()

        If activeView Is Nothing Then
            Exit Sub
        End If

        itemsCount = activeView.SelectedItems.Count

        If itemsCount <> 1 Then
            Exit Sub
        End If

        ' start rename
        activeView.SelectedItems(0).BeginEdit()

        mLabelEditType = LabelEditType.Rename

    End Sub

End Class
End Namespace
