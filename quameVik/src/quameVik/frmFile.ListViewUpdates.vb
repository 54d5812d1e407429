' Keeps the file browser's toolbar buttons, context menu items and path box in step with the
' selected tree node type and the form's mode, and carries list view and status text updates onto
' the UI thread. Each method here first checks InvokeRequired and re-invokes itself through a
' matching delegate, so worker threads can call them directly. UpdateButtonStatus reads the shared
' fields mTreeNodeType, mFormType and mDevice, so these must hold the current selection before it
' runs. CreateListViewItemInternal rebuilds the cached image lists from imlSmall and imlLarge, and
' refreshes the list when a file sharing node is selected.
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.Components
Imports quameVik.iPhone

Namespace quameVik
Partial Public Class frmFile
    Inherits frmFileBase

#Region "   Private Methods   "

    ''' <summary>
    ''' Lets UpdateButtonStatus re-enter itself on the UI thread when it is called from another
    ''' thread.
    ''' </summary>
    Private Delegate Sub UpdateButtonStatusHandler()

    ''' <summary>
    ''' Works in two passes: it first hides menu items by form type, then sets each control's
    ''' Enabled state by node type. Each Select branch sets its own full group of controls, so a new
    ''' node type needs its own complete branch.
    ''' </summary>
    Public Sub UpdateButtonStatus()
        Dim blnIsDevice, blnEnableDelete, blnCanWrite As Boolean
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateButtonStatusHandler(AddressOf Me.UpdateButtonStatus))
            Exit Sub
        End If

        ' True only when a device is attached and supports a local connection. It gates Copy Path
        ' and Open Folder in several branches.
        blnIsDevice = (mDevice IsNot Nothing AndAlso mDevice.SupportLocalConnection)
        ' Media nodes turn this False, which disables delete, export, rename and download together
        ' in every branch that uses the flag.
        blnEnableDelete = (mTreeNodeType <> TreeNodeType.Media)

        ' These lines only hide items. This method never makes them visible again, so they stay
        ' hidden for these form types on every later call.
        If mFormType = FileFormType.Document OrElse mFormType = FileFormType.FileSharing OrElse mFormType = FileFormType.Video OrElse mFormType = FileFormType.EBook Then
            tsmiCopyPath.Visible = False
            tsmiAddToMyFavorite.Visible = False
            tssl1.Visible = False
            tssl3.Visible = False
        ElseIf mFormType = FileFormType.UDisk Then
            tsmiAddToMyFavorite.Visible = False
            tssl3.Visible = False
        End If
        ' Resets Open Folder to hidden on each call, because only the FileSearch and MyFavorite
        ' branches show it. The context menu is re-attached for the same reason, since the
        ' Document branch can detach it.
        tsmiOpenFolder.Visible = False
        pnl_Container.ContextMenuStrip = cmsFile

        Select Case mTreeNodeType
            ' Search results can be browsed, deleted and exported, but nothing can be created or
            ' uploaded into them.
            Case TreeNodeType.FileSearch
                btnGoUp.Enabled = True
                btnNewFolder.Enabled = False
                btnDelete.Enabled = blnEnableDelete
                btnRefresh.Enabled = False
                btnUpload.Enabled = False
                btnExport.Enabled = blnEnableDelete
                btnUseOtherApp.Visible = False
                btnViewList.Enabled = True
                btnViewLargeIcon.Enabled = True

                tsmiOpenFolder.Visible = True
                tsmiCopyPath.Enabled = blnIsDevice
                tsmiOpenFolder.Enabled = blnIsDevice
                tsmiUploadToPhone.Enabled = False
                tsmiUploadDirectory.Enabled = False
                tsmiDownLoadToPC.Enabled = blnEnableDelete
                tsmiRefresh.Enabled = False
                tsmiNewFolder.Enabled = False
                tsmiRename.Enabled = blnEnableDelete
                tsmiDelete.Enabled = blnEnableDelete
                tsmiAddToMyFavorite.Enabled = CanAddToMyFavorite()
                tsmiOpenFile.Enabled = CanOpenFile()
                tsmiCopyFromPC.Enabled = False
                ' Only a FileSystem form changes the path box's favorite button here. Other form
                ' types keep whatever value an earlier call left.
                If mFormType = FileFormType.FileSystem Then
                    txtFilePath.ShowAddToMyFavorite = blnEnableDelete
                End If

            ' Favorites can be refreshed, deleted and opened in their folder, but not renamed,
            ' exported or uploaded to.
            Case TreeNodeType.MyFavorite
                btnGoUp.Enabled = True
                btnNewFolder.Enabled = False
                btnDelete.Enabled = blnEnableDelete
                btnRefresh.Enabled = True
                btnUpload.Enabled = False
                btnExport.Enabled = False
                btnViewList.Enabled = True
                btnViewLargeIcon.Enabled = True

                tsmiOpenFolder.Visible = True
                tsmiOpenFolder.Enabled = True
                tsmiCopyPath.Enabled = blnIsDevice
                tsmiUploadToPhone.Enabled = False
                tsmiUploadDirectory.Enabled = False
                tsmiDownLoadToPC.Enabled = False
                tsmiRefresh.Enabled = True
                tsmiNewFolder.Enabled = False
                tsmiRename.Enabled = False
                tsmiDelete.Enabled = blnEnableDelete
                tsmiAddToMyFavorite.Enabled = False
                tsmiOpenFile.Enabled = False
                tsmiCopyFromPC.Enabled = False
                txtFilePath.ShowAddToMyFavorite = False

            Case TreeNodeType.FileSharing
                ' blnCanWrite decides every create and upload control in this branch. The
                ' read-only flags are cleared only when it is True. When it is False they keep
                ' their earlier values.
                blnCanWrite = Me.CheckFileSharingWritable()
                btnGoUp.Enabled = True
                btnNewFolder.Enabled = blnCanWrite
                If blnCanWrite Then
                    btnNewFolder.tbReadOnly = False
                    btnDelete.tbReadOnly = False
                    btnExport.tbReadOnly = False
                    btnUpload.tbReadOnly = False
                End If
                btnDelete.Enabled = blnEnableDelete
                btnRefresh.Enabled = True
                btnUpload.Enabled = blnCanWrite
                btnExport.Enabled = blnEnableDelete
                btnViewList.Enabled = True
                btnViewLargeIcon.Enabled = True

                tsmiCopyPath.Enabled = False
                tsmiUploadToPhone.Enabled = blnCanWrite
                tsmiUploadDirectory.Enabled = blnCanWrite
                tsmiDownLoadToPC.Enabled = blnEnableDelete
                tsmiRefresh.Enabled = True
                tsmiNewFolder.Enabled = blnCanWrite
                tsmiRename.Enabled = blnEnableDelete
                tsmiDelete.Enabled = blnEnableDelete
                tsmiAddToMyFavorite.Enabled = False
                tsmiOpenFile.Enabled = CanOpenFile()
                tsmiCopyFromPC.Enabled = CanCopyToFileSharing()
                txtFilePath.ShowAddToMyFavorite = False

            Case TreeNodeType.Document
                Me.CheckFileSharingWritable()
                ' Without package info, every control except Go Up is disabled and the context
                ' menu is detached. The next call re-attaches the menu.
                Dim info As FileSharingPackageInfo = GetCurrentPackageInfo()
                If info IsNot Nothing Then
                    btnGoUp.Enabled = True
                    btnNewFolder.Enabled = True
                    btnDelete.Enabled = blnEnableDelete
                    btnRefresh.Enabled = True
                    btnUpload.Enabled = True
                    btnExport.Enabled = blnEnableDelete
                    btnViewList.Enabled = True
                    btnViewLargeIcon.Enabled = True

                    tsmiCopyPath.Enabled = True
                    tsmiUploadToPhone.Enabled = True
                    tsmiUploadDirectory.Enabled = True
                    tsmiDownLoadToPC.Enabled = blnEnableDelete
                    tsmiRefresh.Enabled = True
                    tsmiNewFolder.Enabled = True
                    tsmiRename.Enabled = blnEnableDelete
                    tsmiDelete.Enabled = blnEnableDelete
                    ' Within this branch mTreeNodeType is Document, so the condition is False and
                    ' the item ends up disabled.
                    tsmiAddToMyFavorite.Enabled = CBool(IIf(mTreeNodeType = TreeNodeType.Media OrElse mTreeNodeType = TreeNodeType.Root OrElse mTreeNodeType = TreeNodeType.Other, True, False))
                    tsmiOpenFile.Enabled = CanOpenFile()
                    tsmiCopyFromPC.Enabled = CanCopyFromPC()
                Else
                    pnl_Container.ContextMenuStrip = Nothing
                    btnGoUp.Enabled = True
                    btnNewFolder.Enabled = False
                    btnDelete.Enabled = False
                    btnRefresh.Enabled = False
                    btnUpload.Enabled = False
                    btnExport.Enabled = False
                    btnViewList.Enabled = False
                    btnViewLargeIcon.Enabled = False
                End If
                txtFilePath.ShowAddToMyFavorite = False

            ' Top-level nodes allow only refresh and view switching. Go Up is disabled because
            ' there is nothing above them.
            Case TreeNodeType.Device, TreeNodeType.Common, TreeNodeType.FileSystem
                btnGoUp.Enabled = False
                btnNewFolder.Enabled = False
                btnDelete.Enabled = False
                btnRefresh.Enabled = True
                btnUpload.Enabled = False
                btnExport.Enabled = False
                btnViewList.Enabled = True
                btnViewLargeIcon.Enabled = True

                tsmiCopyPath.Enabled = blnIsDevice
                tsmiUploadToPhone.Enabled = False
                tsmiUploadDirectory.Enabled = False
                tsmiDownLoadToPC.Enabled = False
                tsmiRefresh.Enabled = True
                tsmiNewFolder.Enabled = False
                tsmiRename.Enabled = False
                tsmiDelete.Enabled = False
                tsmiAddToMyFavorite.Enabled = False
                tsmiOpenFile.Enabled = False
                tsmiCopyFromPC.Enabled = False
                txtFilePath.ShowAddToMyFavorite = False

            ' All remaining node types (for example Media, Root and Other) get the full set of
            ' controls. blnEnableDelete still blocks delete, export, rename and download for
            ' Media.
            Case Else
                btnGoUp.Enabled = True
                btnNewFolder.Enabled = True
                btnDelete.Enabled = blnEnableDelete
                btnRefresh.Enabled = True
                btnUpload.Enabled = True
                btnExport.Enabled = blnEnableDelete
                btnViewList.Enabled = True
                btnViewLargeIcon.Enabled = True

                tsmiCopyPath.Enabled = True
                tsmiUploadToPhone.Enabled = True
                tsmiUploadDirectory.Enabled = True
                tsmiDownLoadToPC.Enabled = blnEnableDelete
                tsmiRefresh.Enabled = True
                tsmiNewFolder.Enabled = True
                tsmiRename.Enabled = blnEnableDelete
                tsmiDelete.Enabled = blnEnableDelete
                ' Add to Favorites is enabled on a jailbroken device, or for Media, Root and Other
                ' nodes on any device.
                If (mDevice IsNot Nothing AndAlso mDevice.Jailbreaked) OrElse mTreeNodeType = TreeNodeType.Media OrElse mTreeNodeType = TreeNodeType.Root OrElse mTreeNodeType = TreeNodeType.Other Then
                    tsmiAddToMyFavorite.Enabled = True
                Else
                    tsmiAddToMyFavorite.Enabled = False
                End If
                tsmiOpenFile.Enabled = CanOpenFile()
                tsmiCopyFromPC.Enabled = CanCopyFromPC()
                ' A UDisk form never shows the favorite button in the path box.
                If mFormType = FileFormType.UDisk Then
                    txtFilePath.ShowAddToMyFavorite = False
                Else
                    txtFilePath.ShowAddToMyFavorite = True
                End If
        End Select
    End Sub

    Private Delegate Sub AddItemToListViewHandler(lvw As ListView, itemList As List(Of ListViewItem), blnCheckExist As Boolean)

    ''' <summary>
    ''' Adds the whole batch with layout suspended. When blnCheckExist is set and an item with the
    ''' same Name key already exists, each existing item with the same Text is removed before the
    ''' new one is added.
    ''' </summary>
    Protected Overrides Sub AddItemToListView(lvw As ListView, itemList As List(Of ListViewItem), Optional blnCheckExist As Boolean = False)
        If lvw.InvokeRequired Then
            lvw.Invoke(New AddItemToListViewHandler(AddressOf Me.AddItemToListView), lvw, itemList, blnCheckExist)
            Exit Sub
        End If

        If itemList.Count = 0 Then
            Exit Sub
        End If
        lvw.SuspendLayout()
        For Each lvi As ListViewItem In itemList
            If blnCheckExist Then
                If lvw.Items.ContainsKey(lvi.Name) Then
                    For Each o As ListViewItem In lvw.Items
                        If o.Text = lvi.Text Then
                            lvw.Items.Remove(o)
                        End If
                    Next
                End If
            End If
            lvw.Items.Add(lvi)
        Next
        ' Scrolls the last added item into view and gives the list focus, so the user sees the
        ' newest entry.
        itemList(itemList.Count - 1).EnsureVisible()
        lvw.Focus()
        lvw.ResumeLayout()
    End Sub

    Private Delegate Sub AddListViewItemHandler(c As ListViewItem)

    ''' <summary>
    ''' Adds one item only if no item with the same Name key is already present. Duplicates are
    ''' dropped silently, and SetUpdateStatus(True) runs only when an item is actually added.
    ''' </summary>
    Private Sub AddListViewItem(c As ListViewItem)
        If Me.InvokeRequired Then
            Me.Invoke(New AddListViewItemHandler(AddressOf Me.AddListViewItem), c)
        Else
            If Me.lstFiles.Items.ContainsKey(c.Name) Then

            Else
                Me.lstFiles.Items.Add(c)
                Me.SetUpdateStatus(True)
            End If
        End If
    End Sub

    Private Delegate Sub UpdateMainLableTextHandler(strText As String)

    ''' <summary>
    ''' Decides where status text goes. A form with no parent shows it in its own label. An embedded
    ''' form passes it to its container or its application form, depending on the form type.
    ''' </summary>
    Protected Overrides Sub UpdateMainLableText(strText As String)
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateMainLableTextHandler(AddressOf Me.UpdateMainLableText), strText)
            Exit Sub
        End If

        If Me.Parent Is Nothing Then
            Me.lblMain.Text = strText
            Exit Sub
        End If

        If Me.mFormType = FileFormType.FileSharing Then
            If Me.mContainerForm IsNot Nothing Then
                ' mContainerForm must be a frmApp here, or the CType throws an
                ' InvalidCastException.
                CType(Me.mContainerForm, frmApp).ShowInfoMsg(FunctionKey.FileManagement, strText)
            End If
        ElseIf mFormType = FileFormType.Video OrElse mFormType = FileFormType.EBook Then
            If Me.mContainerForm IsNot Nothing Then
                ' Video and EBook containers tag the label text with the selected node's name.
                ' With no selection, the label is cleared under the MediaKey.None key.
                If tvwLeft.SelectedNode IsNot Nothing Then
                    CType(Me.mContainerForm, frmVideo).SetLabelText(strText, tvwLeft.SelectedNode.Name)
                Else
                    CType(Me.mContainerForm, frmVideo).SetLabelText(String.Empty, MediaKey.None.ToString)
                End If
            End If
        Else
            ' All other form types send the text to the application form under this form's
            ' FunctionMappingKey. Unlike the branches above, mApplication is not checked for
            ' Nothing.
            CType(Me.mApplication, frmApp).UpdateItemText(Me.FunctionMappingKey, strText)
        End If
    End Sub

    ''' <summary>
    ''' Hides the left panel while translation is enabled. Row 2 of tlpMain is 30 pixels tall when
    ''' the progress panel is visible and collapses to 0 when it is not.
    ''' </summary>
    Protected Overrides Sub UpdateTranslateStatus(blnEnable As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateTranslateStatusHandler(AddressOf Me.UpdateTranslateStatus), blnEnable)
        Else
            Me.pnlLeft.Visible = Not blnEnable
            If Me.pnlShowProgress.Visible Then
                Me.tlpMain.RowStyles(2).Height = 30
            Else
                Me.tlpMain.RowStyles(2).Height = 0
            End If
        End If
    End Sub

    Private Delegate Sub CreateListViewItemHandler()

    ''' <summary>
    ''' Clears both caches before refilling them, so adding the same keys again cannot fail. Small
    ''' images are copied as they are. Large images go through Utility.GetThumbnail at imlLarge's
    ''' image size.
    ''' </summary>
    Private Sub CreateListViewItemInternal()
        Dim strKey As String
        Dim img As Image
        If Me.InvokeRequired Then
            Me.Invoke(New CreateListViewItemHandler(AddressOf Me.CreateListViewItemInternal))
        Else
            mImlSmallCache.Images.Clear()
            mImlLargeCache.Images.Clear()
            For Each strKey In imlSmall.Images.Keys
                mImlSmallCache.Images.Add(strKey, imlSmall.Images(strKey))
            Next
            For Each strKey In imlLarge.Images.Keys
                img = Utility.GetThumbnail(imlLarge.Images(strKey), imlLarge.ImageSize, False)
                mImlLargeCache.Images.Add(strKey, img)
            Next
            ' Only file sharing nodes re-render the list here, so their items pick up the rebuilt
            ' icons.
            If Me.mTreeNodeType = TreeNodeType.FileSharing Then
                Me.RefreshListViewInternal()
            End If
            ' Processes pending window messages, so the refreshed list can paint before control
            ' returns to the caller.
            Application.DoEvents()
        End If
    End Sub

#End Region

End Class
End Namespace
