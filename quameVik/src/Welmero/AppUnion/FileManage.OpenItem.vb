' Opens items picked in the phone file list. Depending on the selected tree node and on the item's
' name or tag, it browses into a folder, opens a plist/strings/xml editor, shows an image viewer,
' or downloads the file to a local temporary folder and opens it there. Each downloaded file is
' registered with docFileWatcher as a pair of phone path and PC path, and UploadChangedFile asks
' the user before copying a changed local copy back to the phone. The image viewer is filled by a
' background thread running LoadImages. It calls back through events to fetch images with
' GetImage, to delete them with m_RemoveFromList, or to share them.
Imports System.IO
Imports System.Threading
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class FileManage
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' Local folder that receives copies of phone files. OpenSelectedItem joins paths to it with
    ''' Path.Combine, while GetImage appends names to it directly.
    ''' </summary>
    Private tempFolderPath As String
    ''' <summary>
    ''' Pairs the phone path of each opened file with its local copy.
    ''' </summary>
    Private docFileWatcher As FileWatcher
    ''' <summary>
    ''' Last browsed path for each file view, written by FileManage_Update.
    ''' </summary>
    Private lastPathByCategory As Dictionary(Of FileCategory, String)
    Private searchDocumentHandle As IntPtr

#Region "页面加载事件"
    ''' <summary>
    ''' Acts only on the first selected item. The checks run in a fixed order: favorites, editable
    ''' files, images, folders, then a plain download. An editable file is therefore never shown in
    ''' the image viewer.
    ''' </summary>
    Private Sub OpenSelectedItem(ByVal ListView As System.Windows.Forms.ListView)
        Dim item As System.Windows.Forms.ListViewItem
        Dim ListViewItemName As String
        Dim selpath As String
        Dim frm As tbImageViewForm
        Dim item_ As ListViewItem
        Dim item_temp As ListViewItem
        Dim info As WatcherFileInfo
        Dim mlist As List(Of String)
        Dim FilePath As String

        If ListView.SelectedItems.Count = 0 Then Exit Sub
        ListViewItemName = ListView.SelectedItems(0).Name
        item = ListView.SelectedItems(0)
        ' In favorites every item is only navigated to. Entries that no longer exist on the device
        ' are ignored.
        If Me.selectedNodeType = TreeNodeType.MyFavorite Then
            If Not Me.phoneDevice.Exists(ListViewItemName) Then Exit Sub
            Me.LocateFile(ListViewItemName)
            Exit Sub
        End If

        If Me.IsEditableFile(item.Text) Then
            selpath = item.Name
            Dim frmPlist As quameVik.frmPlistEdit
            Dim device As IntPtr = Me.GetCurrentAfcHandle()
            frmPlist = New quameVik.frmPlistEdit(Me.mainApp)
            If Me.selectedNodeType = TreeNodeType.FileSearch Then
                ' Search results use the handle kept in searchDocumentHandle instead of the current device
                ' handle.
                device = Me.searchDocumentHandle
            End If
            frmPlist.InitEdit(selpath, Me.phoneDevice, device)
            Exit Sub
        End If

        If Me.IsImageFile(item.Text) Then
            frm = New tbImageViewForm(Me.mainApp)
            ' Every image among the current list's items is copied into the viewer, so the user
            ' can page through its siblings.
            frm.ListView.SuspendLayout()
            For Each item_ In ListView.Items
                If Me.IsImageFile(item_.Text) Then
                    item_temp = New ListViewItem
                    item_temp.Text = item_.Text
                    item_temp.ImageKey = item_.ImageKey
                    ' The size text in the second column is divided by 1048576 to give megabytes.
                    ' For example, 3145728 gives 3, which is above 2, so the flag is True.
                    ' Non-numeric text makes Val return 0, so the flag is False.
                    item_temp.Tag = New ImageEventArgs(item_.Name, CBool(IIf(Val(item_.SubItems(1).Text & "") / 1048576 > 2, True, False)))

                    frm.ListView.Items.Add(item_temp)
                End If
            Next
            frm.ListView.ResumeLayout()
            frm.ViewType = ViewType.LargeIcon
            frm.ListView.LargeImageList = ListView.LargeImageList
            frm.SelectedItem = item.Name
            If Me.selectedNodeType = TreeNodeType.iTunesFileSharing Then
                frm.RemoveButton(ToolBarButtonType.Weibo)
            End If
            ' Both branches start LoadImages the same way on a background thread, passing the
            ' viewer's list. A background thread does not keep the process alive after exit.
            Select Case Me.selectedNodeType
                Case TreeNodeType.FileSearch
                    Dim thdSearch As Thread
                    thdSearch = New Thread(New ParameterizedThreadStart(AddressOf Me.LoadImages))
                    thdSearch.IsBackground = True
                    thdSearch.Start(frm.ListView)
                Case Else
                    Dim thdLoad As Thread
                    thdLoad = New Thread(New ParameterizedThreadStart(AddressOf Me.LoadImages))
                    thdLoad.IsBackground = True
                    thdLoad.Start(frm.ListView)
            End Select
            ' Removing each handler before adding it keeps the form subscribed only once.
            RemoveHandler frm.SelectItemChanged, AddressOf m_FileManage_SelectItemChanged
            AddHandler frm.SelectItemChanged, AddressOf m_FileManage_SelectItemChanged
            RemoveHandler frm.DeleteClick, AddressOf m_RemoveFromList
            AddHandler frm.DeleteClick, AddressOf m_RemoveFromList
            RemoveHandler frm.WeiboClick, AddressOf m_FileManage_WeiboClick
            AddHandler frm.WeiboClick, AddressOf m_FileManage_WeiboClick
            frm.Show()
            Exit Sub
        End If

        ' Folders are always browsed into. In search results, files are browsed to instead of
        ' opened. Any other item falls through to the download below.
        If item.Tag = ListViewItemType.Folder OrElse item.Tag = ListViewItemType.FileDir Then
            Me.LocateFile(ListViewItemName)
            Exit Sub
        ElseIf item.Tag = ListViewItemType.File Then
            If Me.selectedNodeType = TreeNodeType.FileSearch Then
                Me.LocateFile(ListViewItemName)
                Exit Sub
            End If
        End If

        ' Any earlier local copy is deleted first. If the delete fails, for example because the
        ' copy is still open, the user gets a message and nothing is downloaded.
        FilePath = System.IO.Path.Combine(Me.tempFolderPath, System.IO.Path.GetFileName(item.Text))
        Try
            System.IO.File.Delete(FilePath)
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(String.Format(Language.GetString(""), item.Name), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End Try
        mlist = New List(Of String)()
        info = New WatcherFileInfo()
        mlist.Add(item.Name)
        info.FileOniPhone = item.Name
        ' The watch entry for this phone path is taken out during the download and added again
        ' once FileOnPC points to the new copy.
        Me.docFileWatcher.Remove(info)
        Me.DownLoadToPC(Me.tempFolderPath, mlist, String.Empty, False, True, Nothing)
        info.FileOnPC = FilePath
        Me.docFileWatcher.Add(info)
        ' When operationCanceled is set, the file is downloaded and watched but not opened.
        If Me.operationCanceled Then Return
        Common.OpenExplorer(FilePath)
    End Sub
#End Region

    ''' <summary>
    ''' Renames the local copy by appending "#" and pushes that file to the phone path; for example,
    ''' a.plist becomes a.plist#. An older "#" file is deleted first because File.Move fails when
    ''' the target exists. Errors are swallowed, so a failed upload is silent.
    ''' </summary>
    Private Sub UploadChangedFile(ByVal watcherInfo As WatcherFileInfo)
        Dim answer As DialogResult

        answer = System.Windows.Forms.MessageBox.Show(String.Format(Language.GetString(""), watcherInfo.FileOniPhone, ""), Language.GetString(""), MessageBoxButtons.YesNo, MessageBoxIcon.Information)

        If answer = DialogResult.Yes Then
            Try
                File.Delete(watcherInfo.FileOnPC & "#")
                File.Move(watcherInfo.FileOnPC, watcherInfo.FileOnPC & "#")
                Me.phoneDevice.CopyToPhone(watcherInfo.FileOnPC & "#", watcherInfo.FileOniPhone)
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Reuses a cached local copy when one exists and downloads only otherwise. A failed download
    ''' returns Nothing. The extension test is case-insensitive, and PNGs go through iPhonePNG.
    ''' </summary>
    Private Function GetImage(ByVal imagepath As String) As Image
        Dim img As Image
        Dim strFile As String
        Dim devicetemp As IntPtr
        img = Nothing

        ' The path is built by plain concatenation, so tempFolderPath must end with a separator for
        ' the file to land inside that folder.
        strFile = Me.tempFolderPath & System.IO.Path.GetFileName(Me.RemoveDevicePrefix(imagepath))
        devicetemp = Me.GetCurrentAfcHandle()

        If System.IO.File.Exists(strFile) = False Then
            If Me.phoneDevice.DownFromPhone(devicetemp, imagepath, strFile) = False Then
                Return img
            End If
        End If
        If System.IO.Path.GetExtension(Me.RemoveDevicePrefix(imagepath)).ToUpper = ".PNG" Then
            img = iPhonePNG.ImageFromFile(strFile)
        Else
            img = System.Drawing.Image.FromFile(strFile)
        End If

        Return img
    End Function

