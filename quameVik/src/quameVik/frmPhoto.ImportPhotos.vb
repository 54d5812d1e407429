' Imports photo files onto the connected device, either into the album selected in tvwDevice or
' into new albums made one per folder, then shows the new items in the matching list view.
' ImportPhotos drives the work: it gets options from AskNewAlbum, can order files with
' SortFilesByTime, and hands each batch to AddPhotosToAlbumItem when mDevice.VersionNumber is at
' least 500 or to AddPhotosToImageAlbum otherwise. Both adders share one running counter passed
' ByRef, so progress spans every folder. They also collect the created items into one list that
' later becomes list view rows. UpdateAlbumNodeNumber and UpdateTreeNode use Invoke to reach the
' UI thread before touching tvwDevice.
Imports System.IO
Imports SharePodLib
Imports SharePodLib.Parsers
Imports SharePodLib.Parsers.Artwork
Imports Welmero.CoreFoundation

Namespace quameVik
    Partial Public Class frmPhoto
        Inherits frmPhotoBase

        ''' <summary>
        ''' Shown for camera imports on version 500 or above; its LargeImageList.ImageSize also sets
        ''' the thumbnail size that AddPhotosToAlbumItem builds for every album.
        ''' </summary>
        Private mCameraListView As Welmero.Components.tbListView
        Private mVideoListView As Welmero.Components.tbListView
        ''' <summary>
        ''' Receives the new rows when the selected tree node is the photo library node.
        ''' </summary>
        Private mPhotoLibListView As Welmero.Components.tbListView
        ''' <summary>
        ''' Its Tag is the photo library album; ImportPhotos and UpdateAlbumNodeNumber compare
        ''' albums against this Tag by reference.
        ''' </summary>
        Private mPhotoLibNode As Welmero.Components.tbTreeNode

#Region "Private Method"

        ''' <summary>
        ''' arrFiles is used only when dicFolders is Nothing or empty; otherwise each dictionary key
        ''' is a folder name and its list holds that folder's files. Any exception is caught and
        ''' logged, so callers never see a failure.
        ''' </summary>
        Private Sub ImportPhotos(ByVal arrFiles() As String, ByVal dicFolders As Dictionary(Of String, List(Of String)), ByVal blnWallpaperLoad As Boolean)
            If TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.pygmqTcg3(3300) Then
                Return
            End If
            Dim list As New List(Of String)
            Dim tag As Object

            ' tag starts as the selected album and is reassigned to each album created below, so
            ' after the loop it holds the last new album, which then picks the list view.
            tag = tvwDevice.SelectedNode.Tag

            Dim lst1 As New List(Of Object)
            Dim lst2 As New List(Of ListViewItem)
            Dim lv As Welmero.Components.tbListView = Nothing
            Dim isCreateLib As Boolean = False

            If dicFolders IsNot Nothing AndAlso dicFolders.Count > 0 Then
                isCreateLib = True
            End If

            ' Controls stay disabled for the rest of this method; SetControlStatus(True) is called
            ' in ResetFormStatus.
            SetControlStatus(False)
            Try
                Dim ix As Integer = 0
                Dim Total As Integer = 0
                Dim dicFiles As New Dictionary(Of String, DateTime)
                Dim e1 As New CreateFolderEventArgs
                e1.Folders = dicFolders
                e1.ShowCreatePhotoLibMessage = isCreateLib
                e1.WallpaperLoad = blnWallpaperLoad
                e1.Count = arrFiles.Length
                ' AskNewAlbum fills OrderbyTime and CreatePhotoLib on e1, which are read below;
                ' when it returns False nothing is imported.
                If Not AskNewAlbum(e1) Then
                    Return
                End If
                ClearProgressLine()
                UpdateTranslateStatus(False)

                ' A single file needs no ordering, so the sort is skipped.
                If e1.OrderbyTime AndAlso arrFiles.Length > 1 Then
                    arrFiles = SortFilesByTime(arrFiles).ToArray
                End If

                If dicFolders IsNot Nothing AndAlso dicFolders.Count > 0 Then
                    ' Total sums every folder's file count so progress shows one running total
                    ' across all folders.
                    For Each list In dicFolders.Values
                        Total += list.Count
                    Next

                    Dim nodePhoto As Welmero.Components.tbTreeNode = Nothing
                    For Each key As String In dicFolders.Keys
                        Dim lstTemp As New List(Of String)
                        If e1.OrderbyTime Then
                            ' ToArray passes a copy, because SortFilesByTime also reorders the
                            ' array it receives.
                            lstTemp = SortFilesByTime(dicFolders(key).ToArray)
                        Else
                            lstTemp = dicFolders(key)
                        End If
                        ' Version 500 and above use AlbumItem and PhotoItem through mPhotoThumb;
                        ' older versions use ImageAlbum and IPodImage through mPhotoDB.
                        If Me.mDevice.VersionNumber >= 500 Then
                            ' With CreatePhotoLib each folder gets its own album named after its
                            ' key; without it every folder's files go into the selected album.
                            If e1.CreatePhotoLib Then
                                Dim album As AlbumItem = CreateAlbumItem(key)

                                nodePhoto = Me.CreateAlbumItemNode(album)

                                SyncDefaultItem(Nothing)

                                AddPhotosToAlbumItem(lst1, lstTemp.ToArray, album, Total, ix)
                                tag = album
                                ' The count is read after the photos are added, so it includes
                                ' this batch.
                                nodePhoto.NodeNumber = album.Count

                                Utility.WaitSeconds(0.5)
                            Else
                                ' tag is an Object here and is converted to AlbumItem at the call
                                ' by late binding.
                                AddPhotosToAlbumItem(lst1, lstTemp.ToArray, tag, Total, ix)
                                UpdateAlbumNodeNumber(tag)
                            End If
                        Else
                            If e1.CreatePhotoLib Then
                                Dim album As ImageAlbum = CreateImageAlbum(key)

                                nodePhoto = Me.CreateImageAlbumNode(album)

                                SyncDefaultItem(Nothing)

                                AddPhotosToImageAlbum(lst1, lstTemp.ToArray, album, Total, ix)
                                tag = album

                                nodePhoto.NodeNumber = album.ImageCount

                                Utility.WaitSeconds(0.5)
                            Else
                                AddPhotosToImageAlbum(lst1, lstTemp.ToArray, tag, Total, ix)
                                UpdateAlbumNodeNumber(tag)
                            End If
                        End If
                    Next
                    ' Only the last created node is selected, once all folders are done.
                    If nodePhoto IsNot Nothing Then
                        Me.UpdateTreeNode(nodePhoto)
                        Application.DoEvents()
                    End If
                Else
                    If Me.mDevice.VersionNumber >= 500 Then
                        AddPhotosToAlbumItem(lst1, arrFiles, tag, Total, ix)
                        UpdateAlbumNodeNumber(tag)
                    Else
                        AddPhotosToImageAlbum(lst1, arrFiles, tag, Total, ix)
                        UpdateAlbumNodeNumber(tag)
                    End If
                End If

                ' The list view is chosen by the selected button first, then by the selected tree
                ' node; otherwise pnlContainer.Controls is looked up by a key taken from the
                ' album.
                If mDevice.VersionNumber >= 500 Then
                    If mButtonSelect = ButtonSelect.Camera Then
                        lv = mCameraListView
                    ElseIf mButtonSelect = ButtonSelect.Vedio Then
                        lv = mVideoListView
                    ElseIf tvwDevice.SelectedNode.Name = TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(220842) Then
                        lv = mPhotoLibListView
                    ElseIf mDevice.VersionNumber >= 500 Then
                        lv = pnlContainer.Controls(tag.FirstBytes.ToString)
                    Else
                        lv = pnlContainer.Controls(tag.ToString)
                    End If
                    ' Entries in lst1 that are Nothing are skipped, so lst2 can be shorter than
                    ' lst1.
                    For Each pt As PhotoItem In lst1
                        If pt IsNot Nothing Then
                            lst2.Add(CreatePhotoItemRow(pt))
                        End If
                    Next
                Else
                    If tvwDevice.SelectedNode.Name = "photos" Then
                        lv = mPhotoLibListView
                    Else
                        lv = pnlContainer.Controls(tag.Name.ToString)
                    End If

                    For Each pt As IPodImage In lst1
                        If pt IsNot Nothing Then
                            lst2.Add(CreateImageRow(pt))
                        End If
                    Next
                End If

                ' After an import into any other album, the count of mPhotoLibNode's album is
                ' refreshed as well.
                If tag IsNot mPhotoLibNode.Tag Then
                    tag = mPhotoLibNode.Tag
                    UpdateAlbumNodeNumber(tag)
                End If

                ' With no list view, the rows, thumbnails and item count are not updated.
                If lv Is Nothing Then Return
                Common.Log(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(220930))
                AddItemToListView(lv, lst2, True, False)
                ' Thumbnails are refreshed by the routine for the active view: camera, video, or
                ' the photo library for everything else.
                If mButtonSelect = ButtonSelect.Camera Then
                    UpdateThumbnailCamera(lv)
                ElseIf mButtonSelect = ButtonSelect.Vedio Then
                    UpdateThumbnailVedio(lv)
                Else
                    Common.Log(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(220968))
                    UpdateThumbnailPhotoLib(lv)
                End If
                Common.Log(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(221018))
                UpdateListViewItemCount(lv.Items.Count)
            Catch ex As Exception
                ' The log line records the message with whether tag and lv were Nothing and how
                ' many items and rows were built, showing how far the import got.
                Common.Log(ex.Message & TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(221068) & (tag Is Nothing).ToString & TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(221112) & (lv Is Nothing).ToString & TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(221150) & lst1.Count.ToString & TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(221190) & lst2.Count.ToString)
            End Try
        End Sub

        ''' <summary>
        ''' Re-enters itself on the UI thread through Invoke when called from another thread, then
        ''' selects the node in tvwDevice.
        ''' </summary>
        Private Sub UpdateTreeNode(ByVal node As Welmero.Components.tbTreeNode)
            If InvokeRequired Then
                Invoke(New UpdateTreeNodeHandler(AddressOf UpdateTreeNode), New Object() {node})
            Else
                SelectTreeNode(tvwDevice, node)
            End If
        End Sub

        ''' <summary>
        ''' Restores the form after an operation: clears progress, re-enables controls and buttons,
        ''' and drops the wait cursor; blnReset also clears the sync mark on mPhotoLibNode.
        ''' </summary>
        Private Sub ResetFormStatus(ByVal blnReset As Boolean)
            UpdateButtonAbortStatus(True)
            If blnReset Then
                SetNodeInSync(mPhotoLibNode, False)
            End If
            ClearProgressOf(Me)
            SetControlStatus(True)
            UpdateButtonStatus()
            SetWaitCursor(Me, False)
            SetFormEnabled(Me, True)
        End Sub

        ''' <summary>
        ''' Copies an album's count onto its tree node. The photo library album, matched by
        ''' reference to mPhotoLibNode.Tag, updates a node looked up by a fixed name; any other
        ''' album's node is found by a name built from a prefix plus an album property, all through
        ''' late-bound CallByName so one method serves both album types.
        ''' </summary>
        Private Sub UpdateAlbumNodeNumber(ByVal album As Object)
            If Not TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.pygmqTcg3(3304) Then
                Return
            End If
            If InvokeRequired Then
                ' After Invoke runs the update on the UI thread, the Return keeps the calling
                ' thread from running it a second time.
                Invoke(New UpdateAlbumNodeNumberHandler(AddressOf UpdateAlbumNodeNumber), New Object() {album})
                Return
            End If
            If album Is Nothing Then
                Return
            End If

            If mDevice.VersionNumber >= 500 Then
                If album IsNot mPhotoLibNode.Tag Then
                    Dim node As Object = CallByName(tvwDevice.Nodes, TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(221242), CallType.Get, TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(221254) & CallByName(album, TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(221276), CallType.Get))
                    CallByName(node, TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(221284), CallType.Let, CallByName(album, TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(221308), CallType.Get))
                Else
                    tvwDevice.Nodes(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(221322)).NodeNumber = CInt(CallByName(album, TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(221342), CallType.Get))
                End If
            ElseIf album Is mPhotoLibNode.Tag Then
                tvwDevice.Nodes(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(221458)).NodeNumber = CInt(CallByName(album, TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(221478), CallType.Get))
            Else
                Dim node As Object = CallByName(tvwDevice.Nodes, TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(221356), CallType.Get, TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(221368) & CallByName(album, TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(221390), CallType.Get))
                CallByName(node, TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(221410), CallType.Let, CallByName(album, TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(221434), CallType.Get))
            End If
        End Sub

        ''' <summary>
        ''' Orders files oldest first: EXIF original time, else EXIF creation time, else last write
        ''' time. With ticks A=300, B=100, C=200, pass i=0 gives B,A,C and pass i=1 gives B,C,A. The
        ''' array passed in is reordered in place as well as copied into the returned list.
        ''' </summary>
        Private Function SortFilesByTime(ByVal arrFiles() As String) As List(Of String)
            Dim list As New List(Of String)

            Dim dicTicks As New Dictionary(Of String, Long)

            For Each f As String In arrFiles
                Dim reader As New Welmero.CoreFoundation.ExifReader
                Dim jpginfo As JPEGInfo = reader.Reader(f)
                Dim ticks As Long = 0
                ' A date DateTime.Parse cannot read throws here; the catch leaves ticks at 0 so
                ' the file time is used instead.
                Try
                    If jpginfo.orgTime IsNot Nothing AndAlso jpginfo.orgTime.Length > 0 Then
                        ticks = DateTime.Parse(jpginfo.orgTime).Ticks
                    Else
                        If jpginfo.createTime IsNot Nothing AndAlso jpginfo.createTime.Length > 0 Then
                            ticks = DateTime.Parse(jpginfo.createTime).Ticks
                        End If
                    End If
                Catch ex As Exception
                End Try
                If ticks <= 0 Then
                    Dim fi As New System.IO.FileInfo(f)
                    ticks = fi.LastWriteTime.Ticks
                End If
                ' Add throws ArgumentException if the same path appears twice in arrFiles; nothing
                ' in this method catches it.
                dicTicks.Add(f, ticks)
                reader.Dispose()
                reader = Nothing
            Next

            Dim temp As String = ""

            ' Each position is compared with every later one and swapped only when its ticks are
            ' strictly greater, so the cost grows with the square of the file count.
            For i As Integer = 0 To arrFiles.Length - 2
                For j As Integer = i + 1 To arrFiles.Length - 1
                    If dicTicks(arrFiles(i)) > dicTicks(arrFiles(j)) Then
                        temp = arrFiles(i)
                        arrFiles(i) = arrFiles(j)
                        arrFiles(j) = temp
                    End If
                Next
            Next
            For Each t As String In arrFiles
                list.Add(t)
            Next

            Return list
        End Function

        ''' <summary>
        ''' Appends a counter to the original name until mPhotoDB has no folder by that name: if
        ''' Trip and Trip (1) exist, the new folder is Trip (2).
        ''' </summary>
        Private Function CreateImageAlbum(ByVal strName As String) As ImageAlbum
            Dim NumberFolder As Integer

            Dim album As ImageAlbum
            Dim newName As String

            newName = strName
            NumberFolder = 0
            Do While mPhotoDB.ContainsFolder(newName)
                NumberFolder += 1
                newName = strName & " (" & NumberFolder.ToString & ")"
            Loop
            album = mPhotoDB.AddFolder(newName)

            Return album
        End Function

        ''' <summary>
        ''' Same naming rule as CreateImageAlbum, but checks and adds folders in mPhotoThumb, the
        ''' store used for version 500 and above.
        ''' </summary>
        Private Function CreateAlbumItem(ByVal strName As String) As AlbumItem
            Dim NumberFolder As Integer

            Dim album As AlbumItem
            Dim newName As String

            newName = strName
            NumberFolder = 0
            Do While Me.mPhotoThumb.ContainsFolder(newName)
                NumberFolder += 1
                newName = strName & " (" & NumberFolder.ToString & ")"
            Loop
            album = Me.mPhotoThumb.AddFolder(newName)

            Return album
        End Function

#End Region

#Region "Insert Photo"
        ''' <summary>
        ''' Adds each file to album in mPhotoDB and appends the result to listPhotos. intCurrent is
        ''' ByRef and carries across calls, so counting continues through several folders; progress
        ''' is shown before the increment, so the first file shows 0.
        ''' </summary>
        Private Sub AddPhotosToImageAlbum(ByRef listPhotos As List(Of Object), ByVal files() As String, ByVal album As ImageAlbum, ByVal intTotal As Integer, ByRef intCurrent As Integer)
            If TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.pygmqTcg3(3308) Then
                Return
            End If
            mIsUpload = True

            For Each strFile As String In files
                ShowProgress(Path.GetFileName(strFile), intCurrent, intTotal, ProgressAction.CreateThumbnail)
                ' DoEvents lets the form repaint progress between files while the work stays on
                ' this thread.
                Application.DoEvents()
                listPhotos.Add(mPhotoDB.AddPhoto(album, strFile))
                intCurrent += 1
            Next

            ' Clears the progress display once the batch is done.
            ShowProgress("", 0, 0, ProgressAction.Prepair)
        End Sub

        ''' <summary>
        ''' Adds files through mPhotoThumb with the same progress and counter handling as
        ''' AddPhotosToImageAlbum; this early return happens when the check is False.
        ''' </summary>
        Private Sub AddPhotosToAlbumItem(ByRef listPhotos As List(Of Object), ByVal files() As String, ByVal album As AlbumItem, ByVal intTotal As Integer, ByRef intCurrent As Integer)
            If Not TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.pygmqTcg3(3312) Then
                Return
            End If
            mIsUpload = True

            For Each strFile As String In files
                ShowProgress(Path.GetFileName(strFile), intCurrent, intTotal, ProgressAction.CreateThumbnail)
                Application.DoEvents()
                ' Thumbnails are built at the size of mCameraListView's large image list, so they match
                ' the list view display.
                listPhotos.Add(mPhotoThumb.AddPhoto(strFile, album, mCameraListView.LargeImageList.ImageSize))
                intCurrent += 1
            Next

            ShowProgress("", 0, 0, ProgressAction.Prepair)
        End Sub

#End Region

    End Class
End Namespace
