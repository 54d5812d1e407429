' Handles album creation, renaming and removal on the device photo tree, and queues photo imports
' onto background threads. Devices with VersionNumber 500 or higher go through mPhotoThumb and
' AlbumItem; older ones go through mPhotoDB and ImageAlbum, so each album path branches on that
' check. Imports run one batch at a time: parameters are packed into a four-element array, and
' batches that arrive while one is running wait in a queue guarded by mAddLock. UI work such as
' prompts and progress resets is sent to the form thread with Invoke.
Imports System.Threading
Imports SharePodLib.Parsers
Imports SharePodLib.Parsers.Artwork
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmPhoto
    Inherits frmPhotoBase

    ''' <summary>
    ''' When set, AddPhotos returns at once and no import thread is started.
    ''' </summary>
    Private mStopAdding As Boolean
    Private tvwRoot As tbTreeNode
    ''' <summary>
    ''' Argument arrays for batches that arrived while another batch was running; the queue is
    ''' created on first use and read only under mAddLock.
    ''' </summary>
    Private LstOthersPhoto As Queue(Of Object)
    ''' <summary>
    ''' True while a batch is being imported; read and written only inside mAddLock.
    ''' </summary>
    Private isAddingSelectedPhoto As Boolean
    Private ReadOnly mAddLock As New Object()

