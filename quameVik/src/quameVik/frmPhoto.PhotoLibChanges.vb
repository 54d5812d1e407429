' Keeps the photo-library view of a connected device in step with its photo data by rebuilding the
' album tree and loading thumbnails on a background thread. UpdateThumbnail either refreshes the
' current list view directly once a scan has run, or stops any earlier PhotoLib thumbnail thread,
' rebuilds the tree through RefreshUICore on the UI thread, and starts UpdateThumbnailIPadEx with
' the current list view. GetPhotoLib and GetPhotoLib70 find or create the camera-roll album node
' for the ImageAlbum and AlbumItem models. SaveLastModify stores a baseline from
' GetLastModifyTime, which IsPhotoChanged later compares against a fresh reading.
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.Components
Imports System.Threading

Namespace quameVik
Partial Public Class frmPhoto
    Inherits frmPhotoBase

    ''' <summary>
    ''' Set to True by UpdateThumbnail before the first rebuild; afterwards a call with refreshUI
    ''' False takes the direct refresh path instead of rebuilding.
    ''' </summary>
    Private mIsScanThumbnail As Boolean
    Private mPreviewGalleryView As tbListView
    Private mIsDelayLoadPhoto As Boolean
    ''' <summary>
    ''' Holds at most one thumbnail thread per ButtonSelect key; this code only uses the PhotoLib
    ''' key.
    ''' </summary>
    Private mThumbnailThreads As Dictionary(Of ButtonSelect, Thread)
    ''' <summary>
    ''' Baseline written by SaveLastModify and read by IsPhotoChanged.
    ''' </summary>
    Private mLastModify As DateTime
    Private mNodeImageAlbum As tbTreeNode

    Private Sub UpdateThumbnail(ByVal refreshUI As Boolean, Optional ByVal selectChild As Boolean = True)
        Dim lvwCurrent As tbListView
        Dim thread As Thread
        Dim total As Integer
        Dim currentLv As tbListView

        ' The selected node's Tag must be an AlbumItem when VersionNumber is at least 500 and an
        ' ImageAlbum otherwise, or the cast throws. For example, 40 items in the view against an
        ' album count of 40 calls UpdateThumbnailPhotoLib, while 38 runs UpdateThumbnailIPadEx
        ' synchronously on the calling thread.
        If mIsScanThumbnail AndAlso Not refreshUI Then
            total = 0
            If mDevice.VersionNumber >= 500 Then
                Dim l As SharePodLib.Parsers.Artwork.AlbumItem = CType(Me.tvwDevice.SelectedNode.Tag, SharePodLib.Parsers.Artwork.AlbumItem)
                total = l.Assets.Count
            Else
                Dim album As SharePodLib.Parsers.Artwork.ImageAlbum = CType(Me.tvwDevice.SelectedNode.Tag, SharePodLib.Parsers.Artwork.ImageAlbum)
                total = album.ImageCount
            End If
            currentLv = GetCurrentListView()
            If currentLv.Items.Count = total Then
                Me.UpdateThumbnailPhotoLib(currentLv)
            Else
                UpdateThumbnailIPadEx(currentLv)
            End If
            Return
        End If

        ' Any running thread is aborted before the rebuild, with its exception ignored and a
        ' half-second wait to let it end; the entry is then removed whether or not the thread has
        ' stopped.
        If mThumbnailThreads.ContainsKey(ButtonSelect.PhotoLib) Then
            If mThumbnailThreads(ButtonSelect.PhotoLib).ThreadState <> Threading.ThreadState.Stopped Then
                Try
                    mThumbnailThreads(ButtonSelect.PhotoLib).Abort()
                Catch ex As Exception
                End Try
                Welmero.CoreFoundation.Utility.WaitSeconds(0.5)
            End If
            mThumbnailThreads.Remove(ButtonSelect.PhotoLib)
        End If
        mIsScanThumbnail = True
        RefreshUICore(refreshUI, selectChild)

        ' Avoids starting a second thread if one was registered while the tree was being rebuilt.
        If mThumbnailThreads.ContainsKey(ButtonSelect.PhotoLib) Then
            Return
        End If
        ' The list view reaches UpdateThumbnailIPadEx as the thread's start argument, and as a
        ' background thread it does not keep the process alive.
        thread = New Thread(AddressOf UpdateThumbnailIPadEx)
        thread.IsBackground = True
        mThumbnailThreads.Add(ButtonSelect.PhotoLib, thread)
        lvwCurrent = GetCurrentListView()
        thread.Start(lvwCurrent)
    End Sub

    Private Sub RefreshUICore(ByVal refreshUI As Boolean, ByVal selectChild As Boolean)
        Dim nodeSelect As tbTreeNode
        Dim tbNode As tbTreeNode
        Dim album As SharePodLib.Parsers.Artwork.AlbumItem
        Dim nChild As tbTreeNode
        Dim tree As tbTreeNode
        Dim albumTree As SharePodLib.Parsers.Artwork.AlbumItem
        Dim albumItem As SharePodLib.Parsers.Artwork.AlbumItem
        Dim nodeFind As tbTreeNode

        ' Tree and panel changes must happen on the UI thread, so a call from a worker thread is
        ' replayed through Invoke with the same arguments.
        If Me.InvokeRequired Then
            Me.Invoke(New VRefreshUICore(AddressOf RefreshUICore), refreshUI, selectChild)
            Return
        End If

        ' Removes each child album's panel control, found by its MD5 album code, skipping nodes
        ' without an album Tag.
        For Each tbNode In mNodeImageAlbum.ChildNodes
            album = tbNode.Tag
            If album Is Nothing Then
                Continue For
            End If
            pnlContainer.Controls.RemoveByKey(album.GetMD5AlbumCode().ToString())
        Next

        ' Repainting stays suspended until EndUpdate, so the removals and additions below appear
        ' as a single change.
        Me.tvwDevice.BeginUpdate()
        ' Matching nodes are gathered first because removing them while enumerating ChildNodes
        ' would invalidate the enumerator.
        Dim list As New List(Of tbTreeNode)
        For Each nChild In mNodeImageAlbum.ChildNodes
            If nChild.Name.Contains("") Then
                list.Add(nChild)
            End If
        Next

        For Each tree In list
            mNodeImageAlbum.ChildNodes.Remove(tree)
            albumTree = tree.Tag
            If albumTree Is Nothing Then
                Continue For
            End If
            pnlContainer.Controls.RemoveByKey(albumTree.GetMD5AlbumCode().ToString())
        Next

        ' HiddenUp and Recent albums are never rebuilt. Shown albums go under mNodeImageAlbum and
        ' into the preview gallery, and NodeNumber is overwritten each time, so it ends with the
        ' last shown album's value; the rest use the single-argument AddAlbumNode.
        For Each albumItem In mPhotoThumb.Albums
            If albumItem.Kind = SharePodLib.Parsers.Artwork.eKind.HiddenUp OrElse albumItem.Kind = SharePodLib.Parsers.Artwork.eKind.Recent Then
                Continue For
            End If
            If IsShowPhoto(albumItem) Then
                AddAlbumNode(mNodeImageAlbum, albumItem)
                mNodeImageAlbum.NodeNumber = GetNodeNumber(albumItem)
                AddAlbumItem(mPreviewGalleryView, albumItem)
            Else
                AddAlbumNode(albumItem)
            End If
        Next

        ' With delayed loading and no UI refresh, the default node is the camera-roll node, which
        ' GetPhotoLib70 may create.
        SetSelectedNode(Nothing)
        nodeSelect = mNodeImageAlbum
        If mIsDelayLoadPhoto AndAlso Not refreshUI Then
            nodeSelect = GetPhotoLib70()
        End If

        Me.tvwDevice.EndUpdate()
        Me.tvwDevice.Refresh()

        ' Reselects only when nothing is selected, or when the remembered node is selected and
        ' selectChild is True; the remembered node is looked up among top-level nodes, with the
        ' default node as fallback.
        If Me.tvwDevice.SelectedNode Is Nothing OrElse (Me.tvwDevice.SelectedNode.Name = mPhotoLibSelectNodeName AndAlso selectChild) Then
            nodeFind = Me.tvwDevice.Nodes(mPhotoLibSelectNodeName)
            If nodeFind Is Nothing Then
                nodeFind = nodeSelect
            End If
            Me.tvwDevice.SelectedNode = nodeFind
        End If
    End Sub

    ''' <summary>
    ''' If the camera-roll album is missing from mPhotoDB it is created with a new node; if present,
    ''' the first child of mNodeImageAlbum with the same text is returned, or Nothing when none
    ''' matches.
    ''' </summary>
    Private Function GetPhotoLib() As tbTreeNode
        Dim albumName As String
        Dim album As SharePodLib.Parsers.Artwork.ImageAlbum
        Dim nodePhoto As tbTreeNode
        Dim tbNode As tbTreeNode

        nodePhoto = Nothing
        albumName = Language.GetString("WORDS_CAMERA_ROLL_SHOP")
        album = mPhotoDB.GetImageAlbumByName(albumName)
        If album Is Nothing Then
            album = mPhotoDB.AddFolder(albumName)
            nodePhoto = AddPhotoNode(album)
            Return nodePhoto
        Else
            For Each tbNode In mNodeImageAlbum.ChildNodes
                If tbNode.Text = albumName Then
                    nodePhoto = tbNode
                    Return nodePhoto
                End If
            Next
        End If
        Return nodePhoto
    End Function

    ''' <summary>
    ''' Works like GetPhotoLib, but finds the first matching album by Title in mPhotoThumb.
    ''' </summary>
    Private Function GetPhotoLib70() As tbTreeNode
        Dim albumName As String
        Dim nodePhoto As tbTreeNode
        Dim albumPhoto As SharePodLib.Parsers.Artwork.AlbumItem
        Dim albumItem As SharePodLib.Parsers.Artwork.AlbumItem
        Dim item As tbTreeNode

        nodePhoto = Nothing
        albumName = Language.GetString("WORDS_CAMERA_ROLL_SHOP")
        albumPhoto = Nothing
        For Each albumItem In mPhotoThumb.Albums
            If albumItem.Title = albumName Then
                albumPhoto = albumItem
                Exit For
            End If
        Next

        If albumPhoto Is Nothing Then
            albumPhoto = mPhotoThumb.AddFolder(albumName)
            nodePhoto = AddAlbumNode(albumPhoto)
            Return nodePhoto
        End If

        For Each item In mNodeImageAlbum.ChildNodes
            If item.Text = albumName Then
                nodePhoto = item
                Return nodePhoto
            End If
        Next
        Return nodePhoto
    End Function

    Private Sub SaveLastModify()
        ' Below version 500, mLastModify keeps whatever value it already had.
        If mDevice.VersionNumber >= 500 Then
            mLastModify = GetLastModifyTime()
        End If
    End Sub

    ''' <summary>
    ''' Returns the latest st_mtime among the three paths that exist and report info, or
    ''' DateTime.MinValue when none do.
    ''' </summary>
    Private Function GetLastModifyTime() As DateTime
        Dim lastTime As DateTime
        Dim info As iPhoneFileInfo
        Dim pathFirst As String
        Dim pathSecond As String
        Dim pathThird As String

        lastTime = DateTime.MinValue
        pathFirst = ""
        pathSecond = ""
        pathThird = ""
        info = Nothing

        If mDevice.ExistsByAFC(pathFirst) Then
            mDevice.IsDirectory(mDevice.MobileAfcHandle, pathFirst, info)
            If info IsNot Nothing Then
                lastTime = info.st_mtime
            End If
        End If

        If mDevice.ExistsByAFC(pathSecond) Then
            mDevice.IsDirectory(mDevice.MobileAfcHandle, pathSecond, info)
            If info IsNot Nothing AndAlso DateTime.Compare(lastTime, info.st_mtime) < 0 Then
                lastTime = info.st_mtime
            End If
        End If

        If mDevice.ExistsByAFC(pathThird) Then
            mDevice.IsDirectory(mDevice.MobileAfcHandle, pathThird, info)
            If info IsNot Nothing AndAlso DateTime.Compare(lastTime, info.st_mtime) < 0 Then
                lastTime = info.st_mtime
            End If
        End If

        info = Nothing
        Return lastTime
    End Function

    Private Function GetPhotoDBModifyTime() As DateTime
        Dim lastTime As DateTime
        Dim info As iPhoneFileInfo
        Dim path As String
        Dim timeNow As DateTime

        ' Defaults to one year before now when the path is absent or reports no info.
        timeNow = Now
        lastTime = timeNow.AddYears(-1)
        info = Nothing
        path = ""
        If mDevice.ExistsByAFC(path) Then
            mDevice.IsDirectory(mDevice.MobileAfcHandle, path, info)
            If info IsNot Nothing Then
                lastTime = info.st_mtime
            End If
        End If
        Return lastTime
    End Function

    Private Function IsPhotoChanged() As Boolean
        Dim changed As Boolean = False
        ' A difference in either direction counts as a change: a baseline of 10:00 against a
        ' reading of 10:05 gives True, and equal times give False.
        If DateTime.Compare(GetLastModifyTime(), mLastModify) <> 0 Then
            changed = True
        End If
        Return changed
    End Function

End Class
End Namespace
