' Fills the file list with the device's top-level folders, fills the favorites list from stored
' paths, and starts background loaders when a tree node is selected. Which root entries appear
' depends on whether the device is jailbroken, and some entries appear only if their folder exists
' on the device. ListFavorite runs once per form unless asked to reload. SelectTreeNode always
' calls AbortLoadThreads first. It then lists the root at once, does nothing, or starts
' LoadPathThread on a new background thread, tracked either by node name or by node type.
Imports Welmero.Device
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero
Namespace Welmero.AppUnion
Partial Public Class FileManage
    Inherits tbBaseGuiForm

#Region "字段"
    Private _Device As iPhoneDevice
    ''' <summary>
    ''' Holds one loader thread per node type. When the same type is selected again, the earlier
    ''' thread is aborted if it has not stopped, and its entry is replaced.
    ''' </summary>
    Private TvThreadState As Dictionary(Of TreeNodeType, System.Threading.Thread)
    ''' <summary>
    ''' Loader threads keyed by node name. Only the first thread for a given name is stored, because
    ''' later ones are skipped by the ContainsKey check.
    ''' </summary>
    Private TvThreadRecord As Dictionary(Of String, System.Threading.Thread)
    Private FileListView As tbListView
    Private FavoriteListView As tbListView
    Private FileListViewMode As View
    ''' <summary>
    ''' Set once favorites have been listed, so later ListFavorite calls return early unless
    ''' blnReload is True.
    ''' </summary>
    Private bFvLoad As Boolean

    ''' <summary>
    ''' Display names passed as the first argument to GetFileContent when the root entries are
    ''' built.
    ''' </summary>
    Private StrDocumentsFolder As String
    Private StrVoiceMemoFolder As String
    Private StrPxlInstallFolder As String
    Private StrInstallousFolder As String
    Private StrCydiaFolder As String
    Private StrUserAppFolder As String
    Private StrSystemAppFolder As String
    Private StrRingtonesFolder As String

    ''' <summary>
    ''' Source of the favorite paths, queried per device Identifier.
    ''' </summary>
    Private dbMusic As MusicDB

#End Region


#Region "列举文件"
    ''' <summary>
    ''' 列举设备根目录
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ListDeviceRoot()
        Dim lstItems As New List(Of ListViewItem)
        ' The total shown at the end is taken from lstItems.Count, so it always equals the number
        ' of entries added.
        Dim intCount As Integer = 4
        Dim item As ListViewItem = Nothing

        ' The media entry is added only when the tree has a Key_iTunesControl node with a
        ' Key_Media child. The first check keeps the second lookup from indexing a missing node.
        If Me.tvwLeft.Nodes("Key_iTunesControl") IsNot Nothing AndAlso _
           Me.tvwLeft.Nodes("Key_iTunesControl").Nodes("Key_Media") IsNot Nothing Then
            item = Me.GetFileContent(Language.GetString(""), "", _
                                     New String() {"", Language.GetString(""), "", "", ""}, _
                                     "")
            lstItems.Add(item)
        End If

        item = Me.GetFileContent(Language.GetString(""), "", _
                                 New String() {"", Language.GetString(""), "", "", ""}, _
                                 "")
        lstItems.Add(item)

        item = Me.GetFileContent(Language.GetString(""), "", _
                                 New String() {"", Language.GetString(""), "", "", ""}, _
                                 "")
        lstItems.Add(item)

        ' Jailbroken devices get six fixed folder entries plus up to three optional ones. Other
        ' devices get two. For example, a jailbroken device with only the Cydia folder present and
        ' the media node in the tree lists 1 + 2 + 6 + 1 + 1 = 11 entries.
        If Me._Device.Jailbreaked Then
            intCount = 4
            item = Me.GetFileContent(Me.StrDocumentsFolder, "", _
                                     New String() {"", Language.GetString(""), "", "", ""}, _
                                     Me._Device.iPath.JailbreakDocumentsFolder)
            lstItems.Add(item)

            item = Me.GetFileContent(Me.StrRingtonesFolder, "", _
                                     New String() {"", Language.GetString(""), "", "", ""}, _
                                     "")
            lstItems.Add(item)

            item = Me.GetFileContent(Me.StrVoiceMemoFolder, "", _
                                     New String() {"", Language.GetString("VoiceMemos"), "", "", ""}, _
                                     Me._Device.iPath.VoiceMemosFolder)
            lstItems.Add(item)

            ' Each optional folder is queried on the device with Exists and listed only when it is
            ' present.
            If Me._Device.Exists(Me._Device.iPath.PxlInstallFolder) Then
                item = Me.GetFileContent(Me.StrPxlInstallFolder, "", _
                                         New String() {"", Language.GetString("TreeNode_PxlInstall"), "", "", ""}, _
                                         Me._Device.iPath.PxlInstallFolder)
                lstItems.Add(item)
                intCount += 1
            End If

            If Me._Device.Exists(Me._Device.iPath.InstallousFolder) Then
                item = Me.GetFileContent(Me.StrInstallousFolder, "", _
                                         New String() {"", Language.GetString(""), "", "", ""}, _
                                         Me._Device.iPath.InstallousFolder)
                lstItems.Add(item)
                intCount += 1
            End If

            If Me._Device.Exists(Me._Device.iPath.CydiaFolder) Then
                item = Me.GetFileContent(Me.StrCydiaFolder, "", _
                                         New String() {"", Language.GetString(""), "", "", ""}, _
                                         Me._Device.iPath.CydiaFolder)
                lstItems.Add(item)
                intCount += 1
            End If

            item = Me.GetFileContent(Me.StrUserAppFolder, "", _
                                     New String() {"", Language.GetString(""), "", "", ""}, _
                                     Me._Device.iPath.UserApplicationFolder)
            lstItems.Add(item)

            item = Me.GetFileContent(Me.StrSystemAppFolder, "", _
                                     New String() {"", Language.GetString(""), "", "", ""}, _
                                     Me._Device.iPath.SystemApplictionFolder)
            lstItems.Add(item)

            item = Me.GetFileContent("", "", _
                                     New String() {"", Language.GetString("TreeNode_Media"), "", "", ""}, _
                                     Me._Device.iPath.MediaFolder)
            lstItems.Add(item)
        Else
            item = Me.GetFileContent(Me.StrDocumentsFolder, "", _
                                     New String() {"", Language.GetString("TreeNode_Documents"), "", "", ""}, _
                                     Me._Device.iPath.DocumentsFolder)
            lstItems.Add(item)

            item = Me.GetFileContent(Me.StrVoiceMemoFolder, "", _
                                     New String() {"", Language.GetString(""), "", "", ""}, _
                                     Me._Device.iPath.RecordingsFolder)
            lstItems.Add(item)
        End If

        item = Me.GetFileContent(Me.GetRootName(), "", _
                                 New String() {"", Language.GetString(""), "", "", ""}, _
                                 "")
        lstItems.Add(item)

        ' Overwrites the running tally, so the count passed to CountInfo is exactly the number of
        ' items shown.
        intCount = lstItems.Count
        ' The header is set up before the items are added. The current path is then set to empty,
        ' and button states are refreshed afterwards.
        Me.InitTitleHeader(Me.FileListView)
        Me.AddItemsToListView(Me.FileListView, lstItems, False)
        Me.SetCurrentPath("")
        Me.UpdateButtonStatus()
        Me.CountInfo(Me.lblTotalCount, intCount, True)

        ' In large-icon mode, column setup is queued with BeginInvoke, so it runs after the
        ' current message has finished processing.
        If Me.FileListViewMode = View.LargeIcon Then
            Me.BeginInvoke(New SetListViewColumnsHandler(AddressOf SetListViewColumns), Me.FileListView)
        End If
    End Sub

    ''' <summary>
    ''' 列举收藏
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ListFavorite(Optional ByVal blnReload As Boolean = False)
        ' Skips reloading when favorites are already shown. A forced reload clears the list and
        ' rebuilds it.
        If Me.bFvLoad AndAlso Not blnReload Then
            Return
        End If
        Me.bFvLoad = True

        ' Maps each stored path to a flag. When the flag differs from the device's jailbreak
        ' state, the path is rewritten before use.
        Dim dicFavorite As Dictionary(Of String, Boolean) = Me.dbMusic.Get_FavoritePath(Me._Device.Identifier)
        Dim lstAdded As New List(Of String)
        ' Layout is suspended while items are added and resumed at the end.
        Me.FavoriteListView.SuspendLayout()
        Me.FavoriteListView.Items.Clear()

        For Each pair As KeyValuePair(Of String, Boolean) In dicFavorite
            Dim info As iPhoneFileInfo = Nothing
            Dim strPath As String = pair.Key

            If Me._Device.Jailbreaked AndAlso Not pair.Value Then
                strPath = "" & strPath.TrimStart("/"c)
            ElseIf Not Me._Device.Jailbreaked AndAlso pair.Value Then
                strPath = Replace(strPath.Replace("", ""), "", "")
                strPath = "" & strPath.TrimStart("/"c)
            End If

            ' The check runs on the rewritten path, so two stored keys that map to the same path
            ' produce one item.
            If lstAdded.Contains(strPath) Then
                Continue For
            End If

            ' The returned value is ignored. Only info, passed into the call, is used when the
            ' item is built.
            Me._Device.IsDirectory(strPath, info)
            ' Passes both the adjusted path and the stored key, pair.Key, to GetFileContent.
            Me.FavoriteListView.Items.Add(Me.GetFileContent(strPath, info, Me.FavoriteListView.View = View.LargeIcon, True, True, pair.Key))
            lstAdded.Add(strPath)
            ' Lets the UI process messages between device queries, so other handlers may run
            ' during the loop.
            Application.DoEvents()
        Next

        lstAdded.Clear()
        lstAdded = Nothing
        Me.FavoriteListView.ResumeLayout()
    End Sub

#End Region


#Region "TreeView"
    Private Sub SelectTreeNode(ByVal node As TreeNode, ByVal blnRefresh As Boolean, ByVal blnUserAction As Boolean)
        Dim nodeType As TreeNodeType = Me.GetNodeType(node)
        ' Runs for every node type, including those that start no new load.
        Me.AbortLoadThreads()

        Select Case nodeType
            Case TreeNodeType.Device
                Me.ListDeviceRoot()

            ' These node types start no loader here.
            Case TreeNodeType.FileSearch, TreeNodeType.MyFavorite, TreeNodeType.VoiceMemo

            Case TreeNodeType.Media, TreeNodeType.Root, TreeNodeType.Other, _
                 TreeNodeType.iTunesFileSharing, TreeNodeType.DocumentFileSharing
                Me.clearSelectedItems(Me.GetCurrentListView())
                ' A fresh GUID names each thread, so every load for these types gets a distinct
                ' thread key.
                Dim id As Guid = Guid.NewGuid()
                Dim para As New ThreadPara(id.ToString(""), node.Name, node.FullPath, nodeType, blnRefresh, blnUserAction, False)
                Dim thd As New System.Threading.Thread(AddressOf Me.LoadPathThread)
                thd.Name = para.Key
                thd.IsBackground = True
                ' The first thread stays recorded for this node name, and later threads are
                ' started without being recorded.
                If Not Me.TvThreadRecord.ContainsKey(node.Name) Then
                    Me.TvThreadRecord.Add(node.Name, thd)
                End If
                thd.Start(para)

            Case Else
                ' The thread key is the node type name, so only one loader per type is tracked.
                Dim para As New ThreadPara(nodeType.ToString(), node.Name, node.FullPath, nodeType, blnRefresh, blnUserAction, False)
                Dim thd As New System.Threading.Thread(AddressOf Me.LoadPathThread)
                thd.IsBackground = True
                If Me.TvThreadState.ContainsKey(nodeType) Then
                    Dim thdOld As System.Threading.Thread = Me.TvThreadState(nodeType)
                    ' The earlier thread is aborted only if it is present and not already stopped.
                    If thdOld IsNot Nothing AndAlso thdOld.ThreadState <> System.Threading.ThreadState.Stopped Then
                        Me.TvThreadState(nodeType).Abort()
                    End If
                End If
                ' The indexer adds the entry or replaces the previous thread for this type.
                Me.TvThreadState(nodeType) = thd
                thd.Start(para)
        End Select
    End Sub
#End Region
End Class
End Namespace
