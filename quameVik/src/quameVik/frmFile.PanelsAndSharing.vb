Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>
''' Members the file screen's pieces .17-.30 call, over the screen's core (frmFile.Core): the
''' panels of the right side, the app folders of the shared-files nodes, the apps that open each
''' kind of shared file, and the install/download progress rows.
''' </summary>
Partial Public Class frmFile

    Private Delegate Sub SwitchMainPanelCallback(ByVal showCtrlTUI As Boolean, ByVal showTbTui As Boolean, ByVal showFileSharingBrowser As Boolean, ByVal showLoading As Boolean, ByVal showVersionTooLow As Boolean, ByVal showFileSearch As Boolean)
    Private Delegate Sub ListViewCallback(ByVal objListView As Object)

#Region "Shared-files apps"

    ''' <summary>The app a kind of shared file opens with when none is chosen: the installed sharing app registered for the kind ("" for none).</summary>
    Private Function GetDefaultOpenWith(ByVal type As FileSharingType) As String
        If m_dicFileSharingAppNames IsNot Nothing AndAlso m_dicFileSharingAppNames.ContainsKey(type) Then
            Return If(m_dicFileSharingAppNames(type), String.Empty)
        End If
        Return String.Empty
    End Function

    ''' <summary>Stores this phone's choice of app for each kind of shared file.</summary>
    Private Sub SaveOpenWithSoft(ByVal dict As Dictionary(Of FileSharingType, String))
        If mDevice Is Nothing Then Return
        MusicDB.Instance().Insert_OpenWith_Soft(mDevice.Identifier, dict)
    End Sub

    ''' <summary>Opens the app's shared folder (when none is open yet) and loads the folders of the app's node.</summary>
    Private Sub LoadFileSharingNode(ByVal nodeName As String, ByVal bundleId As String)
        If mDevice Is Nothing OrElse String.IsNullOrEmpty(bundleId) Then Return
        If miTunesFileSharingAfc = IntPtr.Zero Then
            miTunesFileSharingAfc = mDevice.GetAfcByFileSharing(bundleId, mHouseArrestType, False)
        End If
        If miTunesFileSharingAfc = IntPtr.Zero Then Return
        Dim found As TreeNode() = tvwLeft.Nodes.Find(nodeName, True)
        If found.Length > 0 AndAlso found(0).Nodes.Count = 0 Then AddFolderNodes(found(0))
    End Sub

#End Region

#Region "Tree and list"

    ''' <summary>Loads the node's folders again (blnSelect: and selects it; blnRefreshList: and lists it).</summary>
    Private Sub RefreshTreeNode(ByVal node As TreeNode, ByVal blnSelect As Boolean, ByVal blnRefreshList As Boolean)
        If node Is Nothing Then Return
        tvwLeft.BeginUpdate()
        node.Nodes.Clear()
        AddFolderNodes(node)
        tvwLeft.EndUpdate()
        If blnSelect AndAlso tvwLeft.SelectedNode IsNot node Then
            tvwLeft.SelectedNode = node
        ElseIf blnRefreshList AndAlso tvwLeft.SelectedNode Is node Then
            RefreshFile()
        End If
    End Sub

    ''' <summary>Loads the node's folders into the tree (blnFirst: the first time, replacing the placeholder) and lists its files (blnShowFiles).</summary>
    Private Sub LoadTreeNodeFiles(ByVal node As TreeNode, ByVal blnShowFiles As Boolean, ByVal blnFirst As Boolean)
        If node Is Nothing Then Return
        If blnFirst Then
            tvwLeft.BeginUpdate()
            node.Nodes.Clear()
            AddFolderNodes(node)
            tvwLeft.EndUpdate()
        End If
        If blnShowFiles Then
            If tvwLeft.SelectedNode Is node Then
                RefreshFile()
            Else
                tvwLeft.SelectedNode = node
            End If
        End If
    End Sub

    ''' <summary>Shows the node's path in the path box.</summary>
    Private Sub UpdateTreeNodeWorkPath(ByVal node As TreeNode)
        If node Is Nothing Then Return
        txtFilePath.Text = tbTreeViewEx.GetNodePath(node)
    End Sub

    ''' <summary>Opens the folder of the path in the tree (adding the nodes down to it); True when it is shown.</summary>
    Private Function ExpandTreeByPath(ByVal folderPath As String) As Boolean
        If String.IsNullOrEmpty(folderPath) Then Return False
        ChangeFolderNode(folderPath)
        Dim target As String = "/" & folderPath.Trim("/"c)
        Return tvwLeft.SelectedNode IsNot Nothing AndAlso String.Equals(tbTreeViewEx.GetNodePath(tvwLeft.SelectedNode).TrimEnd("/"c), target.TrimEnd("/"c), StringComparison.OrdinalIgnoreCase)
    End Function

    ''' <summary>
    ''' Sets what can be done on the shared folder: the notice that it could not be opened, and
    ''' the menu's new folder, upload, download, delete and refresh.
    ''' </summary>
    Private Sub EnableMenuHasContentMenu(ByVal blnLoadFailure As Boolean, ByVal blnNewFolder As Boolean, ByVal blnUpload As Boolean, ByVal blnDownload As Boolean, ByVal blnDelete As Boolean, ByVal blnRefresh As Boolean)
        pnlLoadAfcFailure.Visible = blnLoadFailure
        If blnLoadFailure Then pnlLoadAfcFailure.BringToFront()
        tsmiNewFolder.Enabled = blnNewFolder
        tsmiUploadToPhone.Enabled = blnUpload
        tsmiUploadDirectory.Enabled = blnUpload
        tsmiDownLoadToPC.Enabled = blnDownload
        tsmiDelete.Enabled = blnDelete
        tsmiRefresh.Enabled = blnRefresh
    End Sub

#End Region

#Region "Device state (frmFile.Permissions, frmFile.IconCache)"

    ''' <summary>Hands a folder listing and its node to the UI thread (frmFile.IconCache AddDirectory).</summary>
    Private Delegate Sub AddDirectoryHandler(ByVal e As ThreadPara, ByVal node As TreeNode)
    ''' <summary>Hands an icon's file path and its system flag to the UI thread (frmFile.IconCache CacheRemoteIcon).</summary>
    Private Delegate Sub CacheRemoteIconHandler(ByVal filePath As String, ByVal sys As String)

    ''' <summary>Whether the phone is connected and ready.</summary>
    Private ReadOnly Property IsDeviceConnectComplete As Boolean
        Get
            Return mDevice IsNot Nothing AndAlso mDevice.IsConnected
        End Get
    End Property

    ''' <summary>The connection to the files of the node shown (GetAfcHandle).</summary>
    Private Function GetCurrentAfcHandle() As IntPtr
        Return GetAfcHandle()
    End Function

#End Region

#Region "Download and install progress"

    ''' <summary>The state of a download task.</summary>
    Private Function GetTaskState(ByVal info As MultiThreadDownloadItemInfo) As TaskState
        If info Is Nothing Then Return TaskState.Unstart
        Return info.Status
    End Function

    ''' <summary>The install is done: the progress row closes.</summary>
    Private Sub UpdateProgress()
        If Me.InvokeRequired Then
            Me.Invoke(New MethodInvoker(AddressOf UpdateProgress))
            Return
        End If
        Me.pnlShowProgress.Visible = False
        Me.tlpMain.RowStyles(2).Height = 0
    End Sub

#End Region

End Class

''' <summary>Connections to an app's shared files, made from the app's package.</summary>
Public NotInheritable Class AfcHandleGenerator

    Private Sub New()
    End Sub

    ''' <summary>
    ''' The connection to the app's shared documents: the one the package holds, else a new one
    ''' from the phone the package was read from (kept in the package).
    ''' </summary>
    Public Shared Function GenerateFileSharingAfcHandle(ByVal info As FileSharingPackageInfo) As IntPtr
        If info Is Nothing Then Return IntPtr.Zero
        If info.HAfc <> IntPtr.Zero Then Return info.HAfc
        For Each device As iPhoneDevice In MobileDeviceManager.Instance().ConnectedDevices
            If String.IsNullOrEmpty(info.DeviceId) OrElse String.Equals(device.Identifier, info.DeviceId, StringComparison.OrdinalIgnoreCase) Then
                info.HAfc = device.GetAfcByFileSharing(info.Identifier, HouseArrestType.VendDocuments, False)
                If info.HAfc <> IntPtr.Zero Then Exit For
            End If
        Next
        Return info.HAfc
    End Function

End Class

End Namespace
