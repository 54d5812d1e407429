Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>
''' What frmFile.InitializeControls (the lists each kind of file screen builds, the layouts shown once they are
''' loaded, and the download/install events the screen follows) calls.
''' </summary>
Partial Public Class frmFile

    ''' <summary>A list of the kind given (made, or the one given cleared), with the image lists and handlers it takes.</summary>
    Private Function GetFileExplorerControl(ByVal nodeType As TreeNodeType, ByVal smallImageList As ImageList, ByVal largeImageList As ImageList, ByVal lstView As tbListView, ByVal setDragDrop As Boolean) As tbListView
        Return SetListView(nodeType, smallImageList, largeImageList, lstView, setDragDrop)
    End Function

    ''' <summary>The path row shows (or no more).</summary>
    Private Sub ToggleFilePathTuiShow()
        pnlFilePath.Visible = Not pnlFilePath.Visible
    End Sub

    ''' <summary>The helper-app panel's ground fills the list area behind the documents' panels.</summary>
    Private Sub SetTuiBackground()
        If pnltbTuiBackground.Parent IsNot pnl_Container Then pnl_Container.Controls.Add(pnltbTuiBackground)
        pnltbTuiBackground.BackColor = pnl_Container.BackColor
    End Sub

    ''' <summary>The tree of the phone's file system.</summary>
    Private Sub InitFileSystemTree()
        InitTreeNodes()
    End Sub

    ''' <summary>The phone's top folder is selected (and listed).</summary>
    Private Sub LoadFileSystemRoot()
        If tvwLeft.Nodes.Count > 0 Then tvwLeft.SelectedNode = tvwLeft.Nodes(0)
    End Sub

    ''' <summary>The file list fills the list area.</summary>
    Private Sub FillPnlListWithListView()
        If mListView Is Nothing Then Return
        mListView.Visible = True
        mListView.BringToFront()
    End Sub

    ''' <summary>The tree and the file list show.</summary>
    Private Sub FillPnlListWithTree()
        tvwLeft.Visible = True
        FillPnlListWithListView()
    End Sub

    ''' <summary>The documents screen: the shared files' list shows.</summary>
    Private Sub FillFilePathTui()
        If mSharingTreeView Is Nothing Then Return
        mSharingTreeView.Visible = True
        mSharingTreeView.BringToFront()
    End Sub

    ''' <summary>The loading has ended: the empty notice when nothing is there, else the shared files' list.</summary>
    Private Sub FileLoadEnd(ByVal blnEmpty As Boolean)
        pnlTopLoading.Visible = False
        pnlTopLoading.SendToBack()
        If blnEmpty OrElse mSharingTreeView Is Nothing OrElse mSharingTreeView.Items.Count = 0 Then
            ShowFileEmpty()
        Else
            pnlFileEmpty.Visible = False
            FillFilePathTui()
        End If
    End Sub

    ''' <summary>The screen of one app's files: its tree is built.</summary>
    Private Sub FillAppTui()
        LoadFileSharingAppTree()
    End Sub

#Region "Download and install events"

    ''' <summary>A download was added: the status row names it.</summary>
    Private Sub OnTaskAdd(ByVal item As MultiThreadDownloadItem)
        ShowTaskStatus(item, "Download_Waiting")
    End Sub

    ''' <summary>A download goes on: the status row shows how far.</summary>
    Private Sub OutputUpdate(ByVal item As MultiThreadDownloadItem)
        If item Is Nothing Then Return
        ShowStatusText(String.Format("{0} {1}%", item.ItemInfo.Name, item.ItemInfo.Progress))
    End Sub

    ''' <summary>A download began.</summary>
    Private Sub OnTaskStart(ByVal item As MultiThreadDownloadItem)
        ShowTaskStatus(item, "Download_Downloading")
    End Sub

    ''' <summary>An item of a download began to come in.</summary>
    Private Sub DownloadItemStart(ByVal item As MultiThreadDownloadItem)
        OutputUpdate(item)
    End Sub

    ''' <summary>A download was taken away: the status row is cleared.</summary>
    Private Sub DeleteItem(ByVal item As MultiThreadDownloadItem)
        ShowStatusText(String.Empty)
    End Sub

    ''' <summary>A download ended.</summary>
    Private Sub CompleteForOne(ByVal sender As Object, ByVal e As MultiThreadDownloadCompletedEventArgs)
        ShowTaskStatus(TryCast(sender, MultiThreadDownloadItem), "Download_Completed")
    End Sub

    ''' <summary>A download of a file already downloaded was asked for.</summary>
    Private Sub OnTaskHasDownloadSucceed(ByVal item As MultiThreadDownloadItem)
        ShowTaskStatus(item, "Download_Completed")
    End Sub

    ''' <summary>The check of an app's download told its state.</summary>
    Private Sub mCoreUpdateHelper_CheckDownloadEventHandler(ByVal sender As Object, ByVal args As CheckDownloadArgs)
        If args Is Nothing Then Return
        ShowStatusText(String.Format("{0} {1}", args.Identifier, args.State))
    End Sub

    ''' <summary>A download's parts were put together.</summary>
    Private Sub mCoreUpdateHelper_CombineSingling(ByVal sender As Object, ByVal e As MultiThreadDownloadEventArgs)
        ShowTaskStatus(TryCast(sender, MultiThreadDownloadItem), "Download_Completed")
    End Sub

    ''' <summary>An app was installed: when it shares files, the screen's apps are read again.</summary>
    Private Sub InstallEventHandler(ByVal sender As Object, ByVal args As Welmero.AppUnion.InstallArgs)
        If args Is Nothing OrElse args.InstallState <> Welmero.AppUnion.InstallState.Succeed Then Return
        If Me.IsDisposed Then Return
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of Object, Welmero.AppUnion.InstallArgs)(AddressOf InstallEventHandler), sender, args)
            Return
        End If
        Select Case mFormType
            Case FileFormType.Document, FileFormType.FileSharing, FileFormType.Video, FileFormType.EBook
                If mSharingPackages IsNot Nothing Then mSharingPackages.Clear()
                If tvwLeft.SelectedNode IsNot Nothing Then LoadTreeNodes(TreeNodeType.FileSharing, tvwLeft.SelectedNode)
        End Select
    End Sub

    ''' <summary>The package reader has read the apps again.</summary>
    Private Sub PackageLoad(ByVal packages As List(Of PackageInfo), ByVal tg As String)
        OnPackageReloadCompleted(packages, tg)
    End Sub

    Private Sub ShowTaskStatus(ByVal item As MultiThreadDownloadItem, ByVal key As String)
        If item Is Nothing Then Return
        ShowStatusText(String.Format("{0} {1}", item.ItemInfo.Name, Language.GetString(key)))
    End Sub

    ''' <summary>Puts the text on the status row (on the window's thread).</summary>
    Private Sub ShowStatusText(ByVal text As String)
        If Me.IsDisposed Then Return
        If Me.InvokeRequired Then
            Me.BeginInvoke(New Action(Of String)(AddressOf ShowStatusText), text)
            Return
        End If
        SetBottomMessage(text)
    End Sub

#End Region

End Class

End Namespace
