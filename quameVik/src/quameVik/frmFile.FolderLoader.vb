Imports System.Threading
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>
''' What frmFile.ThreadLoad (the folder loader of a tree node, its list of the phone's main folders, the
''' empty notice and the item to select after a load) calls, over the screen's core (frmFile.Core).
''' </summary>
Partial Public Class frmFile

    Private Delegate Sub LoadFileItemHandler(ByVal itemCount As Integer)
    Private Delegate Sub UiCallback()
    Private Delegate Sub ControlCallback(ByVal ctl As Control)
    Private Delegate Sub NodeCallback(ByVal node As TreeNode)
    Private Delegate Sub AfterLoadCallback(ByVal form As frmFile, ByVal para As ThreadPara, ByVal node As TreeNode)

    ''' <summary>The image keys of the list's entries (the screen's image lists, frmFile.LoadImages).</summary>
    Private NotInheritable Class ImageName
        Public Const Folder As String = "Fold"
        Public Const Device As String = "Device"
        Public Const Computer As String = "FileManangerDesktop"
    End Class

    ''' <summary>Folders of an app's shared area.</summary>
    Private NotInheritable Class LocalDirectory
        ''' <summary>The app's Documents folder (the key of the app's node, frmFile.SharingAppsTree).</summary>
        Public Const FileSharing_Document As String = "/Documents"
    End Class

    ''' <summary>The key of the list's computer entry.</summary>
    Private Const MyComputerString As String = "MyComputer"
    ''' <summary>The phone's top folder.</summary>
    Private Const SystemRootString As String = "/"
    ''' <summary>The user's folder of a jailbroken phone.</summary>
    Private Const UserFolderString As String = "/var/mobile"

    ''' <summary>How many list entries got a thumbnail to make on the page shown.</summary>
    Private ThumbnailCountInPage As Integer
    Private mFileItemCount As Integer

    ''' <summary>The key of the shared-files node (the node of the apps' shared files, frmFile.InitListControls).</summary>
    Private ReadOnly Property FileSharingString As String
        Get
            Return If(String.IsNullOrEmpty(strFileSharingNodeKey), FileSharingType.FS_APPLICATIONS.ToString(), strFileSharingNodeKey)
        End Get
    End Property

    ''' <summary>The key of the apps that open shared files (the applications node, frmFile.InitListControls).</summary>
    Private ReadOnly Property FileAssociatedApp As String
        Get
            Return FileSharingType.FS_APPLICATIONS.ToString()
        End Get
    End Property

    ''' <summary>The key of the phone's node (as the other trees key it).</summary>
    Private ReadOnly Property DeviceRootString As String
        Get
            Return DeviceNodeKey
        End Get
    End Property

    ''' <summary>The caption of the phone's photo folder.</summary>
    Private ReadOnly Property PhotoFolderString As String
        Get
            Return Language.GetString("File_PhotoFolderName")
        End Get
    End Property

    ''' <summary>The phone's name (its node's caption).</summary>
    Private ReadOnly Property CurrentDeviceTitle As String
        Get
            If mDevice Is Nothing Then Return String.Empty
            Return If(mDevice.DeviceName, String.Empty)
        End Get
    End Property

    ''' <summary>How many entries the list shows: sets the count on the status row and the empty notice.</summary>
    Private Property FileItemCount As Integer
        Get
            Return mFileItemCount
        End Get
        Set(ByVal value As Integer)
            mFileItemCount = value
            UpdateListViewItemCount(value)
            LoadFileItem(value)
        End Set
    End Property

    ''' <summary>The file service the files of a node of that kind are reached through.</summary>
    Private Function GetDomainString(ByVal nodeType As TreeNodeType) As IntPtr
        Return GetAfcHandle(nodeType)
    End Function

    ''' <summary>The folder a node's key names (a key without its leading "/" gets one).</summary>
    Private Function GetTargetFolder(ByVal strPath As String) As String
        If String.IsNullOrEmpty(strPath) Then Return "/"
        Return If(strPath.StartsWith("/"), strPath, "/" & strPath)
    End Function

    Private Shared Function IsFolder(ByVal info As iPhoneFileInfo) As Boolean
        Return info IsNot Nothing AndAlso info.isDirectory
    End Function

    ''' <summary>Whether the load is of the node the tree shows (only then is the list replaced).</summary>
    Private Function IsPage(ByVal para As ThreadPara) As Boolean
        Dim node As TreeNode = tvwLeft.SelectedNode
        Return node IsNot Nothing AndAlso node.Name = para.Path AndAlso node.FullPath = para.FullPath
    End Function

    ''' <summary>Whether the entry's thumbnail is made on the page shown (the load makes icons for the node shown).</summary>
    Private Function IsEmulator(ByVal para As ThreadPara) As Boolean
        Return para.LoadIcon AndAlso IsPage(para)
    End Function

    ''' <summary>Stops a load that cannot go on: says why on the status row and lets another load of the path start.</summary>
    Private Sub Halt(ByVal para As ThreadPara, ByVal msg As String)
        If mLoadThreads IsNot Nothing AndAlso para.Path IsNot Nothing AndAlso mLoadThreads.ContainsKey(para.Path) AndAlso mLoadThreads(para.Path).Name = para.ThreadName Then
            mLoadThreads.Remove(para.Path)
        End If
        If InvokeRequired Then
            BeginInvoke(New MethodInvoker(Sub() SetBottomMessage(msg)))
        Else
            SetBottomMessage(msg)
        End If
    End Sub

    ''' <summary>Shows the loading picture while the control's content is loaded.</summary>
    Private Sub ShowProcessPictureHelp(ByVal ctl As Control)
        If InvokeRequired Then
            Invoke(New ControlCallback(AddressOf ShowProcessPictureHelp), ctl)
            Return
        End If
        If ctl IsNot Nothing Then ctl.Cursor = Cursors.WaitCursor
        pnlTopLoading.Visible = True
        pnlTopLoading.BringToFront()
    End Sub

    ''' <summary>Takes the loading picture away once the control's content is loaded.</summary>
    Private Sub ReLayout(ByVal ctl As Control)
        If InvokeRequired Then
            Invoke(New ControlCallback(AddressOf ReLayout), ctl)
            Return
        End If
        If ctl IsNot Nothing Then ctl.Cursor = Cursors.Default
        pnlTopLoading.Visible = False
        pnlTopLoading.SendToBack()
    End Sub

    ''' <summary>Shows the notice panel over the list.</summary>
    Private Sub ShowKindlyReminder(ByVal pnl As Control)
        If InvokeRequired Then
            Invoke(New ControlCallback(AddressOf ShowKindlyReminder), pnl)
            Return
        End If
        pnl.Visible = True
        pnl.BringToFront()
    End Sub

    ''' <summary>Removes the node's child nodes (before its folders are loaded again).</summary>
    Private Sub DestructFileNode(ByVal node As TreeNode)
        If InvokeRequired Then
            Invoke(New NodeCallback(AddressOf DestructFileNode), node)
            Return
        End If
        node.Nodes.Clear()
    End Sub

    ''' <summary>Sets the list's view.</summary>
    Private Sub SwitchView(ByVal lvw As ListView, ByVal view As View)
        If lvw Is Nothing Then Return
        If lvw.InvokeRequired Then
            lvw.Invoke(New MethodInvoker(Sub() SwitchView(lvw, view)))
            Return
        End If
        If lvw.View <> view Then lvw.View = view
    End Sub

    ''' <summary>Selects the list's first entry when none is selected.</summary>
    Private Sub SelectFirstItem()
        If InvokeRequired Then
            Invoke(New UiCallback(AddressOf SelectFirstItem))
            Return
        End If
        Dim lvw As ListView = GetCurrentListView()
        If lvw Is Nothing OrElse lvw.Items.Count = 0 OrElse lvw.SelectedItems.Count > 0 Then Return
        lvw.Items(0).Selected = True
    End Sub

    ''' <summary>After a node's load: a load that goes to a path opens the node and shows it; the buttons follow the list.</summary>
    Private Sub DoActionAfterAllTaskDone(ByVal form As frmFile, ByVal para As ThreadPara, ByVal node As TreeNode)
        If form.InvokeRequired Then
            form.Invoke(New AfterLoadCallback(AddressOf DoActionAfterAllTaskDone), form, para, node)
            Return
        End If
        If para.IsGoToPath AndAlso node IsNot Nothing AndAlso node.TreeView IsNot Nothing Then
            node.Expand()
            node.EnsureVisible()
        End If
        form.UpdateButtonStatus()
    End Sub

    ''' <summary>After a failed load: the path walked to is dropped and the path box shows the folder selected.</summary>
    Private Sub ModifyPathOnError()
        If InvokeRequired Then
            Invoke(New UiCallback(AddressOf ModifyPathOnError))
            Return
        End If
        mLocatePath = String.Empty
        txtFilePath.Text = GetCurrentFolder()
    End Sub

    ''' <summary>Says on the status row that the folder could not be read.</summary>
    Private Sub LoadingFileFaild()
        If InvokeRequired Then
            Invoke(New UiCallback(AddressOf LoadingFileFaild))
            Return
        End If
        SetBottomMessage(Language.GetString("File_LoadingFileFailed"))
    End Sub

    Private Shared Sub WriteErrorLog(ByVal text As String)
        Common.LogException(text)
    End Sub

End Class

End Namespace
