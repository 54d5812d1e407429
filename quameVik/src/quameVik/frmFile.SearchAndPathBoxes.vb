' Handles the file window's search box, path box, progress cancel button and a few toolbar
' buttons. Pressing Enter in the search box picks an AFC handle and a root path from the form type
' and tree node type, stores them with the search text in shared fields, then calls
' StartSearchFile. Pressing Enter in the path box tidies the typed path and passes it to
' SearchFolder. Closing a file-system or UDisk form asks for confirmation while the upload or
' download flag is set.
Imports Welmero.Components
Namespace quameVik
Partial Public Class frmFile
    Inherits quameVik.frmFileBase

    ''' <summary>
    ''' A search starts only on Enter, with non-empty text, and while the tbTui background panel is
    ''' hidden.
    ''' </summary>
    Private Sub txtSearchFile_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtSearchFile.KeyDown
        If pnltbTuiBackground.Visible Then
            Return
        End If
        If e.KeyCode <> Keys.Return Then
            Return
        End If
        If txtSearchFile.Text.Length <= 0 Then
            Return
        End If

        ' Document forms or nodes search from mDocumentRoot, and file-sharing-style forms from
        ' mFileSharingPath, both through the file-sharing AFC handle. The file-sharing case also
        ' needs a selected tree node. UDisk uses the device's documents folder, and any other form
        ' uses the default handle with an empty path.
        If mFormType = FileFormType.Document OrElse mTreeNodeType = TreeNodeType.Document Then
            mSearchAfcHandle = miTunesFileSharingAfc
            mSearchPath = mDocumentRoot.ToString()
        ElseIf mFormType = FileFormType.FileSharing OrElse mFormType = FileFormType.Video OrElse _
               mFormType = FileFormType.EBook OrElse mFormType = FileFormType.FileSharingApp OrElse _
               mTreeNodeType = TreeNodeType.FileSharing Then
            If tvwLeft.SelectedNode Is Nothing Then
                Return
            End If
            mSearchAfcHandle = miTunesFileSharingAfc
            mSearchPath = mFileSharingPath
        ElseIf mFormType = FileFormType.UDisk Then
            mSearchAfcHandle = mDevice.GetUDiskHandle
            mSearchPath = mDevice.iPath.DocumentsFolder
        Else
            mSearchAfcHandle = mDevice.DefaultAfcHandle
            mSearchPath = ""
        End If

        ' mIsDoSearch marks a search as active. A double-click on the search box clears it again
        ' after ClearSearch.
        mIsDoSearch = True
        mSearchText = txtSearchFile.Text
        Me.StartSearchFile()
    End Sub

    Private Sub btnAbrot_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnAbrot.Click
        ' mCancel stays True until btnGettbTui_Click resets it to False before a new download.
        mCancel = True
        Me.pnlShowProgress.Visible = False
        ' Setting row 2 to height zero collapses the layout space the hidden progress panel took
        ' up.
        Me.tlpMain.RowStyles(2).Height = 0
    End Sub

    Private Sub txtFilePath_AddToMyFavorite(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtFilePath.AddToMyFavorite
        Me.SetFavoriteMode(True)
        Me.AddToMyFavorite(Me.mFilePath)
    End Sub

    Private Sub txtFilePath_CallMenu(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.munSearch.Show(Me.txtFilePath, New Point(10, Me.txtFilePath.Height - 4))
    End Sub

    Private Sub txtFilePath_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFilePath.KeyDown
        If e.KeyCode <> Keys.Return Then
            Return
        End If

        ' A path that IsEmptyPath rejects is turned into an empty string before it is searched.
        If IsEmptyPath(Me.txtFilePath.Text) Then
            Me.txtFilePath.Text = ""
        End If
        ' Trailing slashes are trimmed only when the text is longer than one character, so a lone
        ' "/" root survives. For example, "/Media//" becomes "/Media", while "/" is left
        ' unchanged.
        If Me.txtFilePath.Text.Length > 1 Then
            Me.txtFilePath.Text = Me.txtFilePath.Text.TrimEnd("/"c)
        End If
        Me.SearchFolder(Me.txtFilePath.Text)
    End Sub

    Private Sub txtSearchFile_MouseDoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.ClearSearch()
        Me.mIsDoSearch = False
    End Sub

    Private Sub btnReloadDocFileSharing_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnReloadDocFileSharing.Click
        Dim tNode As TreeNode = Me.tvwLeft.SelectedNode
        If tNode Is Nothing Then
            Return
        End If

        ' Only Document and FileSharing nodes reload their home page. Any other node type does
        ' nothing.
        Dim nType As TreeNodeType = Me.GetTreeNodeType(tNode)
        If nType = TreeNodeType.Document Then
            Me.LoadHomePage(nType, Me.tvwLeft.SelectedNode)
        ElseIf nType = TreeNodeType.FileSharing Then
            Me.LoadFileSharingHomePage(nType, Me.tvwLeft.SelectedNode)
        End If
    End Sub

    Private Sub btnChecktbTui_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnChecktbTui.Click
        Me.LoadtbTui()
    End Sub

    Private Sub LoadtbTui()
        ' LoadtbTui re-enters itself on the UI thread through LoadtbTuiHandler, so it can be
        ' called from worker threads.
        If Me.InvokeRequired Then
            Me.Invoke(New LoadtbTuiHandler(AddressOf LoadtbTui))
            Return
        End If

        ' The flags and app list are reset even when no node is selected and no reload follows.
        mIsTbTuiInstalled = False
        mIsCheckTbTui = True
        mAppList.Clear()

        Dim tnode As TreeNode = Me.tvwLeft.SelectedNode
        If tnode Is Nothing Then
            Return
        End If
        ' The reload always uses the Document page type, whatever the selected node actually is.
        Me.LoadHomePage(TreeNodeType.Document, tnode)
    End Sub

    Private Sub tsmiSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim item As System.Windows.Forms.ToolStripMenuItem = CType(sender, System.Windows.Forms.ToolStripMenuItem)

        ' The two search-folder menu items are kept mutually exclusive: checking either one
        ' unchecks the other. The first test matches by Text, the second by Name.
        If item.Text = Me.tsmiSearchFolder.Text AndAlso Me.tsmiSearchFolder.Checked Then
            Me.tsmiSearchFolderTop.Checked = False
        End If

        If item.Name = Me.tsmiSearchFolderTop.Name AndAlso Me.tsmiSearchFolderTop.Checked Then
            Me.tsmiSearchFolder.Checked = False
        End If
    End Sub

    Protected Overrides Sub OnFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)
        ' The base handler runs first. Setting e.Cancel afterwards still keeps the form open.
        MyBase.OnFormClosing(e)
        If mDevice Is Nothing OrElse Not mDevice.IsConnected Then
            Return
        End If

        If Me.mFormType <> FileFormType.FileSystem AndAlso _
           Me.mFormType <> FileFormType.UDisk Then
            Return
        End If

        ' The upload prompt takes priority, and the download prompt appears only when no upload is
        ' flagged. Button2 (No) is the default, so pressing Enter cancels the close. The dialog's
        ' owner is the form itself when it has no parent, otherwise mApplication.
        If Me.mIsUpload Then
            If tbMessageBox.Show(IIf(Me.Parent Is Nothing, Me, Me.mApplication), _
                                 Me.Language.GetString("L_Files_ExitTip"), _
                                 Me.Language.GetString("Com_Confirm"), _
                                 MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                e.Cancel = True
            End If
        ElseIf Me.mIsDownload Then
            If tbMessageBox.Show(IIf(Me.Parent Is Nothing, Me, Me.mApplication), _
                                 Me.Language.GetString(""), _
                                 Me.Language.GetString(""), _
                                 MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button2) = DialogResult.No Then
                e.Cancel = True
            End If
        End If
    End Sub

    Private Sub txtFilePath_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The add-to-favourite option is offered only for an existing device directory, when the
        ' node type is none of those tested below, and when the form is not UDisk.
        If Not Me.mDevice.IsDirectory(Me.GetAfcHandle(), Me.txtFilePath.Text) Then
            Me.txtFilePath.ShowAddToMyFavorite = False
            Return
        End If

        If Me.mTreeNodeType = TreeNodeType.FileSharing OrElse _
            Me.mTreeNodeType = TreeNodeType.Document Then
            Me.txtFilePath.ShowAddToMyFavorite = False
            Return
        End If

        If Me.mTreeNodeType = TreeNodeType.Common OrElse _
            Me.mTreeNodeType = TreeNodeType.FileSystem OrElse _
            Me.mTreeNodeType = TreeNodeType.Device OrElse _
            Me.mTreeNodeType = TreeNodeType.MyFavorite Then
            Me.txtFilePath.ShowAddToMyFavorite = False
            Return
        End If

        If Me.mFormType = FileFormType.UDisk Then
            Me.txtFilePath.ShowAddToMyFavorite = False
        Else
            Me.txtFilePath.ShowAddToMyFavorite = True
        End If
    End Sub

    Private Sub btnUseOtherApp_LocationChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The button is pinned 15 pixels inside the right edge of the top menu panel, and its Top
        ' value is kept.
        Me.btnUseOtherApp.Location = New Point(Me.tbPanel_RightWindowTopMenu.Right - Me.btnUseOtherApp.Width - 15, Me.btnUseOtherApp.Top)
    End Sub

    Private Sub btnGettbTui_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnGettbTui.Click, lblGettbTui.Click
        mCancel = False
        Me.InitDownloadState()
        ' Product types starting with "pc", in any letter case, take the PC download path. All
        ' others take the standard one.
        If Me.mDevice.ProductType.ToLower.StartsWith("pc") Then
            frmTuiInstall.DownloadPcTbTui(Me.mDevice.Identifier, Me.mDevice.ProductType, Me.mDevice.FirmwareVersion)
        Else
            frmTuiInstall.DownloadTbTui(Me.mDevice.Identifier, Me.mDevice.ProductType, Me.mDevice.FirmwareVersion)
        End If
    End Sub

End Class
End Namespace
