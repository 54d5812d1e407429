' Prepares media files for syncing to a device and starts that sync on background threads.
' SyncToDevice marks the device node as syncing for audio and ringtones, then starts a thread that
' runs mHandleSyncData. That thread first refreshes the free-capacity figure under mCapacityLock
' through ResetCapacity, then passes the event's file list, node and type to AddMedia. The Init
' functions build NewTrack records from a file path in one of three ways: through Mp3Info, through
' TagLib, or from the file name alone. Any embedded artwork is saved as a JPEG with a GUID name in
' the temp folder, and the track keeps that path.
#Region "Imports"

Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.CoreFoundation

Imports System.IO

Imports SharePodLib
Imports SharePodLib.Parsers.iTunesDB

#End Region

Namespace quameVik
Partial Public Class frmMediaBase
    Inherits frmDeviceBase

#Region "Fields"

    ''' <summary>
    ''' Serializes ResetCapacity, so concurrent sync threads do not refresh or read the capacity at
    ''' the same time.
    ''' </summary>
    Private mCapacityLock As Object

#End Region

#Region "Methods"

    ''' <summary>
    ''' Returns a localized text for the currently selected media type; a type not listed in the
    ''' Select keeps the initial value of s.
    ''' </summary>
    Private Function GetSupportTypeString() As String

        Dim s As String

        s = ""

        Select Case mSelectMediaType

            Case MediaType.Audio

                s = String.Format("", Language.GetString(""))

            Case MediaType.Video

                s = String.Format("", Language.GetString(""))

            Case MediaType.MusicVideo

                s = String.Format("", Language.GetString(""))

            Case MediaType.ITunesU

                s = String.Format("", Language.GetString(""))

            Case MediaType.Ringtone

                s = String.Format("", Language.GetString(""))

            Case MediaType.Audiobook

                s = String.Format("", Language.GetString(""))

            Case MediaType.Podcast

                s = String.Format("", "")

            Case MediaType.HomeVideo

                s = String.Format("", "")

            Case MediaType.TVShow

                s = String.Format("", Language.GetString(""))

            Case MediaType.VoiceMemo

                s = String.Format("", Language.GetString(""))

        End Select

        Return s

    End Function

    ''' <summary>
    ''' Returns False, telling the caller not to proceed, when the device database is unsupported
    ''' (after a message and a reload) or when a device with VersionNumber 500 or higher fails the
    ''' iTunes version check.
    ''' </summary>
    Protected Function CheckSupport() As Boolean

        If Not mIPod.iPodClassicSupportDatabase Then

            ' The message box is owned by this form when it has no parent, otherwise by
            ' mApplication.
            tbMessageBox.Show(IIf(Me.Parent Is Nothing, CObj(Me), CObj(mApplication)), Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Hand)

            Reload(True)

            Return False

        End If

        If mDevice.VersionNumber >= 500 Then

            If Not Welmero.Device.CoreFoundation.CheckiTunesVersion() Then

                Return False

            End If

        End If

        Return True

    End Function

    ''' <summary>
    ''' Builds a track from Mp3Info tags. If reading throws partway, the fields set so far are kept
    ''' and the track is still returned.
    ''' </summary>
    Private Function InitNewTrack(path As String) As NewTrack

        Dim t As New NewTrack

        Dim mp3 As Mp3Info = Nothing

        Try

            mp3 = New Mp3Info(path, True)

            t.FilePath = mp3.FilePath

            t.Title = mp3.Title

            t.Album = mp3.Album

            t.Artist = mp3.Artist

            t.AlbumArtist = mp3.AlbumArtist

            t.Composer = mp3.Composer

            t.Comments = mp3.Comment

            t.Genre = mp3.Genre

            ' Val reads only the leading number, so a tag such as "3/12" gives 3 and an empty tag
            ' gives 0.
            t.Year = CInt(Val(mp3.Year))

            t.TrackNumber = CInt(Val(mp3.TrackNumber))

            t.DiscNumber = CInt(Val(mp3.DiskNumber))

            t.TotalDiscCount = CInt(Val(mp3.DiskCount))

            t.AlbumTrackCount = CInt(Val(mp3.TrackCount))

            ' Integer division drops the remainder, so 192000 becomes 192.
            t.Bitrate = mp3.BitRate \ 1000

            t.SampleRate = CInt(mp3.SampleRate)

            ' Scaled by 1000 and rounded by CInt, so a Duration of 215.4 gives 215400.
            t.Length = CInt(mp3.Duration * 1000)

            t.IsVideo = False

            t.HasLyrics = mp3.HasLyrics

            If String.IsNullOrEmpty(t.Title) Then

                t.Title = IO.Path.GetFileNameWithoutExtension(mp3.FilePath)

            End If


            ' Only the first picture is used, and only when a picture collection exists and is not
            ' empty.
            If Not mp3.AlbumImage Is Nothing AndAlso mp3.AlbumImage.Pictures.Count > 0 Then

                Dim fn As String = String.Format("{0}{1}{2}", Folder.TempFolder, Guid.NewGuid.ToString("N"), ".jpg")

                Dim pic As KeyValuePair(Of String, System.Drawing.Image) = mp3.AlbumImage.Pictures.Item(0)

                pic.Value.Save(fn, System.Drawing.Imaging.ImageFormat.Jpeg)

                t.ArtworkFile = fn

            End If

        Catch ex As Exception

        Finally

            ' Disposed in Finally so the Mp3Info is released even when a tag read throws.
            If mp3 IsNot Nothing Then

                mp3.Dispose()

            End If

        End Try

        Return t

    End Function

    ''' <summary>
    ''' Builds a track through TagLib. IsVideo is True only for MediaType.Video.
    ''' </summary>
    Private Function InitRTF(FileName As String, mType As MediaType) As NewTrack

        Dim Video As NewTrack = Nothing

        Dim file As Taglib.File
        Video = New NewTrack
        Video.FilePath = FileName
        Video.MediaType = mType
        If mType = MediaType.Video Then

            Video.IsVideo = True

        Else

            Video.IsVideo = False

        End If


        Try

            file = Taglib.File.Create(FileName)

            Video.Title = file.Tag.Title

            Video.Album = file.Tag.Album

            Video.Artist = file.Tag.FirstPerformer

            Video.AlbumArtist = file.Tag.FirstAlbumArtist

            Video.Composer = file.Tag.FirstComposer

            Video.Comments = file.Tag.Comment

            Video.Genre = file.Tag.FirstGenre

            Video.TrackNumber = CInt(Val(file.Tag.Track))
            Video.DiscNumber = CInt(Val(file.Tag.Disc))
            Video.TotalDiscCount = CInt(Val(file.Tag.DiscCount))

            Video.AlbumTrackCount = CInt(Val(file.Tag.TrackCount))

            Video.HasLyrics = Not String.IsNullOrEmpty(file.Tag.Lyrics)

            Video.Bitrate = file.Properties.AudioBitrate
            Video.SampleRate = file.Properties.AudioSampleRate
            ' TagLib reports a TimeSpan, so its total milliseconds are used directly, with no
            ' scaling as in InitNewTrack.
            Video.Length = CInt(file.Properties.Duration.TotalMilliseconds)

            If file.Tag.Pictures.Length > 0 Then

                ' A separate Try keeps a failed image decode or save from discarding the tags
                ' already read.
                Try

                    Dim s As Object

                    Dim thumb As String

                    s = file.Tag.Pictures.GetValue(0)

                    ' The first picture may be either a generic Picture or an ID3v2
                    ' attached-picture frame; any other type leaves ArtworkFile unset.
                    Select Case True

                        Case TypeOf s Is Taglib.Picture

                            Dim pic As Taglib.Picture = CType(s, Taglib.Picture)

                            thumb = String.Format("{0}{1}{2}", Folder.TempFolder, Guid.NewGuid.ToString("N"), ".jpg")

                            Dim ms As New IO.MemoryStream(pic.Data.Data)

                            Dim img As Image = Image.FromStream(ms)

                            img.Save(thumb, Imaging.ImageFormat.Jpeg)

                            img.Dispose()

                            ms.Close()

                            Video.ArtworkFile = thumb

                        Case TypeOf s Is TagLib.Id3v2.AttachedPictureFrame

                            Dim frame As TagLib.Id3v2.AttachedPictureFrame = CType(s, TagLib.Id3v2.AttachedPictureFrame)

                            Dim c As String = String.Format("{0}{1}{2}", Folder.TempFolder, Guid.NewGuid.ToString("N"), ".jpg")

                            Dim ms As New IO.MemoryStream(frame.Data.Data)

                            Dim img As Image = Image.FromStream(ms)

                            img.Save(c, Imaging.ImageFormat.Jpeg)

                            img.Dispose()

                            ms.Close()

                            Video.ArtworkFile = c

                    End Select


                Catch ex As Exception

                End Try

            End If


        Catch ex As Exception

        Finally

            ' Runs in Finally, so FillDetialData gets the track even when TagLib.File.Create or a
            ' tag read throws.
            FillDetialData(Video)

        End Try

        ' Checked after the Try, so the file-name fallback also covers a file TagLib could not
        ' open.
        If String.IsNullOrEmpty(Video.Title) Then

            Video.Title = IO.Path.GetFileNameWithoutExtension(FileName)

        End If

        Return Video

    End Function

    ''' <summary>
    ''' Builds a track from the path alone, with no tag reading; Length is 0 and the title always
    ''' comes from the file name.
    ''' </summary>
    Private Function InitNormaleFile(FileName As String) As NewTrack

        Dim video As NewTrack

        video = New NewTrack

        video.FilePath = FileName

        video.Length = 0

        ' The extension check is case-insensitive because of ToLower, so "Clip.MP4" also matches.
        ' Other extensions leave MediaType at its default.
        If video.FilePath.ToLower.EndsWith(".mp4") Then

            video.MediaType = 1 << 23

        End If

        video.IsVideo = False

        If String.IsNullOrEmpty(video.Title) Then

            video.Title = System.IO.Path.GetFileNameWithoutExtension(FileName)

        End If

        Return video

    End Function

    ''' <summary>
    ''' Returns at once; the sync itself runs on the new thread, and any error while starting it is
    ''' swallowed.
    ''' </summary>
    Protected Sub SyncToDevice(ByVal args As MediaEventArgs)

        Try

            If mNodeDevice IsNot Nothing Then

                If mSelectMediaType = MediaType.Audio OrElse mSelectMediaType = MediaType.Ringtone Then

                    mNodeDevice.InSync = True

                End If

            End If

            Dim t As New Threading.Thread(AddressOf mHandleSyncData)

            ' The thread is recorded in mListSyncThread before it starts, so the list holds every
            ' sync thread this method launches.
            mListSyncThread.Add(t)

            ' A background thread does not keep the process alive if the application exits
            ' mid-sync.
            t.IsBackground = True

            t.Start(args)

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Sets mFreeCapacity from the device's capacity dictionary, or to -1 when that entry is
    ''' missing.
    ''' </summary>
    Protected Sub ResetCapacity()

        SyncLock mCapacityLock

            ' The flag is tested and cleared inside the lock, so only one thread performs the
            ' requested refresh.
            If mRefreshCapacity Then

                mRefreshCapacity = False

                mDevice.GetDeviceUsageCapacity(True)

            End If

            If mDevice.DictCapacity.ContainsKey(CapacityInfoKey.DeviceAvaibleCapacity) Then

                mFreeCapacity = mDevice.DictCapacity.Item(CapacityInfoKey.DeviceAvaibleCapacity)

            Else

                mFreeCapacity = -1

                ' A refresh is requested, but the dictionary is not read again in this call, so
                ' mFreeCapacity stays -1 until a later call.
                mDevice.GetDeviceUsageCapacity(True)

            End If

        End SyncLock

    End Sub

    ''' <summary>
    ''' Thread entry point: capacity is refreshed before AddMedia runs, and any exception is logged,
    ''' not rethrown.
    ''' </summary>
    Private Sub mHandleSyncData(ByVal args As Object)

        Try

            ResetCapacity()

            Dim mdata As MediaEventArgs = CType(args, MediaEventArgs)


            AddMedia(mdata.StringDatas, mdata.Node, mdata.Type)

        Catch ex As Exception

            Common.Log(ex.ToString)

        End Try

    End Sub

#End Region

End Class
End Namespace