#Region " Folder Operations "

    ''' <summary>
    ''' A node with no Tag, named tnCreateAlbum, whose text differs from the localized NewAlbum text
    ''' creates a new album; any other edit renames the album in the node's Tag. Setting e.Cancel
    ''' rejects the typed name.
    ''' </summary>
    Public Sub SubNode_TreeNodeTextValidating(ByVal sender As Object, ByVal e As tbTreeNodeCancelEventArgs)
        Dim TempTreeNode As tbTreeNode
        Dim frmTarget As tbTreeNode
        Dim sFolderName As String

        TempTreeNode = DirectCast(sender, tbTreeNode)
        ' The comparison is case-sensitive, so changing only the letter case of the default text
        ' still counts as a new name.
        If TempTreeNode.Tag Is Nothing AndAlso TempTreeNode.Name = "tnCreateAlbum" AndAlso String.Compare(e.NewText, Language.GetString("NewAlbum"), False) <> 0 Then
            ' create a new album
            sFolderName = CStr(Password)
            frmTarget = Nothing
            tvwDevice.SuspendLayout()

            If mDevice.VersionNumber >= 500 Then
                If mPhotoThumb.ContainsFolder(e.NewText) Then
                    tbMessageBox.Show(Me, String.Format(Language.GetString("CreateAlbumNameExist"), e.NewText))
                    e.Cancel = True
                    ' Layout was suspended above, so each early exit must resume it or the tree
                    ' stays frozen.
                    tvwDevice.ResumeLayout()
                    Exit Sub
                End If
                Dim oThumbAlbum As AlbumItem = mPhotoThumb.AddFolder(sFolderName)
                oThumbAlbum.Title = e.NewText
                frmTarget = NewNode(oThumbAlbum)
            Else
                If mPhotoDB.ContainsFolder(e.NewText) Then
                    tbMessageBox.Show(Me, String.Format(Language.GetString("CreateAlbumNameExist"), e.NewText))
                    e.Cancel = True
                    tvwDevice.ResumeLayout()
                    Exit Sub
                End If
                Dim oObject As ImageAlbum = mPhotoDB.AddFolder(sFolderName)
                oObject.Title = e.NewText
                frmTarget = NewNode(oObject)
            End If

            ' The placeholder node is removed and disposed only after NewNode has built the real
            ' album node, which then takes the selection.
            DirectCast(TempTreeNode.ParentNode, tbTreeNode).ChildNodes.Remove(TempTreeNode)
            TempTreeNode.Dispose()
            TempTreeNode = Nothing
            OldRenameNode = Nothing
            tvwDevice.ResumeLayout()
            tvwDevice.SelectedNode = frmTarget
            tvwDevice.Refresh()
            Exit Sub
        End If

        If mDevice.VersionNumber >= 500 Then
            ' rename an existing album
            If mPhotoThumb.ContainsFolder(e.NewText) Then
                tbMessageBox.Show(Me, String.Format(Language.GetString("RenameAlbumNameExist"), e.NewText))
                e.Cancel = True
                Exit Sub
            End If
            Dim oThumbAlbum As AlbumItem = DirectCast(DirectCast(sender, tbTreeNode).Tag, AlbumItem)
            If oThumbAlbum Is Nothing Then
                Exit Sub
            End If
            mPhotoThumb.RenameFolder(oThumbAlbum, e.NewText)
            ' Albums still marked New are not saved here; for others, Save runs on a background
            ' thread and any error starting that thread is ignored.
            If Not oThumbAlbum.Modify = pChangeType.New Then
                Try
                    With New Thread(New ThreadStart(AddressOf Save))
                        .IsBackground = True
                        .Start()
                    End With
                Catch ex As Exception
                End Try
            End If
        Else
            If mPhotoDB.ContainsFolder(e.NewText) Then
                tbMessageBox.Show(Me, String.Format(Language.GetString("RenameAlbumNameExist"), e.NewText))
                e.Cancel = True
                Exit Sub
            End If
            Dim oObject As ImageAlbum = DirectCast(DirectCast(sender, tbTreeNode).Tag, ImageAlbum)
            If oObject Is Nothing Then
                Exit Sub
            End If
            mPhotoDB.RenameFolder(oObject.FolderID, e.NewText)
            ' Albums still pending as Add are not saved here; otherwise Save runs in the
            ' background as in the branch above.
            If oObject.Operation = pChangeType.Add Then
                Exit Sub
            End If
            Try
                With New Thread(New ThreadStart(AddressOf Save))
                    .IsBackground = True
                    .Start()
                End With
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Creates the album in the store that matches the device version and adds its tree node,
    ''' without prompts or saving.
    ''' </summary>
    Private Sub FolderAdd(ByVal sFolder As String)
        If mDevice.VersionNumber >= 500 Then
            Dim oFolder As AlbumItem = mPhotoThumb.AddFolder(sFolder)
            NewNode(oFolder)
        Else
            Dim oAlbum As ImageAlbum = mPhotoDB.AddFolder(sFolder)
            NewNode(oAlbum)
        End If
    End Sub

    ''' <summary>
    ''' Needs the Delete role and a confirmation whose default button is Cancel. The album's panel
    ''' is removed by its ID key, the album is removed from the store, then the node is removed from
    ''' the tree, and Save runs on this thread.
    ''' </summary>
    Private Sub RemoveFolder(ByVal node As tbTreeNode)

        ' check role
        If Not CheckRole(UserAction.Delete) Then Exit Sub

        If mDevice.VersionNumber >= 500 Then
            Dim oItem As AlbumItem = DirectCast(node.Tag, AlbumItem)
            If tbMessageBox.Show(Me, String.Format(Language.GetString("AskDeletePhotoFolder"), oItem.Title), Language.GetString("AskDeleteFolder"), MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = DialogResult.Cancel Then
                Exit Sub
            End If
            pnlContainer.Controls.RemoveByKey(oItem.AlbumID.ToString())
            mPhotoThumb.RemoveFolder(oItem)
        Else
            Dim iAlbum As ImageAlbum = DirectCast(node.Tag, ImageAlbum)
            If tbMessageBox.Show(Me, String.Format(Language.GetString("AskDeletePhotoAlbum"), iAlbum.Title), Language.GetString("AskDeleteAlbum"), MessageBoxButtons.OKCancel, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = DialogResult.Cancel Then
                Exit Sub
            End If
            pnlContainer.Controls.RemoveByKey(iAlbum.FolderID.ToString())
            mPhotoDB.RemoveFolder(iAlbum.FolderID)
        End If

        ' remove from the tree on the same time
        node.Remove()
        ' If the removed node was selected, or nothing is selected, selection moves to the root so
        ' the tree always shows something.
        If tvwDevice.SelectedNode Is node OrElse tvwDevice.SelectedNode Is Nothing Then
            tvwDevice.SelectedNode = tvwRoot
        End If
        Application.DoEvents()
        Save()
    End Sub

#End Region

#Region " Adding Photos "

    ''' <summary>
    ''' This is the thread-start overload. state must be a String array.
    ''' </summary>
    Private Sub AddPhotos(ByVal state As Object)
        ' The thread-start overload forwards to the main overload with no folder map and
        ' addNewPhotoOnTV False.
        Dim files() As String = CType(state, String())
        AddPhotos(files, Nothing, False)

    End Sub

    Private Sub AddPhotos(ByVal files() As String, Optional ByVal dicFolders As Dictionary(Of String, List(Of String)) = Nothing, Optional ByVal addNewPhotoOnTV As Boolean = False)
        If mStopAdding Then
            Exit Sub
        End If
        ' Taken now, on the caller's thread: when the root is selected it is flagged InSync, and
        ' the flag goes to DoneAdding after the batch.
        Dim InSync As Boolean = False
        If tvwDevice.SelectedNode Is tvwRoot Then
            tvwRoot.InSync = True
            InSync = True
        End If
        Dim objArgs As Object
        Dim thd As Thread
        Try
            ' Index 3 gives four slots (0 to 3); SubAddPhotos depends on this order and length.
            Dim objectarray(3) As Object
            objectarray(0) = files
            objectarray(1) = dicFolders
            objectarray(2) = addNewPhotoOnTV
            objectarray(3) = InSync
            objArgs = objectarray

            thd = New Thread(New ParameterizedThreadStart(AddressOf SubAddPhotos))
            With thd
                .IsBackground = True
                .Start(objArgs)
            End With
        Catch ex As Exception
            Common.Log("AddPhotos error" & ex.ToString)
        End Try

    End Sub

    ''' <summary>
    ''' Runs batches one at a time. If a batch is running, the new one is queued and this thread
    ''' ends. After SubAddSelectedPhotos and DoneAdding, one queued batch is taken and run on this
    ''' same thread. Example: B and C arrive while A runs, so both are queued; after A, B runs, and
    ''' then C.
    ''' </summary>
    Private Sub SubAddPhotos(ByVal thdObject As Object)
        Dim files() As String
        Dim folder As Dictionary(Of String, List(Of String))
        Dim addcount As Boolean
        Dim InSync As Boolean

        SyncLock mAddLock
            If isAddingSelectedPhoto Then
                If LstOthersPhoto Is Nothing Then LstOthersPhoto = New Queue(Of Object)
                LstOthersPhoto.Enqueue(thdObject)
                Exit Sub
            End If

            isAddingSelectedPhoto = True
        End SyncLock

        Dim arrObj() As Object = CType(thdObject, Object())
        If arrObj.Length <> 4 Then Exit Sub
        files = CType(arrObj(0), String())
        folder = CType(arrObj(1), Dictionary(Of String, List(Of String)))
        addcount = CBool(arrObj(2))
        InSync = CBool(arrObj(3))

        SubAddSelectedPhotos(files, folder, addcount)
        DoneAdding(InSync)

        Dim nextObject As Object = Nothing
        SyncLock mAddLock
            isAddingSelectedPhoto = False

            ' The dequeue happens inside the lock, together with clearing the flag, so a batch
            ' arriving at this point either joins the queue first or starts its own run.
            If LstOthersPhoto IsNot Nothing AndAlso LstOthersPhoto.Count > 0 Then
                nextObject = LstOthersPhoto.Dequeue()
            End If
        End SyncLock
        If nextObject IsNot Nothing Then
            SubAddPhotos(nextObject)
        End If
    End Sub

    ''' <summary>
    ''' Create the new folder.
    ''' </summary>
    ''' <param name="args"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function NewAlbum(ByVal args As CreateFolderEventArgs) As Boolean
        ' When called off the UI thread, it calls itself again through Invoke and returns that
        ' result. It returns False only if the order dialog is shown and not confirmed.
        Dim success As Boolean = True
        If Me.InvokeRequired Then
            success = CBool(Me.Invoke(New CreateFolderHandler(AddressOf NewAlbum), New Object() {args}))
        Else
            Using frm As New frmPhotoOrder(mApplication, Language.GetString("CreateLibraryFolder"), args.ShowCreatePhotoLibMessage)
            If Not args.SkipPrompt Then
                ' The dialog is shown only for more than one item or a non-empty folder map;
                ' otherwise the dialog's initial settings are copied into args unchanged.
                If args.Count > 1 OrElse (args.Folders IsNot Nothing AndAlso args.Folders.Count > 0) Then
                    frm.ShowDialog(mApplication)
                    If frm.DialogResult <> DialogResult.OK Then
                        Return False
                    End If
                End If
            End If
            args.IsSortByTimeTaken = frm.rbtnOrderByTime.Checked
            args.CreatePhotoLib = frm.cbxCreatePhotoLib.Checked
            End Using
        End If
        Return success
    End Function

    ''' <summary>
    ''' Needs the Import role. The file filter depends on the device version, and the chosen files
    ''' go to the thread-start path of AddPhotos.
    ''' </summary>
    Private Sub BrowsePhotos()
        Dim dialog As OpenFileDialog

        If Not CheckRole(UserAction.Import) Then
            Exit Sub
        End If

        dialog = New OpenFileDialog
        dialog.FileName = Language.GetString("Photo")
        dialog.Multiselect = True
        dialog.Title = Language.GetString("PleaseSelectPhotos")
        If mDevice.VersionNumber < 500 Then
            dialog.Filter = Language.GetString("AllPhotoFiles") & "bmp/jpg/gif/png/tiff/WIMP|*.bmp;*.jpg;*.gif;*.png;*.tiff;*.WIMP|bmp|*.bmp|jpg|*.jpg|gif|*.gif|png|*.png|tiff|*.tiff|WIMP|*.WIMP"
        Else
            dialog.Filter = Language.GetString("AllImageOrVideoFiles") & "jpg/png/heic/WIMP|*.jpg;*.png;*.heic;*.WIMP"
        End If

        If dialog.ShowDialog = DialogResult.OK Then
            AddPhotos(dialog.FileNames, Nothing, False)
        End If
    End Sub

    ''' <summary>
    ''' Marshals itself to the UI thread before it clears the file label and resets the progress
    ''' value to zero.
    ''' </summary>
    Private Sub ClearProgress()
        If Me.InvokeRequired Then
            Me.Invoke(New ClearProgressHandler(AddressOf ClearProgress))
            Exit Sub
        End If
        lblCurrentFile.Text = ""
        pgbProgress.tbPlayValue = 0
    End Sub

#End Region

End Class

End Namespace
