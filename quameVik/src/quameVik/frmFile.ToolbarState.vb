Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace quameVik

''' <summary>What frmFile.ListViewUpdates (tool bar and menu state, list adds, status text) calls.</summary>
Partial Public Class frmFile

#Region "Tool bar and menu state (frmFile.ListViewUpdates)"

    ''' <summary>Copies of the list's icons the lists show (CreateListViewItemInternal fills them from imlSmall/imlLarge), made at their sizes.</summary>
    Private mImlSmallCacheList As ImageList
    Private mImlLargeCacheList As ImageList

    Private ReadOnly Property mImlSmallCache As ImageList
        Get
            If mImlSmallCacheList Is Nothing Then mImlSmallCacheList = New ImageList() With {.ColorDepth = imlSmall.ColorDepth, .ImageSize = imlSmall.ImageSize}
            Return mImlSmallCacheList
        End Get
    End Property

    Private ReadOnly Property mImlLargeCache As ImageList
        Get
            If mImlLargeCacheList Is Nothing Then mImlLargeCacheList = New ImageList() With {.ColorDepth = imlLarge.ColorDepth, .ImageSize = imlLarge.ImageSize}
            Return mImlLargeCacheList
        End Get
    End Property

    ''' <summary>The file menu (munOperate) under the name frmFile.ListViewUpdates uses.</summary>
    Private ReadOnly Property cmsFile As tbContextMenuStrip
        Get
            Return munOperate
        End Get
    End Property

    ''' <summary>The screen's own status label (shown when the screen stands alone).</summary>
    Private ReadOnly Property lblMain As tbLabel
        Get
            Return lblBottomMessage
        End Get
    End Property

    ''' <summary>The page that holds this screen (frmApp or frmVideo), set through tbParent.</summary>
    Private ReadOnly Property mContainerForm As Form
        Get
            Return tbParent
        End Get
    End Property

    ''' <summary>The file list shown now.</summary>
    Private ReadOnly Property lstFiles As tbListView
        Get
            Return GetCurrentListView()
        End Get
    End Property

    ''' <summary>An item was added to the list: its count and the buttons follow it.</summary>
    Private Sub SetUpdateStatus(ByVal blnUpdated As Boolean)
        If Not blnUpdated OrElse lstFiles Is Nothing Then Return
        UpdateListViewItemCount(lstFiles.Items.Count)
        UpdateButtonStatus()
    End Sub

    ''' <summary>The list shows the icon copies again (after CreateListViewItemInternal made them anew).</summary>
    Private Sub RefreshListViewInternal()
        Dim lvw As tbListView = GetCurrentListView()
        If lvw Is Nothing Then Return
        lvw.SmallImageList = mImlSmallCache
        lvw.LargeImageList = mImlLargeCache
        lvw.Refresh()
    End Sub

    ''' <summary>One file or folder is selected: it can be added to the phone's favourites (when it is not one yet).</summary>
    Private Function CanAddToMyFavorite() As Boolean
        Dim lvw As ListView = GetCurrentListView()
        If mDevice Is Nothing OrElse lvw Is Nothing OrElse lvw.SelectedItems.Count <> 1 Then Return False
        Return Not MusicDB.Instance().Get_FavoritePath(mDevice.Identifier).ContainsKey(lvw.SelectedItems(0).Name)
    End Function

    ''' <summary>One file (no folder) is selected: it can be opened.</summary>
    Private Function CanOpenFile() As Boolean
        Return CheckShareCondition()
    End Function

    ''' <summary>An app's shared files can be written while its connection is open.</summary>
    Private Function CheckFileSharingWritable() As Boolean
        Return miTunesFileSharingAfc <> IntPtr.Zero
    End Function

    ''' <summary>Files copied on the computer can be pasted into the folder shown.</summary>
    Private Function CanCopyFromPC() As Boolean
        Return tvwLeft.SelectedNode IsNot Nothing AndAlso Clipboard.ContainsFileDropList()
    End Function

    ''' <summary>Files copied on the computer can be pasted into the app's shared folder shown.</summary>
    Private Function CanCopyToFileSharing() As Boolean
        Return CheckFileSharingWritable() AndAlso CanCopyFromPC()
    End Function

    ''' <summary>The app whose shared files the screen shows: the one it was opened for, else the sharing type's app.</summary>
    Private Function GetCurrentPackageInfo() As FileSharingPackageInfo
        If mCurrentPackage IsNot Nothing Then Return mCurrentPackage
        Return GetSharingApp()
    End Function

#End Region

End Class

End Namespace
