' Keeps the file manager's toolbar buttons and context-menu items in step with the kind of tree
' node being viewed and with the current selection, and performs list and status updates on the
' thread that owns the controls. Every method here first checks InvokeRequired and, if needed,
' calls itself again through a delegate, so worker threads can call these methods directly.
' UpdateButtonStatus reads _currentNodeType and _refreshStatus, which must already be set, and
' rebuilds control state from them. The list helpers add items either to _list or to a given
' ListView, and the status helpers write through _app and the progress panel.
Imports System.IO
Imports System.Security.Permissions
Imports Welmero.Utilities
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Microsoft.Win32

Namespace Welmero.AppUnion
Partial Public Class FileManage
    Inherits Welmero.Components.tbBaseGuiForm

#Region " Fields "

    ''' <summary>
    ''' Host application whose status label is used both for the thread check and for setting text
    ''' in ShowStatusText.
    ''' </summary>
    Private _app As IApplication

    ''' <summary>
    ''' List that AddItemToList fills; its item count is what lblTotalCount shows.
    ''' </summary>
    Private _list As tbListView

    ''' <summary>
    ''' Picks the branch of UpdateButtonStatus that decides each control's state; it is only read in
    ''' this part of the class.
    ''' </summary>
    Private _currentNodeType As TreeNodeType

    ''' <summary>
    ''' Consulted only for DocumentFileSharing nodes, where the Error state keeps btnShowPic
    ''' enabled.
    ''' </summary>
    Private _refreshStatus As RefreshStatus

#End Region

#Region " Controls "

#End Region

#Region " UpdateButtonsStatus "

    ''' <summary>
    ''' Recomputes button and menu state from the node type and the selection, so it should be
    ''' called again whenever either one changes. btnShowPic and btnUseOtherApp visibility is only
    ''' ever set to False here, never back to True.
    ''' </summary>
    Public Sub UpdateButtonStatus()
        ' Invoke is synchronous, so the control state is complete when a worker-thread caller
        ' returns; Exit Sub stops the body from also running on the worker thread.
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateButtonsStatusDelegate(AddressOf Me.UpdateButtonStatus))
            Exit Sub
        End If

        ' Hidden by default on each call; only the FileSearch branch shows it again.
        Me.tsmiOpenFolder.Visible = False

        ' Baseline that follows the folder-manage toggle; the DocumentFileSharing branch overrides
        ' it.
        Me.btnShowPic.Enabled = Me.btnFolderManage.Checked
        ' The snapshot item depends on FileSharing.plist being present in the application folder,
        ' and the disk is checked again on every call.
        If File.Exists(Path.Combine(Folder.AppFolder, "FileSharing.plist")) Then
            Me.tsmiSnapshot.Visible = True
        Else
            Me.tsmiSnapshot.Visible = False
        End If

        ' Reattached on every call because the DocumentFileSharing branch detaches it when no
        ' sharing app is found; without this reset the menu would stay missing after leaving that
        ' node.
        Me.pnl_Container.ContextMenuStrip = Me.munOperate

        Select Case Me._currentNodeType
            ' Device root: only refresh and copy-path (when items are selected) remain available;
            ' every write and selection command is off.
            Case TreeNodeType.Device
                Me.btnGoUp.Enabled = False
                Me.btnNewFolder.Enabled = False
                Me.btnDelete.Enabled = False
                Me.btnRefresh.Enabled = True
                Me.btnUpload.Enabled = False
                Me.btnDownload.Enabled = False
                Me.tsmiCopyPath.Enabled = Me.HasSelectedItems()
                Me.tsmiUploadToPhone.Enabled = False
                Me.tsmiUploadDirectory.Enabled = False
                Me.tsmiDownLoadToPC.Enabled = False
                Me.tsmiRefresh.Enabled = True
                Me.tsmiNewFolder.Enabled = False
                Me.tsmiRename.Enabled = False
                Me.tsmiDelete.Enabled = False
                Me.tsmiSelectAll.Enabled = False
                Me.tsmiSelectInv.Enabled = False
                Me.tsmiSelectNone.Enabled = False
                Me.tsmiAddToMyFavorite.Enabled = False
                Me.tsmiOpenFile.Enabled = False
                Me.tsmiCopyFromPC.Enabled = False

            ' Search results: refresh, upload and folder creation are off, while the open-folder
            ' item is shown and enabled for any selection.
            Case TreeNodeType.FileSearch
                Me.btnGoUp.Enabled = True
                Me.btnNewFolder.Enabled = False
                Me.btnDelete.Enabled = Me.HasSelectedItems()
                Me.btnRefresh.Enabled = False
                Me.btnUpload.Enabled = False
                Me.btnDownload.Enabled = Me.HasSelectedItems()
                Me.tsmiOpenFolder.Visible = True
                Me.tsmiCopyPath.Enabled = Me.HasSelectedItems()
                Me.tsmiOpenFolder.Enabled = Me.HasAnySelection()
                Me.tsmiUploadToPhone.Enabled = False
                Me.tsmiUploadDirectory.Enabled = False
                Me.tsmiDownLoadToPC.Enabled = Me.HasSelectedItems()
                Me.tsmiRefresh.Enabled = False
                Me.tsmiNewFolder.Enabled = False
                Me.tsmiRename.Enabled = False
                Me.tsmiDelete.Enabled = Me.HasSelectedItems()
                Me.tsmiSelectAll.Enabled = True
                Me.tsmiSelectInv.Enabled = True
                Me.tsmiSelectNone.Enabled = True
                Me.tsmiAddToMyFavorite.Enabled = Me.CanAddToFavorite()
                Me.tsmiOpenFile.Enabled = Me.CanOpenWithAppUnion()
                Me.tsmiCopyFromPC.Enabled = False
                Me.btnUseOtherApp.Visible = False

            ' Favorites: delete works on any selection, and transfers, rename and folder creation
            ' are disabled.
            Case TreeNodeType.MyFavorite
                Me.btnGoUp.Enabled = True
                Me.btnNewFolder.Enabled = False
                Me.btnDelete.Enabled = Me.HasAnySelection()
                Me.btnRefresh.Enabled = True
                Me.btnUpload.Enabled = False
                Me.btnDownload.Enabled = False
                Me.btnShowPic.Visible = False
                Me.btnUseOtherApp.Visible = False
                Me.tsmiOpenFolder.Visible = False
                Me.tsmiCopyPath.Enabled = Me.HasSelectedItems()
                Me.tsmiOpenFolder.Enabled = False
                Me.tsmiUploadToPhone.Enabled = False
                Me.tsmiUploadDirectory.Enabled = False
                Me.tsmiDownLoadToPC.Enabled = False
                Me.tsmiRefresh.Enabled = True
                Me.tsmiNewFolder.Enabled = False
                Me.tsmiRename.Enabled = False
                Me.tsmiDelete.Enabled = Me.HasSelectedItems()
                Me.tsmiSelectAll.Enabled = True
                Me.tsmiSelectInv.Enabled = True
                Me.tsmiSelectNone.Enabled = True
                Me.tsmiAddToMyFavorite.Enabled = False
                Me.tsmiOpenFile.Enabled = False
                Me.tsmiCopyFromPC.Enabled = False

            ' Voice memos are read-only: download works, delete and upload do not, and copying
            ' from the PC depends on CanCopyFromPC.
            Case TreeNodeType.VoiceMemo
                Me.btnGoUp.Enabled = True
                Me.btnNewFolder.Enabled = False
                Me.btnDelete.Enabled = False
                Me.btnRefresh.Enabled = True
                Me.btnUpload.Enabled = False
                Me.btnDownload.Enabled = Me.HasAnySelection()
                Me.btnShowPic.Visible = False
                Me.tsmiOpenFolder.Visible = False
                Me.tsmiCopyPath.Enabled = Me.HasSelectedItems()
                Me.tsmiOpenFolder.Enabled = False
                Me.tsmiUploadToPhone.Enabled = False
                Me.tsmiUploadDirectory.Enabled = False
                Me.tsmiDownLoadToPC.Enabled = Me.HasSelectedItems()
                Me.tsmiRefresh.Enabled = True
                Me.tsmiNewFolder.Enabled = False
                Me.tsmiRename.Enabled = False
                Me.tsmiDelete.Enabled = False
                Me.tsmiSelectAll.Enabled = True
                Me.tsmiSelectInv.Enabled = True
                Me.tsmiSelectNone.Enabled = True
                Me.tsmiAddToMyFavorite.Enabled = False
                Me.tsmiOpenFile.Enabled = False
                Me.tsmiCopyFromPC.Enabled = Me.CanCopyFromPC()

            Case TreeNodeType.iTunesFileSharing
                ' Both values are computed once and reused. Write actions such as new folder and
                ' upload follow canWrite, while rename, delete and download follow hasSelection.
                Dim canWrite As Boolean = Me.CheckFileSharingWritable()
                Dim hasSelection As Boolean = Me.HasAnySelection()
                Me.btnGoUp.Enabled = True
                Me.btnNewFolder.Enabled = canWrite
                Me.btnDelete.Enabled = hasSelection
                Me.btnRefresh.Enabled = True
                Me.btnUpload.Enabled = canWrite
                Me.btnDownload.Enabled = hasSelection
                Me.tsmiCopyPath.Enabled = False
                Me.tsmiUploadToPhone.Enabled = canWrite
                Me.tsmiUploadDirectory.Enabled = canWrite
                Me.tsmiDownLoadToPC.Enabled = hasSelection
                Me.tsmiRefresh.Enabled = True
                Me.tsmiNewFolder.Enabled = canWrite
                Me.tsmiRename.Enabled = hasSelection
                Me.tsmiDelete.Enabled = hasSelection
                Me.tsmiSelectAll.Enabled = True
                Me.tsmiSelectInv.Enabled = True
                Me.tsmiSelectNone.Enabled = True
                Me.tsmiAddToMyFavorite.Enabled = False
                Me.tsmiOpenFile.Enabled = Me.CanOpenSharedFile()
                Me.tsmiCopyFromPC.Enabled = Me.CanCopyFromPC()

            Case TreeNodeType.DocumentFileSharing
                ' Runs the writability check, but this branch then enables actions based on
                ' whether a sharing app was found.
                Me.CheckFileSharingWritable()
                Dim info As FileSharingPackageInfo = Me.GetCurrentSharingApp()
                If Me._refreshStatus = RefreshStatus.Error Then
                    Me.btnShowPic.Enabled = True
                Else
                    Me.btnShowPic.Enabled = False
                    Me.btnShowPic.Visible = False
                End If

                ' With no sharing app the panel loses its context menu and only Go Up stays
                ' enabled. The menu items are not updated here, but they cannot be reached from
                ' the panel anyway.
                If info Is Nothing Then
                    Me.pnl_Container.ContextMenuStrip = Nothing
                    Me.btnGoUp.Enabled = True
                    Me.btnNewFolder.Enabled = False
                    Me.btnDelete.Enabled = False
                    Me.btnRefresh.Enabled = False
                    Me.btnUpload.Enabled = False
                    Me.btnDownload.Enabled = False
                Else
                    Me.btnGoUp.Enabled = True
                    Me.btnNewFolder.Enabled = True
                    Me.btnDelete.Enabled = Me.HasAnySelection()
                    Me.btnRefresh.Enabled = True
                    Me.btnUpload.Enabled = True
                    Me.btnDownload.Enabled = Me.HasSelectedItems()
                    Me.tsmiCopyPath.Enabled = True
                    Me.tsmiUploadToPhone.Enabled = True
                    Me.tsmiUploadDirectory.Enabled = True
                    Me.tsmiDownLoadToPC.Enabled = Me.HasSelectedItems()
                    Me.tsmiRefresh.Enabled = True
                    Me.tsmiNewFolder.Enabled = True
                    Me.tsmiRename.Enabled = Me.CanRenameSelected()
                    Me.tsmiDelete.Enabled = Me.HasSelectedItems()
                    Me.tsmiSelectAll.Enabled = True
                    Me.tsmiSelectInv.Enabled = True
                    Me.tsmiSelectNone.Enabled = True
                    Me.tsmiAddToMyFavorite.Enabled = CBool(IIf(Me._currentNodeType = TreeNodeType.Media OrElse Me._currentNodeType = TreeNodeType.Root OrElse Me._currentNodeType = TreeNodeType.Other, True, False))
                    Me.tsmiOpenFile.Enabled = Me.CanOpenWithAppUnion()
                    Me.tsmiCopyFromPC.Enabled = Me.CanCopyFromPC()
                End If

            ' Ordinary browse nodes get full read and write commands; rename is decided by
            ' CanRename, unlike the sharing branch, which uses CanRenameSelected.
            Case Else
                Me.btnGoUp.Enabled = True
                Me.btnNewFolder.Enabled = True
                Me.btnDelete.Enabled = Me.HasSelectedItems()
                Me.btnRefresh.Enabled = True
                Me.btnUpload.Enabled = True
                Me.btnDownload.Enabled = Me.HasSelectedItems()
                Me.tsmiCopyPath.Enabled = True
                Me.tsmiUploadToPhone.Enabled = True
                Me.tsmiUploadDirectory.Enabled = True
                Me.tsmiDownLoadToPC.Enabled = Me.HasSelectedItems()
                Me.tsmiRefresh.Enabled = True
                Me.tsmiNewFolder.Enabled = True
                Me.tsmiRename.Enabled = Me.CanRename()
                Me.tsmiDelete.Enabled = Me.HasSelectedItems()
                Me.tsmiSelectAll.Enabled = True
                Me.tsmiSelectInv.Enabled = True
                Me.tsmiSelectNone.Enabled = True
                ' IIf returns Object, hence the CBool. For example, a Documents node enables Add
                ' to Favorites, while any node type not in the list disables it.
                Me.tsmiAddToMyFavorite.Enabled = CBool(IIf(Me._currentNodeType = TreeNodeType.Media OrElse Me._currentNodeType = TreeNodeType.Root OrElse Me._currentNodeType = TreeNodeType.Other OrElse Me._currentNodeType = TreeNodeType.Documents, True, False))
                Me.tsmiOpenFile.Enabled = Me.CanOpenWithAppUnion()
                Me.tsmiCopyFromPC.Enabled = Me.CanCopyFromPC()
        End Select
    End Sub

