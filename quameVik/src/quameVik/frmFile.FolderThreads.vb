Imports System.Threading
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>What frmFile.BuildFileSystem (the lists of places a node shows, and the threads that list folders) calls.</summary>
Partial Public Class frmFile

    Private Delegate Sub UpdateThumbnailDelegate(ByVal objListView As Object)

    ''' <summary>
    ''' An entry of a list of places (a folder to open): its caption, icon key (the folder icon for
    ''' ""), its column texts after the caption, and its path on the phone (its key).
    ''' </summary>
    Private Function CreateListviewItem(ByVal text As String, ByVal imageKey As String, ByVal subItems As String(), ByVal name As String) As ListViewItem
        Dim item As New ListViewItem(text)
        item.Name = name
        item.Tag = ListViewItemType.Folder
        item.ImageKey = If(String.IsNullOrEmpty(imageKey), "Fold", imageKey)
        If subItems IsNot Nothing Then
            For index As Integer = 1 To subItems.Length - 1
                item.SubItems.Add(subItems(index))
            Next
        End If
        Return item
    End Function

    ''' <summary>Empties the list (on its own thread).</summary>
    Private Sub ClearListview(ByVal lvw As ListView)
        If lvw Is Nothing Then Return
        RemoveAllListViewItems(lvw)
    End Sub

    ''' <summary>The caption of the phone's whole file system.</summary>
    Private Function GetFileSystemCaption() As String
        Return Language.GetString("File_FileSystem")
    End Function

    ''' <summary>Stops the thread when it still runs.</summary>
    Private Sub StopThread(ByVal thd As Thread)
        If thd Is Nothing OrElse thd Is Thread.CurrentThread Then Return
        Try
            If thd.IsAlive Then thd.Abort()
        Catch ex As Exception
            Common.LogException(ex.ToString())
        End Try
    End Sub

    ''' <summary>Stops the folder listings started for the nodes selected before.</summary>
    Private Sub ResetThreads()
        If mFileSystemThreadDic Is Nothing Then mFileSystemThreadDic = New Dictionary(Of String, Thread)
        If mThreadDic Is Nothing Then mThreadDic = New Dictionary(Of TreeNodeType, Thread)
        For Each thd As Thread In mFileSystemThreadDic.Values
            StopThread(thd)
        Next
        mFileSystemThreadDic.Clear()
    End Sub

    ''' <summary>The phone's top node in the file system screen: its common folders and its whole file system.</summary>
    Private Sub BuildDeviceFolder()
        BuildFileSystem()
    End Sub

    ''' <summary>The phone's top node in the disk screen: the disk area (its Documents folder).</summary>
    Private Sub BuildUDisk()
        Dim lstAdd As New List(Of ListViewItem)
        lstAdd.Add(CreateListviewItem(If(String.IsNullOrEmpty(mUDiskCaption), Language.GetString("File_UDisk"), mUDiskCaption), "", {"", String.Empty, "", "", ""}, mDevice.iPath.DocumentsFolder))
        ClearListview(mListView)
        AddItemToListView(mListView, lstAdd, False)
        UpdateButtonStatus()
        UpdateListViewItemCount(lstAdd.Count)
    End Sub

    ''' <summary>The list is emptied and set to the file view before a folder is listed into it.</summary>
    Private Sub PrepareFileListView()
        If mListView Is Nothing Then Return
        ClearListview(mListView)
        If mListView.View <> mFileSystemView AndAlso (mFileSystemView = View.LargeIcon OrElse mFileSystemView = View.Details) Then
            mListView.View = mFileSystemView
        End If
    End Sub

    ''' <summary>Lists the folder of the node (a ThreadPara) into the list: its folders first, then its files (run on a worker thread).</summary>
    Private Sub THD_RefreshFileList(ByVal state As Object)
        Dim para As ThreadPara = TryCast(state, ThreadPara)
        If para Is Nothing OrElse mDevice Is Nothing OrElse Not mDevice.IsConnected Then Return
        Try
            Dim folderPath As String = If(String.IsNullOrEmpty(para.Path), "/", para.Path)
            Dim folders As List(Of ListViewItem) = ListFolderItems(folderPath, mFileSystemView = View.LargeIcon)
            AddItemToListView(mListView, folders, False)
            UpdateListViewItemCount(folders.Count)
            UpdateButtonStatus()
        Catch ex As ThreadAbortException
        Catch ex As Exception
            Common.LogException(ex.ToString())
        End Try
    End Sub

End Class

End Namespace
