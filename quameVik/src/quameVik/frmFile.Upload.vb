' Handles the tree view, upload, error-message and download-status work of the file form.
' SelectNodeByPath walks the left tree one path segment at a time from a root node, loading and
' expanding folders as it goes. Uploads run on one background thread at a time, started by
' UploadToPhone. Tree, control-state and message-box changes that may be called from that thread
' hop to the UI thread through Invoke and the delegates below. AddNodesToCurrentNode places each
' new path under the node whose key matches its parent folder.
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports System.IO
Imports quameVik.iPod.iTunesCore
Imports Welmero.Components
Imports System.Runtime.InteropServices
Imports System.Threading
Imports quameVik.Android
Imports quameVik.WindowsMobile
Imports Microsoft.Win32

Namespace quameVik
Partial Public Class frmFile
    Inherits frmFileBase

    ''' <summary>
    ''' Key of the tree node where SelectNodeByPath starts its search, unless the tree shows
    ''' favorites; the value "Folder" keeps the root's own path in search mode.
    ''' </summary>
    Private mRootNodeKey As String

    ''' <summary>
    ''' Delegate signatures that let these methods call themselves again through Invoke when they
    ''' run off the UI thread.
    ''' </summary>
    Private Delegate Function GetSelectedNodesCallback() As TreeNode()
    Private Delegate Sub RefreshNodeCallback(ByVal updateNode As TreeNode)
    Private Delegate Sub SetUploadStatusCallback(ByVal blnEnable As Boolean)
    Private Delegate Sub ShowErrorMsgCallback(ByVal strErrTitle As String, ByRef listFile As List(Of String), ByVal strDiskFull As String)
    Private Delegate Sub HideEmptyWindowCallback()

    ''' <summary>
    ''' Returns True only when every segment of strPath is reached; otherwise it selects the deepest
    ''' node found and returns False. Tree nodes are keyed by their path, so each prefix of strPath
    ''' is looked up with Nodes.Find.
    ''' </summary>
    Private Function SelectNodeByPath(ByVal strPath As String) As Boolean
        Dim intIndex As Integer
        Dim blnResult As Boolean = False
        Dim nodeCurrent As TreeNode = Nothing
        Dim strSubPath As String
        Dim blnReloaded As Boolean
        Dim nodesFound As TreeNode()
        Dim paraLoad As ThreadPara
        Dim guidTask As Guid

        intIndex = 1
        Me.mLocatePath = strPath

        Dim nodesRoot As TreeNode() = Nothing
        If mTreeNodeType = TreeNodeType.MyFavorite Then
            nodesRoot = Me.tvwLeft.Nodes.Find("MyFavorite", True)
            ' The last match is used when the key occurs more than once in the tree.
            nodeCurrent = nodesRoot(nodesRoot.Length - 1)
        Else
            nodesRoot = Me.tvwLeft.Nodes.Find(Me.mRootNodeKey, True)
            nodeCurrent = nodesRoot(nodesRoot.Length - 1)
        End If

        Dim strRootPath As String = nodeCurrent.FullPath
        If Me.mRootNodeKey <> "Folder" AndAlso mTreeNodeType = TreeNodeType.FileSearch Then
            strRootPath = "/"
            intIndex = strRootPath.Length
        End If

        If Not nodeCurrent.IsExpanded Then
            guidTask = Guid.NewGuid()
            paraLoad = New ThreadPara(guidTask.ToString(""), nodeCurrent.Name, strRootPath, TreeNodeType.Other, False, True, True)
            Me.LoadDirectory(paraLoad)
            ' The flag is cleared only while Expand runs and is set again right after.
            Me.mSelectLoadsChildren = False
            nodeCurrent.Expand()
            Me.mSelectLoadsChildren = True
        End If

        strSubPath = ""
        If mFormType = FileFormType.UDisk Then
            ' On UDisk forms the first "/" search starts after the documents folder prefix, so
            ' that prefix belongs to the first segment.
            intIndex = CType(mDevice, iPhonePath).DocumentsFolder.Length
        End If

        ' Example: strPath "/a/b" with intIndex 1 gives IndexOf from 2, which is 2, so the first
        ' segment is "/a". The next IndexOf from 3 returns -1, so strSubPath becomes the whole
        ' path and the loop ends.
        Do
            If intIndex < strPath.Length Then
                intIndex = strPath.IndexOf("/", intIndex + "/".Length)
            End If
            If intIndex > 1 Then
                strSubPath = strPath.Substring(0, intIndex)
            Else
                strSubPath = strPath
            End If

            blnReloaded = False
            nodesFound = nodeCurrent.Nodes.Find(strSubPath, False)
            ' A missing segment gets one reload of the current node's children. If it is still
            ' missing, or the current node already is the target, the method selects the current
            ' node and returns False.
            While nodesFound.Length <= 0
                If blnReloaded OrElse nodeCurrent.Name = strPath Then
                    nodeCurrent.EnsureVisible()
                    Me.tvwLeft.SelectedNode = nodeCurrent
                    Return blnResult
                End If
                blnReloaded = True
                guidTask = Guid.NewGuid()
                paraLoad = New ThreadPara(guidTask.ToString(""), nodeCurrent.Name, nodeCurrent.FullPath, TreeNodeType.Other, False, True, True)
                Me.LoadDirectory(paraLoad)
                nodesFound = nodeCurrent.Nodes.Find(strSubPath, False)
            End While

            ' Nodes.Find can return several nodes; FindNodeByPath chooses among them using the
            ' lower-cased prefix.
            nodeCurrent = FindNodeByPath(nodesFound, strSubPath.ToLower())
            If Not nodeCurrent.IsExpanded Then
                guidTask = Guid.NewGuid()
                Dim paraChild As New ThreadPara(guidTask.ToString(""), nodeCurrent.Name, nodeCurrent.FullPath, TreeNodeType.Other, False, True, True)
                LoadChildDirectory(paraChild)
                Me.mSelectLoadsChildren = False
                nodeCurrent.Expand()
                Me.mSelectLoadsChildren = True
            End If

            ' Lets the UI repaint and handle messages between segments, since each step may load a
            ' directory.
            Application.DoEvents()
        Loop While strSubPath <> strPath

        blnResult = True
        nodeCurrent.EnsureVisible()
        Me.tvwLeft.SelectedNode = nodeCurrent
        Return blnResult
    End Function

    ''' <summary>
    ''' Aborts any upload thread that has not stopped, ignoring errors from the abort. The list then
    ''' goes as the start parameter to a new background thread running UploadToPhoneThreadRun.
    ''' </summary>
    Private Sub UploadToPhone(ByRef liststrFilesToUpload As List(Of String))
        Try
            If Not Me.mUploadThread Is Nothing Then
                If Me.mUploadThread.ThreadState <> Threading.ThreadState.Stopped Then
                    Me.mUploadThread.Abort()
                End If
            End If
        Catch ex As Exception
        End Try
        Me.mUploadThread = New Thread(AddressOf UploadToPhoneThreadRun)
        Me.mUploadThread.IsBackground = True
        Me.mUploadThread.Start(liststrFilesToUpload)
    End Sub

    ''' <summary>
    ''' If a node keyed by the new path already exists, it is reset so that its children reload.
    ''' Otherwise a new node is added under the node for its parent folder.
    ''' </summary>
    Protected Overrides Sub AddNodesToCurrentNode(ByVal pair As KeyValuePair(Of String, String))
        MyBase.AddNodesToCurrentNode(pair)

        Dim updateNodes As TreeNode() = Me.tvwLeft.Nodes.Find(pair.Value, True)
        If updateNodes.Length > 0 Then
            Me.RefreshCurrentNode(updateNodes(0))
            Exit Sub
        End If

        ' Example: "/Docs/a.txt" has directory "\Docs", which becomes "/Docs/". "/a.txt" gives
        ' "\", which becomes "//" and then "/".
        Dim strFileName As String = Path.GetFileName(pair.Value)
        Dim strFilePath As String = Path.GetDirectoryName(pair.Value)

        If strFilePath Is Nothing OrElse strFilePath.Length = 0 Then
            strFilePath = "/"
        Else
            strFilePath = strFilePath.Replace("\", "/") & "/"
            If strFilePath = "//" Then
                strFilePath = "/"
            End If
        End If

        ' Files at the root belong to the current sharing-type node or app node, whose keys are
        ' not "/".
        If mTreeNodeType = TreeNodeType.Document AndAlso strFilePath = "/" Then
            strFilePath = Me.mSelectedSharingType.ToString()
        ElseIf mFormType = FileFormType.FileSharing OrElse _
            mFormType = FileFormType.Video OrElse _
            mFormType = FileFormType.EBook Then
            If strFilePath = "/" Then
                strFilePath = Me.mCurrentAppIdentifier
            End If
        End If

        ' Looks for the parent key with a trailing slash, then without it, then falls back to the
        ' selected node.
        Dim upnodes As TreeNode() = tvwLeft.Nodes.Find(strFilePath, True)
        If upnodes.Length = 0 Then
            upnodes = Me.tvwLeft.Nodes.Find(strFilePath.TrimEnd("/"c), True)
        End If

        If upnodes.Length = 0 Then upnodes = Me.GetSelectedNodes()
        If upnodes.Length >= 1 Then
            Dim tag As TreeNodeType = TreeNodeType.Other
            ' The new node inherits the parent's TreeNodeType tag; it stays Other when the parent
            ' has no such tag.
            If Not upnodes(0).Tag Is Nothing AndAlso TypeOf upnodes(0).Tag Is TreeNodeType Then
                tag = CType(upnodes(0).Tag, TreeNodeType)
            End If
            Me.AddTreeNode(upnodes(0), CreateTreeNode(pair.Value, Path.GetFileName(pair.Value), tag))
        End If
    End Sub

    ''' <summary>
    ''' Returns every node whose key equals the selected node's key, reading the tree on the UI
    ''' thread.
    ''' </summary>
    Private Function GetSelectedNodes() As TreeNode()
        Dim nodes As TreeNode() = Nothing
        If Me.InvokeRequired Then
            nodes = CType(Me.Invoke(New GetSelectedNodesCallback(AddressOf GetSelectedNodes)), TreeNode())
        Else
            nodes = Me.tvwLeft.Nodes.Find(Me.tvwLeft.SelectedNode.Name, True)
        End If
        Return nodes
    End Function

    ''' <summary>
    ''' Replacing the children with a placeholder and collapsing the node makes its next expand load
    ''' the directory again.
    ''' </summary>
    Private Sub RefreshCurrentNode(ByVal updateNode As TreeNode)
        If Me.InvokeRequired Then
            Me.Invoke(New RefreshNodeCallback(AddressOf RefreshCurrentNode), New Object() {updateNode})
            Return
        End If
        updateNode.Nodes.Clear()
        AddPlaceholder(updateNode)
        updateNode.Collapse()
    End Sub

    Protected Overrides Sub UploadFolderToPhone()
        ' Stops before the dialog when CanWriteFolder returns False.
        If Not CanWriteFolder() Then
            Return
        End If
        Dim dialog As New FolderBrowserDialog
        dialog.ShowNewFolderButton = False
        If dialog.ShowDialog() = DialogResult.OK Then
            Dim fileNamesList As List(Of String) = New List(Of String)
            ' The chosen folder goes to the upload thread as a one-item list.
            fileNamesList.Add(dialog.SelectedPath)
            Me.UploadToPhone(fileNamesList)
        End If
    End Sub

    ''' <summary>
    ''' Turns the tree, list views, control panel and the other-app button on or off together while
    ''' an upload runs. Exceptions are swallowed.
    ''' </summary>
    Protected Overrides Sub SetUploadStatus(ByVal blnEnable As Boolean)
        Try
            If Me.InvokeRequired Then
                Me.Invoke(New SetUploadStatusCallback(AddressOf SetUploadStatus), New Object() {blnEnable})
                Return
            End If

            Me.tvwLeft.Enabled = blnEnable
            Me.lsvNotPaireFile.Enabled = blnEnable
            Me.lsvFailedPair.Enabled = blnEnable
            Me.pnlControl.Enabled = blnEnable
            Me.btnUseOtherApp.Enabled = blnEnable
            Application.DoEvents()
            ' The empty-folder panel follows the same flag, so it is hidden while controls are
            ' disabled.
            Me.pnlFileEmpty.Visible = blnEnable

            If TypeOf Me.mParentForm Is frmVideo Then
                CType(Me.mParentForm, frmVideo).tvwVideo.Enabled = blnEnable
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Lists failed file names under the title. Example: with 15 files, 11 names are shown, then a
    ''' dotted line and a line with the total of 15; with exactly 11 files all names are shown.
    ''' </summary>
    Protected Overrides Sub ShowErrorMsg(ByVal strErrTitle As String, ByRef listFile As List(Of String), Optional ByVal strDiskFull As String = "")
        If Me.InvokeRequired Then
            Me.Invoke(New ShowErrorMsgCallback(AddressOf ShowErrorMsg), _
                      New Object() {strErrTitle, listFile, strDiskFull})
            Exit Sub
        End If
        Dim strFileList As String = String.Empty

        Dim intFileCount As Integer = 0
        For Each strFilePath As String In listFile
            intFileCount += 1
            ' Trailing separators are trimmed so that folder paths still yield their last name.
            strFileList &= vbNewLine & "  " & IO.Path.GetFileName(strFilePath.TrimEnd("\"c).TrimEnd("/"c))
            If intFileCount > 10 AndAlso listFile.Count > intFileCount Then
                strFileList &= vbNewLine & ".................."
                strFileList &= vbNewLine & String.Format(Language.GetString("Transmit Failed File Count"), listFile.Count)
                Exit For
            End If
        Next

        ' A non-empty disk-full message replaces the whole file list.
        If (strDiskFull.Length > 0) Then
            strFileList = strDiskFull
        End If

        Me.HideEmptyWindow()

        ' The message box is owned by this form when it has no parent, and by mApplication
        ' otherwise.
        tbMessageBox.Show(IIf(Me.Parent Is Nothing, Me, mApplication), _
                    strErrTitle & strFileList, Language.GetString("Export File Title"), _
                    MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub HideEmptyWindow()
        If Me.InvokeRequired Then
            Me.Invoke(New HideEmptyWindowCallback(AddressOf HideEmptyWindow))
        Else
            MyBase.HideEmpty()
        End If
    End Sub

    ''' <summary>
    ''' Ignores the in-progress and success states. Other states show a failure message with zero
    ''' progress and update the transfer status.
    ''' </summary>
    Private Sub OnCheckDownload(ByVal sender As Object, ByVal e As CheckDownloadArgs)
        Dim action As ProgressAction
        Dim strMsg As String

        action = ProgressAction.DownloadApp
        Select Case e.State
            Case SoftDownloadErrorState.Downloading, SoftDownloadErrorState.Succeed
                Return
        End Select

        strMsg = Language.GetString("Download Failed")
        ' A non-empty error message from the download info takes priority over the text chosen by
        ' state. Canceled and Failed keep the generic text but switch the action to Failure.
        If e.DownloadInfo IsNot Nothing AndAlso e.DownloadInfo.ErrorMsg.Length > 0 Then
            strMsg = e.DownloadInfo.ErrorMsg
        Else
            Select Case e.State
                Case SoftDownloadErrorState.NetworkError
                    strMsg = Language.GetString("Download Error Network")
                Case SoftDownloadErrorState.FileNotFound
                    strMsg = Language.GetString("Download Error Source")
                Case SoftDownloadErrorState.DiskFull
                    strMsg = Language.GetString("Download Error Space")
                Case SoftDownloadErrorState.Downloading
                    strMsg = ""
                Case SoftDownloadErrorState.Canceled
                    action = ProgressAction.Failure
                Case SoftDownloadErrorState.Failed
                    action = ProgressAction.Failure
            End Select
        End If

        Me.ShowProgress(strMsg, 0L, 0L, action)
        Me.pbarShowProgress.Visible = False

        ' UpdateTranslateStatus gets True only when mCancel is set and the download was canceled
        ' or failed.
        If mCancel AndAlso (e.State = SoftDownloadErrorState.Canceled OrElse e.State = SoftDownloadErrorState.Failed) Then
            UpdateTranslateStatus(True)
        Else
            UpdateTranslateStatus(False)
        End If
    End Sub

    ''' <summary>
    ''' The sender is the finished item; it is marked as combining with progress 0.
    ''' </summary>
    Private Sub lsvTransferHistory_MultiFilesItemDownloaded(ByVal sender As Object, ByVal e As MultiThreadDownloadEventArgs)
        Dim item As MultiThreadDownloadItem = CType(sender, MultiThreadDownloadItem)
        UpdateDownloadStatus(item, DownloadStatus.DownloadCombining, 0)
    End Sub

End Class
End Namespace
