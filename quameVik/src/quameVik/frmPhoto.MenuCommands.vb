' Overrides the photo form's menu and command hooks: filling the context menu, importing,
' refreshing, deleting and uploading photos and videos. Each command branches on the selected
' category (mButtonSelect) and on mDevice.VersionNumber. Devices at 500 and above go through
' mPhotoThumb, while older ones use mPhotoDB or raw files on the device. OnDelete confirms with
' the user and then passes a copy of the selection to OnDeleteItems, which removes the entries,
' refreshes the tree counts and rewrites the photo database.
Imports Welmero.Components
Imports System.IO
Imports SharePodLib.Parsers.Artwork

Namespace quameVik
    Partial Public Class frmPhoto
        Inherits frmPhotoBase

        ''' <summary>
        ''' Tree node whose children get their counts refreshed after a photo-library delete; while
        ''' it is selected, the remove command is hidden.
        ''' </summary>
        Private mMostRecentAlbum As tbTreeNode
        ''' <summary>
        ''' Background loader that OnRefresh aborts if it is still running; nothing in this file
        ''' starts it.
        ''' </summary>
        Private mPhotoAutoLoaderThread As System.Threading.Thread

        ''' <summary>
        ''' Rebuilds the "add to album" submenu from scratch on each opening, so albums added or
        ''' renamed since the last opening appear.
        ''' </summary>
        Protected Overrides Sub OnMenuOpening()
            Dim tagObj As Object = tvwDevice.SelectedNode.Tag
            cmsOperate.SuspendLayout()
            tsmiAddToPhotoLib.DropDownItems.Clear()
            ' Both add and remove apply only in the photo library with at least one item selected;
            ' in every other case both are hidden or disabled.
            If mButtonSelect = ButtonSelect.PhotoLib AndAlso GetCurrentListView().SelectedItems.Count > 0 Then
                tsmiAddToPhotoLib.Enabled = True
                ' The node selected in the tree is tested here, not the album, so choosing an
                ' album under mMostRecentAlbum still leaves remove available.
                If tvwDevice.SelectedNode Is mMostRecentAlbum Then
                    SetItemVisible(tsmiRemoveFromPhotoLib, False)
                Else
                    tsmiRemoveFromPhotoLib.Enabled = True
                End If

                ' On devices at 500 and above, albums come from the thumbnail store; older devices
                ' read the photo database's album list instead.
                If mDevice.VersionNumber >= 500 Then
                    For Each aalbum As AlbumItem In Me.mPhotoThumb.Albums
                        ' The master album and untitled albums are never offered as targets.
                        If aalbum.IsMaster OrElse aalbum.Title.Length <= 0 Then
                            Continue For
                        End If
                        ' The album currently shown is left out by comparing titles (late-bound on
                        ' the node's Tag), so two albums with the same title also hide each other.
                        If tagObj.Title <> aalbum.Title Then
                            ' On devices at 600 and above, albums of kind bAlbum are left out as
                            ' well.
                            If aalbum.AlbumKind = pAlbumKind.bAlbum AndAlso mDevice.VersionNumber >= 600 Then
                                Continue For
                            End If
                            Dim subitem As New ToolStripMenuItem(aalbum.Title, Nothing, AddressOf tsmiAddToPhotoLib_Click)
                            subitem.Tag = aalbum
                            tsmiAddToPhotoLib.DropDownItems.AddRange(New ToolStripItem() {subitem})
                        End If
                    Next
                Else
                    For Each pa As ImageAlbum In Me.mPhotoDB.PhotoAlbumList.Albums
                        If pa.IsMaster Then
                            Continue For
                        End If
                        If tagObj.Title <> pa.Title Then
                            Dim subitem As New ToolStripMenuItem(GetAlbumTitle(pa), Nothing, AddressOf tsmiAddToPhotoLib_Click)
                            subitem.Tag = pa
                            tsmiAddToPhotoLib.DropDownItems.AddRange(New ToolStripItem() {subitem})
                        End If
                    Next
                End If

                ' If every album was filtered out, the add command is hidden rather than shown
                ' with an empty submenu.
                If tsmiAddToPhotoLib.DropDownItems.Count > 0 Then
                    tsmiAddToPhotoLib.Enabled = True
                Else
                    SetItemVisible(Me.tsmiAddToPhotoLib, False)
                End If
            Else
                SetItemVisible(tsmiAddToPhotoLib, False)
                tsmiRemoveFromPhotoLib.Enabled = False
            End If
            cmsOperate.ResumeLayout()
        End Sub

        Protected Overrides Sub OnImportFile()
            If mButtonSelect = ButtonSelect.PhotoLib Then
                UploadUsingPhotoDB()
            Else
                UploadToPhone()
            End If
        End Sub

        Protected Overrides Sub OnRefresh()
            ' Aborts the loader before the base refresh reloads the views; any exception from
            ' Abort is ignored.
            If mPhotoAutoLoaderThread IsNot Nothing AndAlso mPhotoAutoLoaderThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                Try
                    mPhotoAutoLoaderThread.Abort()
                Catch ex As Exception
                End Try
            End If
            MyBase.OnRefresh()
        End Sub

        Protected Overrides Sub OnDelete()
            ' Ends quietly when the delete check fails or nothing is selected.
            If Not CheckCanOperate(OperateType.Delete) Then Return

            Dim lvw As ListView = MyBase.GetCurrentListView
            If lvw.SelectedItems.Count = 0 Then Exit Sub
            Dim param As String = ""

            Dim strMediaType As String
            strMediaType = IIf(Me.mButtonSelect = ButtonSelect.Vedio, Language.GetString(LS.MEDIATYPE_VIDEO), Language.GetString(LS.MEDIATYPE_PHOTO))

            ' Picks the prompt text: one item names it; several videos add the count and the video
            ' type name; several photos add the count.
            If lvw.SelectedItems.Count = 1 Then
                '是否确认删除图片《%1%》?
                param = String.Format(Language.GetString(LS.PHOTO_DELETE_WARN4), DirectCast(lvw.SelectedItems(0), ListViewItem).Text)
            ElseIf Me.mButtonSelect = ButtonSelect.Vedio Then
                param = String.Format(Language.GetString(LS.PHOTO_DELETE_WARN2), lvw.SelectedItems(0).Text, lvw.SelectedItems.Count, Language.GetString(LS.MEDIATYPE_VIDEO))
            Else
                '是否确认删除图片？
                param = String.Format(Language.GetString(LS.PHOTO_DELETE_WARN3), lvw.SelectedItems(0).Text, lvw.SelectedItems.Count)
            End If

            ' Below version 500, a camera or video delete passes the prompt through ShowWarn2 with
            ' the key "NoDelDBFiles" before it is shown.
            If mDevice.VersionNumber < 500 Then
                If mButtonSelect = ButtonSelect.Camera OrElse mButtonSelect = ButtonSelect.Vedio Then
                    param = ShowWarn2(param, "NoDelDBFiles", Language.GetString(LS.quameVik_NO_DEL_DB_FILES))
                End If
            End If

            ' The default button is No, so pressing Enter cancels the delete.
            If tbMessageBox.Show(mApplication, param, Language.GetString(LS.quameVik_WARNING_DLG_TITLE), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                Exit Sub
            End If
            ' Camera database files are removed before any item is deleted; for versions 400–499
            ' OnDeleteItems may call DeleteCameraDBFiles again.
            If mDevice.VersionNumber < 500 AndAlso (mButtonSelect = ButtonSelect.Camera OrElse mButtonSelect = ButtonSelect.Vedio) Then DeleteCameraDBFiles()

            ' Copies the selection first, because OnDeleteItems removes items from lvw, which
            ' would change SelectedItems while it was being enumerated.
            Dim selList As New List(Of ListViewItem)
            For Each lvitem As ListViewItem In lvw.SelectedItems
                selList.Add(lvitem)
            Next
            OnDeleteItems(lvw, selList)
            UpdateButtonStatus()
        End Sub

        Protected Overrides Sub OnDeleteItems(ByVal lvw As System.Windows.Forms.ListView, ByVal listItems As System.Collections.Generic.List(Of System.Windows.Forms.ListViewItem))
            Dim relThumnail As String
            Dim ipi As IPodImage
            Dim strFile As String
            ' Disables the form for the loop, since DoEvents below still pumps messages between
            ' items.
            Me.Enabled = False
            lvw.SuspendLayout()
            For Each item As ListViewItem In listItems
                ' Version 500 and above removes the PhotoItem kept in the third subitem's Tag.
                ' Older camera and video items delete the raw file and its derived files. Older
                ' photo-library items are recorded in DeletedPhotos and removed from mPhotoDB.
                If mDevice.VersionNumber >= 500 Then
                    mPhotoThumb.RemovePhoto(CType(item.SubItems(2).Tag, PhotoItem))
                ElseIf mButtonSelect = ButtonSelect.Camera OrElse mButtonSelect = ButtonSelect.Vedio Then
                    relThumnail = GetCameraThumnailPath(item.Name, mCurDeviceVersion)
                    mDevice.DeleteFile(item.Name)
                    mDevice.DeleteFile(relThumnail)
                    ' Derived paths come from replacing every "Thumb" in the thumbnail path, e.g.
                    ' ".../Thumb/x" becomes ".../FullSize/x", and for video also ".../Video/x".
                    mDevice.DeleteFile(relThumnail.Replace("Thumb", "FullSize"))
                    If mButtonSelect = ButtonSelect.Vedio Then
                        mDevice.DeleteFile(relThumnail.Replace("Thumb", "Video"))
                    End If
                ElseIf mButtonSelect = ButtonSelect.PhotoLib Then
                    Me.mPhotoDB.iPod.DeletedPhotos.Add(item.Name)
                    ipi = CType(item.SubItems(2).Tag, IPodImage)
                    mPhotoDB.RemovePhoto(ipi)
                End If
                lvw.Items.Remove(item)
                Try
                    ' Deletes the local cached copy under mTempFolder, adding "\Photos\Photo
                    ' Library\" for the library and ".jpg" when the name has no extension.
                    ' Failures are ignored.
                    strFile = mTempFolder
                    If mButtonSelect = ButtonSelect.PhotoLib Then
                        strFile += "\Photos\Photo Library\"
                    End If
                    strFile += item.Text
                    If String.IsNullOrEmpty(Path.GetExtension(item.Text)) Then
                        strFile += ".jpg"
                    End If
                    If File.Exists(strFile) Then
                        File.Delete(strFile)
                    End If
                Catch ex As Exception

                End Try

                Application.DoEvents()
            Next
            lvw.ResumeLayout()
            ' Camera and video show one node, so its count is just the remaining list items.
            ' Library albums each re-read their count from the tag: Count at 500 and above,
            ' PhotoCount below. Nodes without a tag are skipped.
            If mButtonSelect = ButtonSelect.Camera OrElse mButtonSelect = ButtonSelect.Vedio Then
                tvwDevice.SelectedNode.NodeNumber = GetCurrentListView.Items.Count
            ElseIf mButtonSelect = ButtonSelect.PhotoLib Then
                Dim oTag As Object
                For Each tnode As tbTreeNode In Me.tvwDevice.Nodes(quameVikLangRes.PHOTO_LIBRARY).ChildNodes
                    oTag = tnode.Tag
                    If oTag Is Nothing Then
                    ElseIf mDevice.VersionNumber >= 500 Then
                        tnode.NodeNumber = CInt(oTag.Count)
                    Else
                        tnode.NodeNumber = CInt(oTag.PhotoCount)
                    End If
                Next
                For Each tnode As tbTreeNode In mMostRecentAlbum.ChildNodes
                    oTag = tnode.Tag
                    If oTag Is Nothing Then
                    ElseIf mDevice.VersionNumber >= 500 Then
                        tnode.NodeNumber = CInt(oTag.Count)
                    Else
                        tnode.NodeNumber = CInt(oTag.PhotoCount)
                    End If
                Next
            End If
            ' When mblnImageDelete is set, the database is not rewritten here. Otherwise version
            ' 500 and above, or 400 and above for the library, rewrites the database; versions
            ' 400–499 for camera or video only remove thumbnail files. Below 400, nothing further
            ' happens.
            If Not mblnImageDelete Then
                If mDevice.VersionNumber >= 500 OrElse (mDevice.VersionNumber >= 400 AndAlso mButtonSelect = ButtonSelect.PhotoLib) Then
                    'we update the photoDB file
                    ReWritePhotoDB()
                ElseIf mDevice.VersionNumber >= 400 Then
                    If mButtonSelect = ButtonSelect.Camera OrElse mButtonSelect = ButtonSelect.Vedio Then
                        'remove thumbnail relative files
                        DeleteCameraDBFiles()
                    End If
                End If
            End If
            Me.Enabled = True
            UpdateListViewItemCount(lvw.Items.Count)
        End Sub

        Protected Overrides Sub UploadToPhone()
            If Not CheckCanOperate(OperateType.Upload) Then Return

            Dim ofd As New OpenFileDialog()
            ofd.Multiselect = True
            ofd.Title = Language.GetString(LS.quameVik_UPLOAD_TITLE)
            ' Videos are filtered with "*.mov;*.mp4"; images pass a different argument into their
            ' own localized filter format.
            Dim mtype As ButtonSelect = mButtonSelect
            If mtype = ButtonSelect.Vedio Then
                ofd.FileName = Language.GetString(LS.quameVik_VIDEO_FILE)
                ofd.Filter = String.Format(Language.GetString(LS.quameVik_ALL_VIDEO_FILE), "*.mov;*.mp4")
            Else
                ofd.FileName = Language.GetString(LS.quameVik_IMAGE_FILE)
                ofd.Filter = String.Format(Language.GetString(LS.quameVik_ALL_IMAGE_FILE), "iTunesDB")
            End If

            ' Cancelling the dialog uploads nothing; otherwise every chosen path goes to
            ' UploadToPhoneThread together.
            If ofd.ShowDialog() <> DialogResult.OK Then
                Return
            End If
            Dim files As New List(Of String)
            Dim ary() As String = ofd.FileNames
            For i As Integer = 0 To ary.Length - 1
                Dim filePath As String = ary(i)
                files.Add(filePath)
            Next
            UploadToPhoneThread(files)
        End Sub

        Protected Overrides Sub UploadFolderToPhone()
            If Not CheckCanOperate(OperateType.Upload) Then
                Return
            End If
            ' Only one folder can be chosen. Its path goes to the camera uploader for video and to
            ' the photo-library uploader for every other category.
            Dim ofd As New FolderBrowserDialog()
            ofd.ShowNewFolderButton = False
            If ofd.ShowDialog() <> DialogResult.OK Then
                Return
            End If
            Dim files As New List(Of String)
            files.Add(ofd.SelectedPath)
            If mButtonSelect = ButtonSelect.Vedio Then
                UploadToCameraThread(files.ToArray)
            Else
                UploadToPhotoLibThread(files.ToArray)
            End If
        End Sub

    End Class
End Namespace
