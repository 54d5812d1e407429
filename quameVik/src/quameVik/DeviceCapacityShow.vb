' Collects storage usage figures and item counts for one connected device on a background thread
' and hands them to listeners in stages. GetInstance keeps one shared object per device
' identifier, and LoadCapacity starts LoadCapacityThread on it. The worker fills a capacity
' dictionary from the device's disk usage report, the track database, photo data and, when
' Common.RunInChina is false, contacts. After each stage it copies the partial result and posts it
' through RaiseCapacity or RaiseCount, so it surfaces as CapacityCallback; CapacityLoadCompleted
' marks the end. LoadAbort and Dispose abort a running worker, and LoadCapacity does the same
' before starting another.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports System.ComponentModel
Imports System.IO
Imports SharePodLib
Imports SharePodLib.Parsers
Imports SharePodLib.Parsers.Artwork
Imports SharePodLib.Parsers.iTunesDB
Imports System.Threading

Namespace quameVik
Partial Public Class DeviceCapacityShow
    Implements IDisposable

    ''' <summary>
    ''' Device this instance reports on. GetInstance reads its IsConnected to decide whether the
    ''' cached instance is stale.
    ''' </summary>
    Private mDevice As iPhoneDevice

    ''' <summary>
    ''' Worker of the latest load. LoadCapacity, LoadAbort and Dispose abort it whenever its state
    ''' is anything other than Stopped.
    ''' </summary>
    Private mThread As Thread

    ''' <summary>
    ''' One instance per device identifier, shared by all callers; GetInstance is the only code that
    ''' adds or removes entries.
    ''' </summary>
    Private Shared dicCapacityShows As Dictionary(Of String, DeviceCapacityShow)

    ''' <summary>
    ''' Raised several times per load, once for each posted snapshot. A snapshot holds either byte
    ''' capacities or item counts.
    ''' </summary>
    Public Event CapacityCallback As EventHandler(Of DeviceCapacityArgs)

    ''' <summary>
    ''' Raised once, with Nothing as its arguments, when a load reaches its end without an
    ''' exception.
    ''' </summary>
    Public Event CapacityLoadCompleted As EventHandler(Of DeviceCapacityArgs)

    Shared Sub New()
        dicCapacityShows = New Dictionary(Of String, DeviceCapacityShow)()
    End Sub

    ''' <summary>
    ''' Reuses the cached instance unless its own device object reports itself disconnected. In that
    ''' case the cached instance is replaced by one built on the device passed in. If the old object
    ''' still reports connected, the cached instance and its old device object are returned, and the
    ''' argument is used only for its Identifier.
    ''' </summary>
    Public Shared Function GetInstance(ByVal device As iPhoneDevice) As DeviceCapacityShow
        Dim strIdentifier As String = device.Identifier
        If DeviceCapacityShow.dicCapacityShows.ContainsKey(strIdentifier) Then
            If Not DeviceCapacityShow.dicCapacityShows(strIdentifier).mDevice.IsConnected Then
                DeviceCapacityShow.dicCapacityShows.Remove(strIdentifier)
            End If
        End If
        If Not DeviceCapacityShow.dicCapacityShows.ContainsKey(strIdentifier) Then
            DeviceCapacityShow.dicCapacityShows.Add(strIdentifier, New DeviceCapacityShow(device))
        End If
        Return DeviceCapacityShow.dicCapacityShows(strIdentifier)
    End Function

    ''' <summary>
    ''' Only one worker is started per call, and only for a connected device; otherwise no events
    ''' follow. blnRefresh travels to the worker boxed as Object and chooses between freshly read
    ''' and cached databases.
    ''' </summary>
    Public Sub LoadCapacity(Optional ByVal blnRefresh As Boolean = False)
        If Me.mThread IsNot Nothing AndAlso Me.mThread.ThreadState <> System.Threading.ThreadState.Stopped Then
            Try
                ' Exceptions from Abort are discarded so that a restart goes ahead.
                Me.mThread.Abort()
            Catch
            End Try
        End If
        If Me.mDevice.IsConnected Then
            Me.mThread = New Thread(AddressOf Me.LoadCapacityThread)
            ' As a background thread, the worker does not keep the process alive on exit.
            Me.mThread.IsBackground = True
            Me.mThread.Start(blnRefresh)
        End If
    End Sub

    ''' <summary>
    ''' Stops a running load without starting another. An aborted worker skips all remaining stages,
    ''' including CapacityLoadCompleted if it has not yet been raised.
    ''' </summary>
    Public Sub LoadAbort()
        If Me.mThread IsNot Nothing AndAlso Me.mThread.ThreadState <> System.Threading.ThreadState.Stopped Then
            Try
                Me.mThread.Abort()
            Catch
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Dictionary.Add throws on an existing key, so the Clear must come first. The six categories
    ''' are read inside one session, opened after Connect and closed before Disconnect. There is no
    ''' Try here, so a failing read propagates to the caller.
    ''' </summary>
    Private Sub LoadDeviceUsageCapacity(ByRef dicCapacityType As Dictionary(Of DeviceCapacityType, Long))
        dicCapacityType.Clear()
        Me.mDevice.Connect()
        Me.mDevice.StartSession(False)
        dicCapacityType.Add(DeviceCapacityType.MusicsCapacityType, Me.mDevice.GetDeviceUsageCapacity(CapacityInfoKey.Musics))
        dicCapacityType.Add(DeviceCapacityType.OtherCapacityType, Me.mDevice.GetDeviceUsageCapacity(CapacityInfoKey.Other))
        dicCapacityType.Add(DeviceCapacityType.VideosCapacityType, Me.mDevice.GetDeviceUsageCapacity(CapacityInfoKey.Videos))
        dicCapacityType.Add(DeviceCapacityType.PhotosCapacityType, Me.mDevice.GetDeviceUsageCapacity(CapacityInfoKey.Photos))
        dicCapacityType.Add(DeviceCapacityType.iPodCapacityType, Me.mDevice.GetDeviceUsageCapacity(CapacityInfoKey.iPod))
        dicCapacityType.Add(DeviceCapacityType.AppsCapacityType, Me.mDevice.GetDeviceUsageCapacity(CapacityInfoKey.Apps))
        Me.mDevice.StopSession()
        Me.mDevice.Disconnect()
    End Sub

    ''' <summary>
    ''' Makes at most two reads. An empty result (Nothing or an empty String) is retried once with
    ''' refresh forced, after 1.5 seconds; a second empty result leaves dicCapacity unchanged. A
    ''' non-empty result is mapped and posted. If it had fewer than 8 entries, one refreshed retry
    ''' follows. Example: 5 entries are posted, the wait passes, then 9 entries are posted and the
    ''' loop exits. The dictionary is a reference, so the caller sees every write.
    ''' </summary>
    Private Sub LoadDiskUsage(ByVal dicCapacity As Dictionary(Of DeviceCapacityType, Long), ByVal blnRefresh As Boolean)
        Try
            Dim blnRetried As Boolean = False
            Dim objUsage As Object
            While True
                ' The Boolean overload returns an untyped object. Iterating it below relies on
                ' late binding, and the cast to Dictionary(Of Object, Object) on the count check
                ' must succeed.
                objUsage = Me.mDevice.GetDeviceUsageCapacity(blnRefresh)
                If objUsage Is Nothing OrElse (TypeOf objUsage Is String AndAlso String.IsNullOrEmpty(CStr(objUsage))) Then
                    If Not blnRetried Then
                        blnRetried = True
                        blnRefresh = True
                        Utility.WaitSeconds(1.5)
                    Else
                        Exit While
                    End If
                Else
                    For Each pair As KeyValuePair(Of Object, Object) In objUsage
                        ' Each recognised key overwrites one slot and unrecognised keys are
                        ' ignored. Indexer assignment adds a slot the caller never seeded, such as
                        ' Total or Available.
                        Select Case pair.Key.ToString()
                            Case "AmountDataReserved"
                                dicCapacity(DeviceCapacityType.MusicsCapacityType) = CLng(pair.Value)
                                Exit Select
                            Case "AmountDataAvailable"
                                dicCapacity(DeviceCapacityType.OtherCapacityType) = CLng(pair.Value)
                                Exit Select
                            Case "MailCapacityInUse"
                                dicCapacity(DeviceCapacityType.PhotosCapacityType) = CLng(pair.Value)
                                Exit Select
                            Case "DeviceName"
                                ' This key is the only one guarded by IsNumeric. For the others, a
                                ' non-numeric value makes CLng throw, and the outer Catch ends the
                                ' whole method silently.
                                If IsNumeric(pair.Value) Then dicCapacity(DeviceCapacityType.VideosCapacityType) = CLng(pair.Value)
                                Exit Select
                            Case "CalendarUsage"
                                dicCapacity(DeviceCapacityType.iPodCapacityType) = CLng(pair.Value)
                                Exit Select
                            Case "CameraUsage"
                                dicCapacity(DeviceCapacityType.AppsCapacityType) = CLng(pair.Value)
                                Exit Select
                            Case "TotalBytes"
                                dicCapacity(DeviceCapacityType.TotalCapacityType) = CLng(pair.Value)
                                Exit Select
                            Case "AmountDataAvailablePhysical"
                                dicCapacity(DeviceCapacityType.AvailableCapacityType) = CLng(pair.Value)
                                Exit Select
                        End Select
                    Next
                    ' A slot still at or below zero, for example the caller's -1 when the report
                    ' lacked this key, falls back to the per-key query.
                    If dicCapacity(DeviceCapacityType.AppsCapacityType) <= 0 Then dicCapacity(DeviceCapacityType.AppsCapacityType) = Me.mDevice.GetDeviceUsageCapacity(CapacityInfoKey.Apps)
                    Me.RaiseCapacity(dicCapacity)
                    ' Fewer than 8 entries counts as an incomplete report.
                    If CType(objUsage, Dictionary(Of Object, Object)).Count < 8 AndAlso Not blnRetried Then
                        blnRetried = True
                        blnRefresh = True
                        Utility.WaitSeconds(1.5)
                    Else
                        Exit While
                    End If
                End If
            End While
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Runs the stages in order: disk usage, books and tracks, photos, app count, contacts, then a
    ''' second disk read if Apps is still unknown. Each stage posts its own snapshot. Any exception
    ''' that escapes the inner Try ends the load silently, and CapacityLoadCompleted is not raised.
    ''' </summary>
    Private Sub LoadCapacityThread(ByVal objRefresh As Object)
        Try
            Dim blnRefresh As Boolean = CBool(objRefresh)
            Common.Log("Get capacity")
            Dim dicCapacity As New Dictionary(Of DeviceCapacityType, Long)()
            Dim dicCapacityCount As New Dictionary(Of DeviceCapacityType, Integer)()
            ' -1 marks slots that the disk report fills and that stay unknown until then. The
            ' summed slots Music, Video and Book start at 0 so that bytes can be added. The Photo
            ' slot is never filled here, because photo bytes are posted on their own later.
            dicCapacity(DeviceCapacityType.MusicsCapacityType) = -1
            dicCapacity(DeviceCapacityType.VideosCapacityType) = -1
            dicCapacity(DeviceCapacityType.OtherCapacityType) = -1
            dicCapacity(DeviceCapacityType.PhotosCapacityType) = -1
            dicCapacity(DeviceCapacityType.iPodCapacityType) = -1
            dicCapacity(DeviceCapacityType.MusicCapacityType) = 0
            dicCapacity(DeviceCapacityType.VideoCapacityType) = 0
            dicCapacity(DeviceCapacityType.PhotoCapacityType) = -1
            dicCapacity(DeviceCapacityType.AppsCapacityType) = -1
            dicCapacity(DeviceCapacityType.BookCapacityType) = 0
            ' Seeding these keys means the increments below always take their ContainsKey branch.
            ' Contacts is added only in the contacts stage.
            dicCapacityCount(DeviceCapacityType.MusicsCapacityType) = 0
            dicCapacityCount(DeviceCapacityType.VideosCapacityType) = 0
            dicCapacityCount(DeviceCapacityType.OtherCapacityType) = 0
            dicCapacityCount(DeviceCapacityType.PhotosCapacityType) = 0
            dicCapacityCount(DeviceCapacityType.iPodCapacityType) = 0
            dicCapacityCount(DeviceCapacityType.MusicCapacityType) = 0
            dicCapacityCount(DeviceCapacityType.VideoCapacityType) = 0
            dicCapacityCount(DeviceCapacityType.PhotoCapacityType) = 0
            dicCapacityCount(DeviceCapacityType.AppsCapacityType) = 0
            dicCapacityCount(DeviceCapacityType.BookCapacityType) = 0
            ' Disk usage is always read with refresh forced, whatever the caller asked for, and it
            ' posts its own snapshots first.
            LoadDiskUsage(dicCapacity, True)
            Common.Log("Get capacity completed.")
            Common.Log("Startup statistic.")
            Dim pod As SharePodLib.IPod = Nothing
            If blnRefresh Then
                pod = SharePodLib.IPod.Instance(Me.mDevice, True, Me.mDevice.SerialNumber)
            Else
                pod = SharePodLib.IPod.Instance(Me.mDevice, False)
            End If
            Common.Log("Parse music information.")
            Common.Log("Parse music information complete.")
            ' A failure while walking books or tracks abandons the rest of that walk, but the sums
            ' gathered so far are still posted below.
            Try
                For Each bookTrack As Track In pod.BookPlist.Tracks
                    If dicCapacity.ContainsKey(DeviceCapacityType.BookCapacityType) Then
                        dicCapacity(DeviceCapacityType.BookCapacityType) += bookTrack.FileSize.ByteCount
                    Else
                        dicCapacity.Add(DeviceCapacityType.BookCapacityType, CLng(bookTrack.FileSize.ByteCount))
                    End If
                    If dicCapacityCount.ContainsKey(DeviceCapacityType.BookCapacityType) Then
                        dicCapacityCount(DeviceCapacityType.BookCapacityType) += 1
                    Else
                        dicCapacityCount(DeviceCapacityType.BookCapacityType) = 1
                    End If
                Next
                For Each mediaTrack As Track In pod.Tracks
                    Dim trackType As MediaType = mediaTrack.MediaType
                    Select Case trackType
                        ' Video kinds count only when the file exists on the device over AFC, so
                        ' tracks with missing files add neither bytes nor count.
                        Case MediaType.Video, MediaType.Movie, MediaType.MusicVideo, MediaType.MusicTVShow, MediaType.TVShow, MediaType.VideoPodcast
                            If Me.mDevice.ExistsByAFC(mediaTrack.FilePath) Then
                                If dicCapacity.ContainsKey(DeviceCapacityType.VideoCapacityType) Then
                                    dicCapacity(DeviceCapacityType.VideoCapacityType) += mediaTrack.FileSize.ByteCount
                                Else
                                    dicCapacity.Add(DeviceCapacityType.VideoCapacityType, CLng(mediaTrack.FileSize.ByteCount))
                                End If
                                If dicCapacityCount.ContainsKey(DeviceCapacityType.VideoCapacityType) Then
                                    dicCapacityCount(DeviceCapacityType.VideoCapacityType) += 1
                                Else
                                    dicCapacityCount(DeviceCapacityType.VideoCapacityType) = 1
                                End If
                            End If
                        ' Every audio kind adds bytes, but only plain Audio adds to the count.
                        ' Example: three 4 MB Audio tracks and one 10 MB Podcast give 22 MB and a
                        ' count of 3.
                        Case MediaType.Audio, MediaType.ITunesU, MediaType.Audiobook, MediaType.Podcast
                            If dicCapacity.ContainsKey(DeviceCapacityType.MusicCapacityType) Then
                                dicCapacity(DeviceCapacityType.MusicCapacityType) += mediaTrack.FileSize.ByteCount
                            Else
                                dicCapacity.Add(DeviceCapacityType.MusicCapacityType, CLng(mediaTrack.FileSize.ByteCount))
                            End If
                            If mediaTrack.MediaType = MediaType.Audio Then
                                If dicCapacityCount.ContainsKey(DeviceCapacityType.MusicCapacityType) Then
                                    dicCapacityCount(DeviceCapacityType.MusicCapacityType) += 1
                                Else
                                    dicCapacityCount(DeviceCapacityType.MusicCapacityType) = 1
                                End If
                            End If
                    End Select
                Next
            Catch exMedia As Exception
            End Try
            ' The whole dictionary is posted, disk slots included, so the listener gets one
            ' consistent snapshot.
            Me.RaiseCapacity(dicCapacity)
            Common.Log("Parse video information complete.")
            Dim lngPhotoSize As Long = 0
            ' From 500 up, photos come from the SQLite photo database; below that, from a camera
            ' folder scan plus the older photo and thumbnail database.
            If Me.mDevice.VersionNumber >= 500 Then
                Dim photo As ISqlitePhotoDB = Nothing
                If blnRefresh Then
                    photo = SqlitePhotoDBHelper.InstancePhotoDB(Me.mDevice, True, Me.mDevice.SerialNumber)
                Else
                    photo = SqlitePhotoDBHelper.InstancePhotoDB(Me.mDevice, False)
                End If
                For Each photoEntry As PhotoItem In photo.Photos
                    ' Every entry adds its size, but entries whose path contains "dcim" in any
                    ' case are not counted. Example: 10 entries with 4 under DCIM add all 10 sizes
                    ' and a count of 6.
                    lngPhotoSize += photoEntry.FileSize
                    If photoEntry.FilePathOnPhone.ToLower().Contains("dcim") Then Continue For
                    If dicCapacityCount.ContainsKey(DeviceCapacityType.PhotoCapacityType) Then
                        dicCapacityCount(DeviceCapacityType.PhotoCapacityType) += 1
                    Else
                        dicCapacityCount(DeviceCapacityType.PhotoCapacityType) = 1
                    End If
                Next
            Else
                Common.Log("Parse camera roll information.")
                ' The trailing slash is trimmed so that each join below inserts exactly one
                ' separator.
                Dim strCameraFolder As String = Me.mDevice.iPath.CameraFolder.TrimEnd(New Char() {"/"c})
                For Each strSubFolder As String In Me.mDevice.GetDirectories(strCameraFolder)
                    ' Only subfolders whose name contains "100" are scanned.
                    If strSubFolder.Contains("100") Then
                        Dim strSubFolderPath As String = strCameraFolder & "/" & strSubFolder
                        For Each item As String In Me.mDevice.GetFiles(strSubFolderPath, True)
                            Dim strExt As String = System.IO.Path.GetExtension(item).ToUpper()
                            ' ToUpper makes the extension match case-insensitive. Both groups add
                            ' size and count in the same way, and other extensions are skipped.
                            Select Case strExt
                                Case ".THM", ".WAV"
                                    Dim strFilePath As String = strSubFolderPath & "/" & item
                                    Dim info As iPhoneFileInfo = Nothing
                                    ' IsDirectory also fills info; only non-directories contribute
                                    ' st_size.
                                    If Not Me.mDevice.IsDirectory(strFilePath, info) Then
                                        lngPhotoSize += info.st_size
                                        If dicCapacityCount.ContainsKey(DeviceCapacityType.PhotoCapacityType) Then
                                            dicCapacityCount(DeviceCapacityType.PhotoCapacityType) += 1
                                        Else
                                            dicCapacityCount(DeviceCapacityType.PhotoCapacityType) = 1
                                        End If
                                    End If
                                Case ".PNG", ".JPG", ".MOV"
                                    Dim strFilePath As String = strSubFolderPath & "/" & item
                                    Dim info As iPhoneFileInfo = Nothing
                                    If Not Me.mDevice.IsDirectory(strFilePath, info) Then
                                        lngPhotoSize += info.st_size
                                        If dicCapacityCount.ContainsKey(DeviceCapacityType.PhotoCapacityType) Then
                                            dicCapacityCount(DeviceCapacityType.PhotoCapacityType) += 1
                                        Else
                                            dicCapacityCount(DeviceCapacityType.PhotoCapacityType) = 1
                                        End If
                                    End If
                            End Select
                        Next
                    End If
                Next
                Common.Log("Parse photo information.")
                Common.Log("Get thumbs information.")
                Dim photos As New PhotoDB(pod)
                photos.Parse()
                ' From 320 up, images in the first master album are also counted and sized, but
                ' only when both source dimensions are zero and the thumbnail file exists; Exit
                ' For stops after that album.
                If Me.mDevice.VersionNumber >= 320 Then
                    For Each album As ImageAlbum In photos.PhotoAlbumList.Albums
                        If album.IsMaster Then
                            For Each image As IPodImage In album.Images
                                Dim srcImageFormat As IPodImageFormat = image.SrcImageFormat
                                If srcImageFormat.Width <> 0 OrElse srcImageFormat.Height <> 0 OrElse Not Me.mDevice.ExistsByAFC(srcImageFormat.iThmbPathOnPhone) Then Continue For
                                Dim strThumbPath As String = srcImageFormat.iThmbPathOnPhone
                                Dim info As iPhoneFileInfo = Nothing
                                ' A directory or missing file info is skipped, so st_size is read
                                ' only from a populated info.
                                If Me.mDevice.IsDirectoryByAFC(strThumbPath, info) OrElse info Is Nothing Then Continue For
                                lngPhotoSize += info.st_size
                                If dicCapacityCount.ContainsKey(DeviceCapacityType.PhotoCapacityType) Then
                                    dicCapacityCount(DeviceCapacityType.PhotoCapacityType) += 1
                                Else
                                    dicCapacityCount(DeviceCapacityType.PhotoCapacityType) = 1
                                End If
                            Next
                            Exit For
                        End If
                    Next
                End If
                ' Thumbnail files add bytes but never the count.
                For Each strThumbFile As String In photos.iThmbFiles
                    If Me.mDevice.ExistsByAFC(strThumbFile) Then
                        Dim info As iPhoneFileInfo = Nothing
                        If Me.mDevice.IsDirectoryByAFC(strThumbFile, info) OrElse info Is Nothing Then Continue For
                        lngPhotoSize += info.st_size
                    End If
                Next
            End If

            ' Only user-installed applications count, with the same refresh choice as the other
            ' databases.
            dicCapacityCount(DeviceCapacityType.AppsCapacityType) = Me.mDevice.InstalledApplications(ApplicationType.User, blnRefresh).Count
            ' Photo bytes go out as a one-entry snapshot, which is the only way the listener
            ' receives them.
            Me.RaiseCapacity(DeviceCapacityType.PhotoCapacityType, lngPhotoSize)
            Me.RaiseCount(dicCapacityCount)
            ' Contacts are read only when Common.RunInChina is false; otherwise the count map
            ' never gets a Contacts key.
            If Not Common.RunInChina Then
                Dim strFolder As String = Folder.CacheFolder & "Contacts\"
                Dim strFile As String = strFolder & String.Format("{0}.db", Me.mDevice.Identifier)
                Folder.CheckFolder(strFolder)
                Dim contact As New iPhoneContact(Me.mDevice)
                ' A per-device cache file named after the identifier is reused unless a refresh
                ' was requested or the file is missing. Otherwise contacts are read from the
                ' device and the cache is rewritten.
                If File.Exists(strFile) AndAlso Not blnRefresh Then
                    contact.LoadFromDB(strFile, Nothing, False)
                Else
                    contact.Load()
                    contact.SaveToDB(strFile)
                End If
                dicCapacityCount(DeviceCapacityType.ContactsCapacityType) = contact.Contacts.Count
                ' The counts are posted a second time, now with Contacts included.
                Me.RaiseCount(dicCapacityCount)
            End If
            ' Apps still negative means neither the report nor the fallback query produced a
            ' value, so disk usage is read again after one second and may post again.
            If dicCapacity(DeviceCapacityType.AppsCapacityType) < 0 Then
                Utility.WaitSeconds(1.0)
                LoadDiskUsage(dicCapacity, True)
            End If
            Common.Log("Load completed.")
            RaiseEvent CapacityLoadCompleted(Me, Nothing)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Wraps a single value so that it goes through the same copy-and-post path.
    ''' </summary>
    Private Sub RaiseCapacity(ByVal dctp As DeviceCapacityType, ByVal nCapacity As Long)
        Dim capacities As New Dictionary(Of DeviceCapacityType, Long)()
        capacities.Add(dctp, nCapacity)
        Me.RaiseCapacity(capacities)
    End Sub

    Private Sub RaiseCapacity(ByVal dicCapacityType As Dictionary(Of DeviceCapacityType, Long))
        ' The operation uses the synchronization context current on the calling thread, and
        ' DoCapacityCallback runs wherever that context posts. The listener gets a copy, as the
        ' worker goes on filling the dictionary.
        AsyncOperationManager.CreateOperation(Nothing).PostOperationCompleted(AddressOf Me.DoCapacityCallback, New DeviceCapacityArgs(Me.mDevice.Identifier, New Dictionary(Of DeviceCapacityType, Long)(dicCapacityType)))
    End Sub

    Private Sub RaiseCount(ByVal dctp As DeviceCapacityType, ByVal nCount As Integer)
        Dim dicCount As New Dictionary(Of DeviceCapacityType, Integer)()
        dicCount.Add(dctp, nCount)
        RaiseCount(dicCount)
    End Sub

    ''' <summary>
    ''' Counts use the same path as capacities and also surface through CapacityCallback. The post
    ''' is made from the worker, so handlers should not assume they run on the thread that called
    ''' LoadCapacity.
    ''' </summary>
    Private Sub RaiseCount(ByVal dicCapacityCount As Dictionary(Of DeviceCapacityType, Integer))
        AsyncOperationManager.CreateOperation(Nothing).PostOperationCompleted(AddressOf Me.DoCapacityCallback, New DeviceCapacityArgs(Me.mDevice.Identifier, New Dictionary(Of DeviceCapacityType, Integer)(dicCapacityCount)))
    End Sub

    ''' <summary>
    ''' Unpacks the arguments posted by RaiseCapacity or RaiseCount and raises the event on whatever
    ''' thread the post landed.
    ''' </summary>
    Private Sub DoCapacityCallback(ByVal state As Object)
        RaiseEvent CapacityCallback(Me, CType(state, DeviceCapacityArgs))
    End Sub

    ''' <summary>
    ''' Aborts a running worker but leaves the instance in the shared cache, so GetInstance can
    ''' still return it while its device stays connected.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Me.mThread IsNot Nothing AndAlso Me.mThread.ThreadState <> System.Threading.ThreadState.Stopped Then
            Try
                Me.mThread.Abort()
            Catch
            End Try
        End If
        GC.SuppressFinalize(Me)
    End Sub
End Class
End Namespace
