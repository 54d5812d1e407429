' Builds SharePodLib.NewTrack objects for files being added to the iPod and, for video files, runs
' a VideoMaster conversion to MP4 whose progress drives the form's progress controls. MakeNewTrack
' reads tags and artwork with TagLib, then always passes the track to SetMediaInfo. SetMediaInfo
' converts the video, copies the probed stream properties onto the track and may set its Cancel
' flag. One VideoMaster in m_videoMHT is created lazily and reused, and its ConvertProgress event
' goes to ConvertProgress. CheckSpace opens the MP4 folder when the converted files there grow
' past a size limit.
Imports SharePodLib.Parsers.iTunesDB
Imports System.IO

Namespace Welmero.AppUnion
Partial Public Class iPodManage
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' While set, each progress event cancels the running conversion; SetMediaInfo clears it once a
    ''' conversion has produced its probe info.
    ''' </summary>
    Private m_converting As Boolean
    ''' <summary>
    ''' Shared converter reused across tracks, so its Cancel flag and OutputFile carry over from one
    ''' call to the next.
    ''' </summary>
    Private m_videoMHT As Welmero.CoreFoundation.VideoMaster
    ''' <summary>
    ''' One-shot flag for CheckSpace: it is cleared as soon as a space check runs.
    ''' </summary>
    Private m_isFull As Boolean

    Private Sub SetMediaInfo(ByVal mediaTrack As SharePodLib.NewTrack)

        '' 检测视频转换
        Dim iPodMediaType As MediaType = mediaTrack.MediaType
        Dim info As Welmero.CoreFoundation.VideoInfo

        ' Non-video tracks skip conversion only when they already have a length; a track whose tag
        ' read left Length at 0 still goes through the converter to be probed.
        If iPodMediaType <> MediaType.Video AndAlso
            iPodMediaType <> CType(2097154, MediaType) AndAlso
                iPodMediaType <> MediaType.MusicVideo AndAlso
                    iPodMediaType <> MediaType.MusicTVShow AndAlso
                        iPodMediaType <> MediaType.TVShow AndAlso
                            iPodMediaType <> MediaType.VideoPodcast AndAlso
                                mediaTrack.Length > 0 Then
            Exit Sub
        End If

        If m_videoMHT Is Nothing Then
            m_videoMHT = New Welmero.CoreFoundation.VideoMaster
        End If
        ' Points the converter at the source file before the output paths are set. The MP4 goes to
        ' Mp4Folder as "video_<source name>.mp4", so the same source always maps to the same
        ' output file.
        m_videoMHT.Actived(mediaTrack.FilePath)

        m_videoMHT.OutputImage = Welmero.CoreFoundation.Folder.GetTempFilePath()
        m_videoMHT.OutputFile = IO.Path.Combine(Welmero.CoreFoundation.Folder.Mp4Folder, String.Format("video_{0}.mp4", Path.GetFileNameWithoutExtension(mediaTrack.FilePath)))
        ' Removing first keeps exactly one subscription, because the same converter instance is
        ' reused on every call.
        RemoveHandler m_videoMHT.ConvertProgress, AddressOf ConvertProgress
        AddHandler m_videoMHT.ConvertProgress, AddressOf ConvertProgress

        ' 转换进度条
        Me.ShowProgressTip(m_videoMHT.CurrentTrack)
        ' Returns early, leaving Cancel untouched, when conversion fails or writes nothing.
        If Not m_videoMHT.ConvertThread() OrElse Not IO.File.Exists(m_videoMHT.OutputFile) Then
            Exit Sub
        End If

        mediaTrack.HasLyrics = False
        mediaTrack.ArtworkFile = m_videoMHT.OutputImage

        ' 获取视频信息
        info = m_videoMHT.Info

        ' Probed values fill only fields the tags left at zero. Example: tags giving 128 kbps keep
        ' 128, while a bitrate of 0 is replaced by info.Bitrate. Width and Height below are always
        ' overwritten.
        If mediaTrack.SampleRate = 0 Then
            mediaTrack.SampleRate = info.SampleRate
        End If
        If mediaTrack.Bitrate = 0 Then
            mediaTrack.Bitrate = info.Bitrate
        End If
        If mediaTrack.Length = 0 Then
            mediaTrack.Length = info.Length
        End If

        mediaTrack.Width = info.Width
        mediaTrack.Height = info.Height

        info = Nothing
        m_converting = False

        If Not IsDirectMobileVideo(mediaTrack.FilePath) Then
            Exit Sub
        End If

        If IO.File.Exists(m_videoMHT.OutputFile) Then

            ' 重新转换?
            If MessageBox.Show(String.Format(Language.GetString(1113), IO.Path.GetFileName(m_videoMHT.OutputFile)),
                               Language.GetString(1110), MessageBoxButtons.YesNo, MessageBoxIcon.Information,
                               MessageBoxDefaultButton.Button1) <> System.Windows.Forms.DialogResult.No Then
                ' 选定转换的视频
                mediaTrack.FilePath = m_videoMHT.OutputFile
                ' Clears any abort left from an earlier run, so the final check does not flag the
                ' track only for that reason.
                m_videoMHT.Cancel = False
            Else
                ' A failed delete is ignored. The reconversion below then decides whether the file
                ' path is switched.
                Try
                    IO.File.Delete(m_videoMHT.OutputFile)
                Catch ex As Exception
                End Try
                If m_videoMHT.ConvertThread() AndAlso IO.File.Exists(m_videoMHT.OutputFile) Then
                    mediaTrack.FilePath = m_videoMHT.OutputFile
                End If
            End If
        ElseIf m_videoMHT.ConvertThread() AndAlso IO.File.Exists(m_videoMHT.OutputFile) Then
            mediaTrack.FilePath = m_videoMHT.OutputFile
        End If

        ' The caller sees mediaTrack.Cancel when the user aborted or no output file exists.
        If m_videoMHT.Cancel OrElse Not IO.File.Exists(m_videoMHT.OutputFile) Then
            mediaTrack.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Runs the check only once per setting of m_isFull, and only for video or podcast media types;
    ''' .ipa files are never checked.
    ''' </summary>
    Private Sub CheckSpace(ByVal filePath As String)

        Dim strArr As String()
        Dim space As Int64 = 0
        ' 2147483648 bytes is 2 GiB.
        Dim limit As Int64 = 2147483648L
        Dim item As String

        If Path.GetExtension(filePath).ToLower = ".ipa" Then
            Exit Sub
        End If

        If Not m_isFull Then
            Exit Sub
        End If

        If mMediaType <> MediaType.Podcast AndAlso
            mMediaType <> MediaType.Video AndAlso
                mMediaType <> MediaType.MusicVideo AndAlso
                    mMediaType <> CType(2097154, MediaType) Then
            Exit Sub
        End If

        m_isFull = False

        '' 检查空间使用情况
        strArr = System.IO.Directory.GetFiles(Welmero.CoreFoundation.Folder.Mp4Folder)
        For Each item In strArr
            Dim fileinfo As New System.IO.FileInfo(item)
            space += fileinfo.Length
        Next

        ' Past the limit, opening the folder in Explorer lets the user remove converted files by
        ' hand; nothing is deleted here.
        If space > limit Then
            Welmero.CoreFoundation.Common.OpenExplorer(Welmero.CoreFoundation.Folder.Mp4Folder)
            Exit Sub
        End If

    End Sub

    Public Sub ConvertProgress(ByVal sender As Object, ByVal e As CoreFoundation.ConvertProgressArgs)

        Dim progress As Welmero.CoreFoundation.VideoMaster = DirectCast(sender, Welmero.CoreFoundation.VideoMaster)

        ' A progress event that arrives while m_converting is set aborts the conversion and
        ' returns before the labels are updated.
        If m_converting Then
            progress.Cancel = True
            Me.pnlShowProgress.Visible = False
            Me.pbarShowProgress.Visible = True
            Return
        End If

        Me.btnAbrot.Visible = True
        Me.btnSync.Visible = False
        Me.lblCurrentFile.Text = String.Format(Language.GetString(1106), IO.Path.GetFileName(progress.CurrentTrack))
        Me.lblTransSize.Text = ""

        Me.pbarShowProgress.Value = e.ProgressValue
        ' The page's buttons stay disabled while it converts (AddMedia enables them when its files
        ' are done); the form stays enabled, so the abort button can be clicked.
        Me.UpdateButtonStatus(False)

        ' At 100% the form is re-enabled and the abort button hidden, even though the page's
        ' buttons stay disabled.
        If e.ProgressValue >= 100 Then
            Me.Enabled = True
            Me.btnAbrot.Visible = False
            Me.pbarShowProgress.Visible = True
        End If
    End Sub

    Private Function MakeNewTrack(ByVal filename As String, ByVal ipodtype As MediaType) As SharePodLib.NewTrack

        Dim retTracks As New SharePodLib.NewTrack
        retTracks.FilePath = filename
        retTracks.MediaType = ipodtype
        ' IsVideo is true only for plain Video; MusicVideo, TVShow and the other video types get
        ' False.
        If ipodtype = MediaType.Video Then
            retTracks.IsVideo = True
        Else
            retTracks.IsVideo = False
        End If

        Try
            Dim fileTag As TagLib.File = TagLib.File.Create(filename)

            retTracks.Title = fileTag.Tag.Title
            retTracks.Album = fileTag.Tag.Album
            retTracks.Artist = fileTag.Tag.FirstPerformer
            retTracks.AlbumArtist = fileTag.Tag.FirstAlbumArtist
            retTracks.Composer = fileTag.Tag.FirstComposer
            retTracks.Comments = fileTag.Tag.Comment
            retTracks.Genre = fileTag.Tag.FirstGenre
            ' Val reads the leading number of the value's string form, so a tag with no number
            ' gives 0 rather than an error.
            retTracks.TrackNumber = CInt(Val(fileTag.Tag.Track))
            retTracks.DiscNumber = CInt(Val(fileTag.Tag.Disc))
            retTracks.TotalDiscCount = CInt(Val(fileTag.Tag.DiscCount))
            retTracks.AlbumTrackCount = CInt(Val(fileTag.Tag.TrackCount))
            retTracks.HasLyrics = Not String.IsNullOrEmpty(fileTag.Tag.Lyrics)
            retTracks.Bitrate = CInt(fileTag.Properties.AudioBitrate)
            retTracks.SampleRate = fileTag.Properties.AudioSampleRate
            retTracks.Length = CInt(fileTag.Properties.Duration.TotalMilliseconds)
            ' Only the first embedded picture is used. It is decoded and saved again as a JPEG
            ' under a new GUID name in TempFolder.
            If fileTag.Tag.Pictures.Length > 0 Then
                Dim attacedPic As Object

                Try
                    attacedPic = fileTag.Tag.Pictures(0)
                    If TypeOf (attacedPic) Is TagLib.Picture Then
                        Dim mp4Pic As TagLib.Picture = attacedPic
                        Dim savePath = Welmero.CoreFoundation.Folder.TempFolder + Guid.NewGuid.ToString("D") + ".jpg"
                        Dim mstream = New IO.MemoryStream(mp4Pic.Data.Data)
                        Dim i As System.Drawing.Image = System.Drawing.Image.FromStream(mstream)
                        i.Save(savePath, System.Drawing.Imaging.ImageFormat.Jpeg)
                        i.Dispose()
                        mstream.Dispose()
                        retTracks.ArtworkFile = savePath
                    ElseIf TypeOf (attacedPic) Is TagLib.Id3v2.AttachedPictureFrame Then
                        ' mp3 
                        Dim mp3Pic As TagLib.Id3v2.AttachedPictureFrame = attacedPic
                        Dim savePath = Welmero.CoreFoundation.Folder.TempFolder + Guid.NewGuid().ToString("D") + ".jpg"
                        Dim mstream = New IO.MemoryStream(mp3Pic.Data.Data)
                        Dim i As System.Drawing.Image = System.Drawing.Image.FromStream(mstream)
                        i.Save(savePath, System.Drawing.Imaging.ImageFormat.Jpeg)
                        i.Dispose()
                        mstream.Dispose()
                        retTracks.ArtworkFile = savePath
                    End If

                Catch ex As Exception
                End Try
            End If
        Catch ex As Exception
        Finally
            ' Runs whether or not TagLib could read the file. A failed read leaves Length at 0,
            ' which sends even non-video files into SetMediaInfo's conversion path. An exception
            ' thrown here is not caught by this Try.
            SetMediaInfo(retTracks)
        End Try

        ' The file-name fallback is applied after conversion, so SetMediaInfo never sees this
        ' title.
        If String.IsNullOrEmpty(retTracks.Title) Then
            retTracks.Title = Path.GetFileNameWithoutExtension(filename)
        End If

        Return retTracks

    End Function

    ''' <summary>
    ''' Builds a minimal track without reading tags or converting: zero length, not video, titled
    ''' from the file name when it has no title.
    ''' </summary>
    Private Function getTitle(ByVal filename As String) As SharePodLib.NewTrack
        Dim retTracks As New SharePodLib.NewTrack
        retTracks.FilePath = filename
        retTracks.Length = 0
        retTracks.IsVideo = False

        If String.IsNullOrEmpty(retTracks.Title) Then
            retTracks.Title = Path.GetFileNameWithoutExtension(filename)
        End If
        Return retTracks
    End Function

End Class
End Namespace