#Region "删除文件"
    ''' <summary>
    ''' Works on the list of the current view. The phone file is deleted only when that list held
    ''' the key.
    ''' </summary>
    Private Sub m_RemoveFromList(ByVal sender As Object, ByVal e As ImageEventArgs)
        Dim iPhoneDevice As IntPtr
        Dim listimage As System.Windows.Forms.ListView
        listimage = Me.GetCurrentListView()
        iPhoneDevice = Me.GetCurrentAfcHandle()

        If listimage.Items.ContainsKey(e.ImagePath) Then
            listimage.Items.RemoveByKey(e.ImagePath)
            Me.phoneDevice.DeleteFile(iPhoneDevice, e.ImagePath)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Hands the image back to the viewer by writing it into the event args.
    ''' </summary>
    Private Sub m_FileManage_SelectItemChanged(ByVal sender As Object, ByVal e As ImageEventArgs)
        e.Image = Me.GetImage(e.ImagePath)
    End Sub

#Region "更新信息"
    ''' <summary>
    ''' Takes the path from the first list item's Name and stores it both in memory and in the ini
    ''' file, keyed by device identifier and numeric view. It then reselects the node to reload. It
    ''' returns early when no node is selected or the list is empty.
    ''' </summary>
    Private Sub FileManage_Update(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim selectnode As System.Windows.Forms.TreeNode
        Dim TreeNodeText As String

        If Me.tvwLeftDocument.SelectedNode Is Nothing Then Return
        If Me.mListViewiAppList.MainListView.Items Is Nothing OrElse Me.mListViewiAppList.MainListView.Items.Count <= 0 Then Return

        TreeNodeText = CType(Me.mListViewiAppList.MainListView.Items(0), ListViewItem).Name
        selectnode = Me.tvwLeftDocument.SelectedNode

        selectnode.Nodes.Clear()
        Me.lastPathByCategory(Me.currentFileView) = TreeNodeText
        Me.btnRefresh.Enabled = False
        Me.plnSelectOtherApp.RemoveAll()
        IniSetting.Instance().SetLastPath(Me.phoneDevice.Identifier, CInt(Me.currentFileView).ToString(), TreeNodeText)
        If selectnode Is Nothing Then Return
        Me.OnAfterSelect(TreeNodeType.SelectPhotoIndex, Me.tvwLeftDocument.SelectedNode)
    End Sub
#End Region

    ''' <summary>
    ''' Lowercase extensions must end the name, but upper and title case forms match anywhere. For
    ''' example, "a.XML.bak" is True and "a.xml.bak" is False. Other mixes such as ".pList" never
    ''' match.
    ''' </summary>
    Private Function IsEditableFile(ByVal strFileName As String) As Boolean
        Dim blResult As Boolean
        blResult = False
        If strFileName.EndsWith(".plist") Then
            blResult = True
        ElseIf strFileName.Contains(".PLIST") Then
            blResult = True
        ElseIf strFileName.Contains(".Plist") Then
            blResult = True
        ElseIf strFileName.EndsWith(".strings") Then
            blResult = True
        ElseIf strFileName.Contains(".STRINGS") Then
            blResult = True
        ElseIf strFileName.Contains(".Strings") Then
            blResult = True
        ElseIf strFileName.EndsWith(".xml") Then
            blResult = True
        ElseIf strFileName.Contains(".XML") Then
            blResult = True
        ElseIf strFileName.Contains(".Xml") Then
            blResult = True
        End If
        Return blResult
    End Function

#Region "小函数"
    ''' <summary>
    ''' For example, "iPhoneDevice:\\Media\\a.png" becomes "\Media\a.png", because the VB literal
    ''' "\\" is two backslashes.
    ''' </summary>
    Private Function RemoveDevicePrefix(ByVal strFileName As String) As String
        '删除iPhoneDevice:\ \的使用方法
        Dim retOncld As String
        retOncld = strFileName.Replace("iPhoneDevice:", "")
        retOncld = retOncld.Replace("\\", "\")
        Return retOncld
    End Function
#End Region

End Class
End Namespace