#End Region

#Region " List "

    ''' <summary>
    ''' Adds a batch of items to lvw, marshalling to lvw's own thread with the arguments packed in
    ''' parameter order. With replaceExisting set, an item whose Name is already present replaces
    ''' the old one instead of sitting beside it.
    ''' </summary>
    Private Sub AddItemsToListView(ByVal lvw As ListView, ByVal itemList As List(Of ListViewItem), Optional ByVal replaceExisting As Boolean = False)
        If lvw.InvokeRequired Then
            lvw.Invoke(New AddItemsToListViewDelegate(AddressOf Me.AddItemsToListView), New Object() {lvw, itemList, replaceExisting})
        Else
            ' An empty batch returns before layout is suspended, which also protects the
            ' itemList(itemList.Count - 1) access below.
            If itemList.Count = 0 Then
                Return
            End If

            ' Paired with ResumeLayout at the end so the batch is laid out once rather than after
            ' every Add.
            lvw.SuspendLayout()
            For Each item As ListViewItem In itemList
                ' ContainsKey avoids scanning the list when the Name is not already present.
                If replaceExisting AndAlso lvw.Items.ContainsKey(item.Name) Then
                    For Each existing As ListViewItem In lvw.Items
                        If existing.Name = item.Name Then
                            lvw.Items.Remove(existing)
                        End If
                    Next
                End If
                lvw.Items.Add(item)
            Next
            ' Scrolls to the last item of the batch and focuses the list so newly added entries
            ' are visible.
            itemList(itemList.Count - 1).EnsureVisible()
            lvw.Focus()
            lvw.ResumeLayout()
        End If
    End Sub

    ''' <summary>
    ''' Adds one item to _list; an item whose Name is already present is ignored rather than
    ''' replaced, and the count label is then updated.
    ''' </summary>
    Private Sub AddItemToList(ByVal item As ListViewItem)
        If Me.InvokeRequired Then
            Me.Invoke(New AddItemToListDelegate(AddressOf Me.AddItemToList), New Object() {item})
        Else
            If Not Me._list.Items.ContainsKey(item.Name) Then
                Me._list.Items.Add(item)
                ' Refreshes the total-count label with the list's new size, such as 5 after the
                ' fifth distinct item.
                Me.CountInfo(Me.lblTotalCount, Me._list.Items.Count, True)
            End If
        End If
    End Sub

#End Region

#Region " Status "

    ''' <summary>
    ''' Checks the host status label's thread rather than the form's, because the label belongs to
    ''' _app.
    ''' </summary>
    Private Sub ShowStatusText(ByVal message As String)
        If Me._app.StatusLabel.InvokeRequired Then
            Me._app.StatusLabel.Invoke(New ShowStatusTextDelegate(AddressOf Me.ShowStatusText), New Object() {message})
        Else
            Me._app.SetStatusText(message)
        End If
    End Sub

    ''' <summary>
    ''' A hidden value of True hides the progress panel and False shows it; showing it brings it to
    ''' the front and clears the transfer-size text so no stale size from an earlier transfer
    ''' appears.
    ''' </summary>
    Private Sub HideProgressPanel(ByVal hidden As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New HideProgressPanelDelegate(AddressOf Me.HideProgressPanel), New Object() {hidden})
        Else
            Me.pnlShowProgress.Visible = Not hidden
            If Me.pnlShowProgress.Visible Then
                Me.pnlShowProgress.BringToFront()
                Me.lblTransSize.Text = String.Empty
            Else
                ' Sent to the back when hidden so it cannot cover the list.
                Me.pnlShowProgress.SendToBack()
            End If
        End If
    End Sub

#End Region

End Class
End Namespace
