' Measures how much storage an iPhone's content categories use and reports the sizes through the
' CapacityCallback event, with one cached instance per device identifier. LoadCapacity starts a
' background worker that reads device-reported usage figures, adds up track sizes from the media
' database, and then totals photo storage. The worker posts a dictionary of sizes after each
' stage, so one load raises the event several times. Posts go through an asynchronous operation
' rather than raising the event directly. The worker field is shared by LoadCapacity and Dispose,
' and both abort a still-running worker before going on.
Imports Welmero.Device
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports System.Threading

Namespace Welmero.AppUnion
    Partial Public Class DeviceCapacityShow
        Implements IDisposable

        ''' <summary>
        ''' Every device query goes through this object, and GetInstance reads its IsConnected to
        ''' decide whether a cached instance can be reused.
        ''' </summary>
        Private mDevice As iPhoneDevice
        ''' <summary>
        ''' Holds the current worker; each LoadCapacity call replaces it.
        ''' </summary>
        Private mThread As Thread
        ''' <summary>
        ''' Shared by all instances and keyed by device Identifier, so each identifier maps to at
        ''' most one instance.
        ''' </summary>
        Private Shared mDicInstance As Dictionary(Of String, DeviceCapacityShow) = New Dictionary(Of String, DeviceCapacityShow)

        ''' <summary>
        ''' Each raise carries only the categories filled so far, so handlers should merge entries
        ''' rather than replace earlier results.
        ''' </summary>
        Public Event CapacityCallback As EventHandler(Of DeviceCapacityArgs)

        ''' <summary>
        ''' Reuses the cached instance only while its device reports connected. Otherwise the stale
        ''' entry is dropped and a fresh instance is built for the device passed in.
        ''' </summary>
        Public Shared Function GetInstance(ByVal device As iPhoneDevice) As DeviceCapacityShow
            If mDicInstance.ContainsKey(device.Identifier) Then
                If (mDicInstance(device.Identifier).mDevice.IsConnected) Then
                    Return mDicInstance(device.Identifier)
                End If
                ' Removing first is what keeps the Add below from failing on a duplicate key.
                mDicInstance.Remove(device.Identifier)
            End If
            mDicInstance.Add(device.Identifier, New DeviceCapacityShow(device))
            Return mDicInstance(device.Identifier)
        End Function

        ''' <summary>
        ''' Restarts loading from scratch: any worker that has not stopped is aborted, so the events
        ''' already posted may cover only some categories.
        ''' </summary>
        Public Sub LoadCapacity(Optional ByVal blnRefresh As Boolean = False)
            If Me.mThread IsNot Nothing Then
                If (Me.mThread.ThreadState <> System.Threading.ThreadState.Stopped) Then
                    Try
                        Me.mThread.Abort()
                    Catch exception1 As Exception
                    End Try
                End If
            End If
            ' A disconnected device gets no new worker and no event, even though a previous worker
            ' may just have been aborted.
            If Not Me.mDevice.IsConnected Then Exit Sub
            Me.mThread = New Thread(AddressOf Me.LoadCapacityThread)
            Me.mThread.IsBackground = True
            ' The flag travels boxed through Thread.Start and is unboxed with CBool in
            ' LoadCapacityThread.
            Me.mThread.Start(blnRefresh)
        End Sub

        ''' <summary>
        ''' Clears the caller's dictionary and fills six categories, one per usage key, inside a
        ''' connect/session pair that is closed again afterwards.
        ''' </summary>
        Private Sub GetDeviceCapacity(ByRef dicCapacityType As Dictionary(Of DeviceCapacityType, Long))
            dicCapacityType.Clear()
            Me.mDevice.Connect()
            Me.mDevice.StartSession(False)
            dicCapacityType.Add(DeviceCapacityType.VoiceMemoSize, Me.mDevice.GetDeviceUsageCapacity(CapacityInfoKey.USED_VOICEMEMO_SIZE))
            dicCapacityType.Add(DeviceCapacityType.AppsCacheSize, Me.mDevice.GetDeviceUsageCapacity(CapacityInfoKey.CACHEDATASPACE))
            dicCapacityType.Add(DeviceCapacityType.IPASize, Me.mDevice.GetDeviceUsageCapacity(CapacityInfoKey.USEDAPPLICATIONSPACE))
            dicCapacityType.Add(DeviceCapacityType.OtherDataSize, Me.mDevice.GetDeviceUsageCapacity(CapacityInfoKey.USEDDATASPACE))
            dicCapacityType.Add(DeviceCapacityType.VideoSize, Me.mDevice.GetDeviceUsageCapacity(CapacityInfoKey.USEDVIDEOSPACE))
            dicCapacityType.Add(DeviceCapacityType.AppsDocumentSize, Me.mDevice.GetDeviceUsageCapacity(CapacityInfoKey.USED_DOCUMENTSSPACE))
            Me.mDevice.StopSession()
            Me.mDevice.Disconnect()
        End Sub

        ''' <summary>
        ''' Reads the device's usage table, copies known entries into dicCapacity and posts it. A
        ''' null or empty-string reply is retried once; a second failure returns without posting.
        ''' </summary>
        Private Sub LoadUsageCapacity(ByVal dicCapacity As Dictionary(Of DeviceCapacityType, Long), ByVal blnRefresh As Boolean)
            Try
                Dim blnRetried As Boolean = False
                Dim blnReload As Boolean = blnRefresh
                Dim objCapacity As Object
                Do
                    objCapacity = Me.mDevice.GetDeviceUsageCapacity(blnReload)
                    ' A non-string reply is accepted as soon as it is not Nothing; a string reply
                    ' must also be non-empty.
                    If objCapacity IsNot Nothing AndAlso (Not TypeOf objCapacity Is String OrElse Not String.IsNullOrEmpty(CStr(objCapacity))) Then
                        Exit Do
                    End If
                    ' Trace: the first call returns Nothing, so blnRetried becomes True, the wait
                    ' is 1.5 seconds and the reload flag is forced on. If the second call also
                    ' returns Nothing, the method returns here.
                    If blnRetried Then
                        Return
                    End If
                    blnRetried = True
                    blnReload = True
                    Utility.WaitSeconds(1.5)
                Loop

                ' Each entry is treated as a key/value pair; keys not listed below are ignored,
                ' and categories with no matching key keep their earlier value, often the -1 seed.
                For Each item As KeyValuePair(Of Object, Object) In CType(objCapacity, IEnumerable)
                    Select Case item.Key.ToString()
                        Case "CapacityKey1"
                            dicCapacity(DeviceCapacityType.VoiceMemoSize) = CLng(item.Value)
                        Case "CapacityKey2"
                            dicCapacity(DeviceCapacityType.AppsCacheSize) = CLng(item.Value)
                        Case "CapacityKey3"
                            dicCapacity(DeviceCapacityType.OtherDataSize) = CLng(item.Value)
                        Case "CapacityKey4"
                            dicCapacity(DeviceCapacityType.IPASize) = CLng(item.Value)
                        Case "CapacityKey5"
                            dicCapacity(DeviceCapacityType.VideoSize) = CLng(item.Value)
                        Case "CapacityKey6"
                            dicCapacity(DeviceCapacityType.AppsDocumentSize) = CLng(item.Value)
                        Case "CapacityKey7"
                            ' VoiceSize and SmsSize are not seeded by the worker, so this indexer
                            ' assignment adds them only when their keys arrive.
                            dicCapacity(DeviceCapacityType.VoiceSize) = CLng(item.Value)
                        Case "CapacityKey8"
                            dicCapacity(DeviceCapacityType.SmsSize) = CLng(item.Value)
                    End Select
                Next

                ' A documents size still at zero or below, or still at the -1 seed, is read again
                ' through the single-key query before posting.
                If dicCapacity(DeviceCapacityType.AppsDocumentSize) <= 0 Then
                    dicCapacity(DeviceCapacityType.AppsDocumentSize) = Me.mDevice.GetDeviceUsageCapacity(CapacityInfoKey.USED_DOCUMENTSSPACE)
                End If
                Me.PostCapacity(dicCapacity)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Worker body. Any exception skips all later stages and their posts.
        ''' </summary>
        Private Sub LoadCapacityThread(ByVal objRefresh As Object)

            Try
                Dim blnRefresh As Boolean = CBool(objRefresh)

                CoreFoundation.Common.Log("DeviceCapacityShow ThreadStart")
                Dim dicCapacity As Dictionary(Of DeviceCapacityType, Long) = New Dictionary(Of DeviceCapacityType, Long)

                ' -1 marks device-reported sizes not yet known, and AppsDocumentSize still below
                ' zero at the end triggers a second usage pass. Sizes summed locally start at 0.
                dicCapacity(DeviceCapacityType.VoiceMemoSize) = -1
                dicCapacity(DeviceCapacityType.IPASize) = -1
                dicCapacity(DeviceCapacityType.AppsCacheSize) = -1
                dicCapacity(DeviceCapacityType.OtherDataSize) = -1
                dicCapacity(DeviceCapacityType.VideoSize) = -1
                dicCapacity(DeviceCapacityType.MusicSize) = 0
                dicCapacity(DeviceCapacityType.MovieSize) = 0
                dicCapacity(DeviceCapacityType.PhotoSize) = 0
                dicCapacity(DeviceCapacityType.AppsDocumentSize) = -1
                dicCapacity(DeviceCapacityType.BookSize) = 0

                ' The first usage pass always asks for a reload, whatever blnRefresh is.
                Me.LoadUsageCapacity(dicCapacity, True)

                CoreFoundation.Common.Log("DeviceCapacityShow GetCapacity")

                CoreFoundation.Common.Log("DeviceCapacityShow LoadIpod")
                Dim ipd As SharePodLib.IPod = Nothing
                ' Only the refresh path passes the serial number to the media database instance.
                If (blnRefresh) Then
                    ipd = SharePodLib.IPod.Instance(Me.mDevice, True, Me.mDevice.SerialNumber)
                Else
                    ipd = SharePodLib.IPod.Instance(Me.mDevice, False)
                End If
                CoreFoundation.Common.Log("DeviceCapacityShow")
                CoreFoundation.Common.Log("DeviceCapacityShow iTunesDB.Tracks")
                Try

                    ' Reset before summing so a repeated pass over the tracks adds up from zero.
                    dicCapacity(DeviceCapacityType.BookSize) = 0
                    For Each trk As SharePodLib.Parsers.iTunesDB.Track In ipd.Tracks
                        Select Case trk.MediaType
                            ' Tracks are sorted by media type into books, movies and music. Types
                            ' not listed add nothing.
                            Case CType(4194304, SharePodLib.Parsers.iTunesDB.MediaType), CType(8388608, SharePodLib.Parsers.iTunesDB.MediaType)
                                If (dicCapacity.ContainsKey(DeviceCapacityType.BookSize)) Then
                                    dicCapacity(DeviceCapacityType.BookSize) += trk.FileSize.ByteCount
                                Else
                                    dicCapacity.Add(DeviceCapacityType.BookSize, trk.FileSize.ByteCount)
                                End If
                            Case SharePodLib.Parsers.iTunesDB.MediaType.Video, CType(2097154, SharePodLib.Parsers.iTunesDB.MediaType), CType(32, SharePodLib.Parsers.iTunesDB.MediaType), CType(96, SharePodLib.Parsers.iTunesDB.MediaType), CType(64, SharePodLib.Parsers.iTunesDB.MediaType), SharePodLib.Parsers.iTunesDB.MediaType.VideoPodcast
                                ' Movie bytes count only when the track's file exists on the
                                ' device, unlike music and book bytes.
                                If (Me.mDevice.ExistsByAFC(trk.FilePath)) Then
                                    If (dicCapacity.ContainsKey(DeviceCapacityType.MovieSize)) Then
                                        dicCapacity(DeviceCapacityType.MovieSize) += trk.FileSize.ByteCount
                                    Else
                                        dicCapacity.Add(DeviceCapacityType.MovieSize, trk.FileSize.ByteCount)
                                    End If
                                End If
                            Case SharePodLib.Parsers.iTunesDB.MediaType.Audio, CType(16384, SharePodLib.Parsers.iTunesDB.MediaType), CType(8, SharePodLib.Parsers.iTunesDB.MediaType), SharePodLib.Parsers.iTunesDB.MediaType.Podcast
                                If (dicCapacity.ContainsKey(DeviceCapacityType.MusicSize)) Then
                                    dicCapacity(DeviceCapacityType.MusicSize) += trk.FileSize.ByteCount
                                Else
                                    dicCapacity.Add(DeviceCapacityType.MusicSize, trk.FileSize.ByteCount)
                                End If
                        End Select
                    Next
                Catch exception1 As Exception
                End Try

                ' Posts usage and media sizes together, even if the track loop stopped part-way
                ' through an exception.
                Me.PostCapacity(dicCapacity)
                CoreFoundation.Common.Log("DeviceCapacityShow")
                Dim Photossize As Long = 0
                ' Example: a VersionNumber of 600 reads sizes from the SQLite photo database. A
                ' VersionNumber of 432 scans camera folders, then runs the album step because it
                ' is at least 320. A VersionNumber of 310 scans camera folders and thumbnail files
                ' only.
                If (Me.mDevice.VersionNumber >= 500) Then
                    Dim pdSqlite As SharePodLib.Parsers.Artwork.ISqlitePhotoDB = Nothing
                    If (blnRefresh) Then
                        pdSqlite = SharePodLib.Parsers.Artwork.SqlitePhotoDBHelper.InstancePhotoDB(Me.mDevice, True, Me.mDevice.SerialNumber)
                    Else
                        pdSqlite = SharePodLib.Parsers.Artwork.SqlitePhotoDBHelper.InstancePhotoDB(Me.mDevice, False)
                    End If
                    For Each photo As SharePodLib.Parsers.Artwork.PhotoItem In pdSqlite.Photos
                        Photossize += photo.FileSize
                    Next
                Else
                    CoreFoundation.Common.Log("DeviceCapacityShow PhotoAlbumDirs")
                    Dim strPhotPath As String = Me.mDevice.iPath.CameraFolder.TrimEnd("/"c)
                    For Each folderName As String In Me.mDevice.GetDirectories(strPhotPath)
                        ' Only folders whose name contains this text are scanned; other camera
                        ' subfolders are ignored.
                        If folderName.Contains("100APPLE") Then
                            Dim strFolderPath As String = (strPhotPath & "/") & folderName
                            For Each photp As String In Me.mDevice.GetFiles(strFolderPath, True)
                                Dim strImg As String = System.IO.Path.GetExtension(photp).ToUpper
                                Select Case strImg
                                    Case ".PNG", ".JPG"
                                        Dim strpath As String = (strFolderPath & "/") & photp
                                        Dim fip As iPhoneFileInfo = Nothing
                                        ' IsDirectory fills fip, so the size is read only for
                                        ' paths that are not directories.
                                        If Not Me.mDevice.IsDirectory(strpath, fip) Then
                                            Photossize += fip.st_size
                                        End If
                                    Case ".JPEG", ".GIF", ".EXT"
                                        Dim strPhotoPath As String = (strFolderPath & "/") & photp
                                        Dim fip As iPhoneFileInfo = Nothing
                                        If Not Me.mDevice.IsDirectory(strPhotoPath, fip) Then
                                            Photossize += fip.st_size
                                        End If
                                End Select
                            Next
                        End If
                    Next

                    CoreFoundation.Common.Log("DeviceCapacityShow")
                    CoreFoundation.Common.Log("DeviceCapacityShow PhotoDirs")
                    ' The parsed photo database supplies both the album list and the thumbnail
                    ' file list used below.
                    Dim pdx As SharePodLib.Parsers.Artwork.PhotoDB = New SharePodLib.Parsers.Artwork.PhotoDB(ipd)
                    pdx.Parse()
                    Dim lstCounted As New List(Of String)
                    If (Me.mDevice.VersionNumber >= 320) Then
                        For Each albm As SharePodLib.Parsers.Artwork.ImageAlbum In pdx.PhotoAlbumList.Albums
                            If (albm.IsMaster) Then
                                For Each img As SharePodLib.Parsers.Artwork.IPodImage In albm.Images
                                    Dim iFormt As SharePodLib.Parsers.Artwork.IPodImageFormat
                                    iFormt = img.SrcImageFormat
                                    ' Only images whose source format reports zero width and
                                    ' height have their thumbnail file size added. lstCounted
                                    ' makes a path shared by several images count once.
                                    If CUInt(iFormt.Width) = 0 AndAlso CUInt(iFormt.Height) = 0 Then
                                        Dim fip As iPhoneFileInfo = Nothing
                                        If (Not lstCounted.Contains(iFormt.iThmbPathOnPhone)) AndAlso (Me.mDevice.Exists(ipd.MobileAfcHandle, iFormt.iThmbPathOnPhone)) AndAlso (Not Me.mDevice.IsDirectory(ipd.MobileAfcHandle, iFormt.iThmbPathOnPhone, fip)) Then
                                            lstCounted.Add(iFormt.iThmbPathOnPhone)
                                            If fip IsNot Nothing Then Photossize += fip.st_size
                                        End If
                                    End If
                                Next
                                ' Only the first master album is examined.
                                Exit For
                            End If
                        Next
                    End If

                    ' Each thumbnail file is added once, skipping any the album step above
                    ' already counted.
                    For Each p As String In pdx.iThmbFiles
                        If (Not lstCounted.Contains(p)) AndAlso Me.mDevice.Exists(ipd.MobileAfcHandle, p) Then
                            lstCounted.Add(p)
                            Dim fifo As iPhoneFileInfo = Nothing
                            ' A path already counted by the album step is skipped above, and the
                            ' size is added only when file info came back.
                            If (Not Me.mDevice.IsDirectory(ipd.MobileAfcHandle, p, fifo)) AndAlso fifo IsNot Nothing Then
                                Photossize += fifo.st_size
                            End If
                        End If
                    Next
                End If

                ' Photo size goes out as its own one-entry post.
                PostCapacity(DeviceCapacityType.PhotoSize, Photossize)
                ' Second usage pass, without reload, if the documents size is still unknown after
                ' the first pass. It posts the whole dictionary again.
                If dicCapacity(DeviceCapacityType.AppsDocumentSize) < 0 Then
                    Utility.WaitSeconds(1)
                    Me.LoadUsageCapacity(dicCapacity, False)
                End If
                CoreFoundation.Common.Log("DeviceCapacityShow ThreadEnd")
            Catch ex As Exception

            End Try

        End Sub

        ''' <summary>
        ''' Wraps one value in a new one-entry dictionary so it can share the dictionary post path.
        ''' </summary>
        Private Sub PostCapacity(ByVal capacityType As DeviceCapacityType, ByVal capacity As Long)
            Dim dictCapacity As Dictionary(Of DeviceCapacityType, Long) = New Dictionary(Of DeviceCapacityType, Long)
            dictCapacity.Add(capacityType, capacity)
            PostCapacity(dictCapacity)
        End Sub

        ''' <summary>
        ''' Each call creates a new operation and completes it at once. The operation captures the
        ''' synchronization context current on the calling thread, which here is the worker thread,
        ''' and OnPostCapacity runs through that context.
        ''' </summary>
        Private Sub PostCapacity(ByVal dicCapacityType As Dictionary(Of DeviceCapacityType, Long))
            System.ComponentModel.AsyncOperationManager.CreateOperation(Nothing).PostOperationCompleted(New SendOrPostCallback(AddressOf OnPostCapacity), New DeviceCapacityArgs(Me.mDevice.Identifier, dicCapacityType))
        End Sub

        ''' <summary>
        ''' Receives the boxed DeviceCapacityArgs and raises the event with this instance as sender.
        ''' </summary>
        Private Sub OnPostCapacity(ByVal capacityArgs As Object)
            RaiseEvent CapacityCallback(Me, CType(capacityArgs, DeviceCapacityArgs))
        End Sub

        ''' <summary>
        ''' Aborts a worker that has not stopped and leaves the instance in the shared cache.
        ''' </summary>
        Public Sub Dispose() Implements System.IDisposable.Dispose
            If Me.mThread IsNot Nothing AndAlso Me.mThread.ThreadState <> System.Threading.ThreadState.Stopped Then
                Try
                    Me.mThread.Abort()
                Catch ex As Exception
                End Try
            End If
            GC.SuppressFinalize(Me)
        End Sub
    End Class
End Namespace
