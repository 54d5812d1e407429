' Works out which media type the selected device tree node stands for, builds a caption for it,
' checks that the device can be written to, turns a local audio file's tags into a NewTrack, and
' fills the detail grid with tracks. Shared form state links these steps: mMediaType picks the
' caption and the extra grid handling, mIPod and mDevice supply the device data, and tvwDevice's
' selected node both picks the type and gets the row count written back. LoadTracks must run
' between BeginFillGrid and EndFillGrid with grid layout suspended.
Imports Welmero.Device
Imports SharePodLib
Imports System.IO
Imports Welmero.CoreFoundation
Imports Welmero.Components
Namespace Welmero.AppUnion
Partial Public Class iPodManage
    Inherits Welmero.Components.tbBaseGuiForm
    Private bln As Boolean
    ''' <summary>
    ''' Tests the selected node's name against each branch in order, and the first match wins. Some
    ''' branches also record a function mapping and others do not. SelectedNode must not be Nothing.
    ''' </summary>
    Private Function GetSelectedMediaType() As Parsers.iTunesDB.MediaType
        Dim nodeName As String = Me.tvwDevice.SelectedNode.Name
        ' If no branch matches, this -1 is what the function returns.
        Dim selectedType As Parsers.iTunesDB.MediaType = -1
        If nodeName.StartsWith("") Then
            selectedType = SharePodLib.Parsers.iTunesDB.MediaType.Ringtone
            FunctionMapping.GetInstanse().AddFunctionMapping(FunctionKey.iPodRingtone)
        ElseIf nodeName = "books-node" Then
            selectedType = SharePodLib.Parsers.iTunesDB.MediaType.PDFBook
            FunctionMapping.GetInstanse().AddFunctionMapping(FunctionKey.iPodBook)
        ElseIf nodeName.StartsWith("") Then
            selectedType = SharePodLib.Parsers.iTunesDB.MediaType.Video
            FunctionMapping.GetInstanse().AddFunctionMapping(FunctionKey.iPodVideo)
        ElseIf nodeName = "" Then
            selectedType = SharePodLib.Parsers.iTunesDB.MediaType.MusicVideo
            FunctionMapping.GetInstanse().AddFunctionMapping(FunctionKey.iPodVideo)
        ElseIf nodeName.StartsWith("") Then
            ' This branch sets the raw value 8 and records no function mapping.
            selectedType = 8
        ElseIf nodeName.StartsWith("") Then
            selectedType = SharePodLib.Parsers.iTunesDB.MediaType.Audio
            FunctionMapping.GetInstanse().AddFunctionMapping(FunctionKey.iPodMusic)
        ElseIf nodeName.StartsWith("") Then
            selectedType = SharePodLib.Parsers.iTunesDB.MediaType.Podcast
        ElseIf nodeName.StartsWith("") Then
            selectedType = SharePodLib.Parsers.iTunesDB.MediaType.iTunesUVideo
        ElseIf nodeName = "" Then
            selectedType = SharePodLib.Parsers.iTunesDB.MediaType.TVShow
        ElseIf nodeName.StartsWith("") Then
            selectedType = SharePodLib.Parsers.iTunesDB.MediaType.VoiceMemo
        ElseIf nodeName.StartsWith("") Then
            selectedType = -2
        End If
        Return selectedType
    End Function
    ''' <summary>
    ''' Builds the caption for sMType. Audio and -2 share one caption; any value not listed here,
    ''' including -1, leaves caption at its initial value.
    ''' </summary>
    Private Function GetMediaTypeText() As String
        Dim caption As String = ""
        Select Case mMediaType
            Case Parsers.iTunesDB.MediaType.Audio, -2
                caption = String.Format("", Language.GetString(""))
            Case Parsers.iTunesDB.MediaType.Video
                caption = String.Format("", Language.GetString(""))
            Case 32
                caption = String.Format("", Language.GetString(""))
            Case 4194304
                caption = String.Format("", Language.GetString(""))
            Case 16384
                caption = String.Format("", Language.GetString(""))
            Case 8
                caption = String.Format("", Language.GetString(""))
            Case 4
                caption = String.Format("", "")
            Case 2097154
                caption = String.Format("", "")
            Case 64
                caption = String.Format("", Language.GetString(""))
            Case 1048577
                caption = String.Format("", Language.GetString(""))
        End Select
        Return caption
    End Function
    ''' <summary>
    ''' On False, shows an error and opens an explorer window, so callers should stop the write they
    ''' were about to make.
    ''' </summary>
    Private Function CheckWritable() As Boolean
        If Not mIPod.IsWritable Then
            MessageBox.Show(Language.GetString(""), Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Common.OpenExplorer("")
            Return False
        Else
            Return True
        End If
    End Function
    ''' <summary>
    ''' Any exception while reading tags is swallowed, so a partly filled or empty track can be
    ''' returned. The Finally block disposes the reader on both paths.
    ''' </summary>
    Private Function CreateNewTrack(filePath As String) As NewTrack
        Dim track As New NewTrack
        Dim Mp3 As Mp3Info = Nothing
        Try
            Mp3 = New Mp3Info(filePath, True)
            track.FilePath = Mp3.FilePath
            track.Title = Mp3.Title
            track.Album = Mp3.Album
            track.Artist = Mp3.Artist
            track.AlbumArtist = Mp3.AlbumArtist
            track.Composer = Mp3.Composer
            ' Val reads only the leading number, so "3/12" gives 3 and non-numeric text gives 0.
            track.Year = Val(Mp3.Year)
            track.Genre = Mp3.Genre
            ' The duration is scaled by 1000, so 215 becomes 215000.
            track.Length = Mp3.Duration * 1000
            track.TrackNumber = Val(Mp3.TrackNumber)
            track.AlbumTrackCount = Val(Mp3.TrackCount)
            track.DiscNumber = Val(Mp3.DiskNumber)
            track.TotalDiscCount = Val(Mp3.DiskCount)
            track.Comments = Mp3.Comment
            ' This is integer division, so 320000 becomes 320 and 128500 becomes 128.
            track.Bitrate = Mp3.BitRate \ 1000
            track.SampleRate = Mp3.Sampling
            track.IsVideo = False
            track.HasLyrics = Mp3.HasLyrics
            ' With no title tag, the file name is used, so "song.mp3" gives "song".
            If String.IsNullOrEmpty(track.Title) Then
                track.Title = IO.Path.GetFileNameWithoutExtension(Mp3.FilePath)
            End If
            If Not Mp3.AlbumImage Is Nothing AndAlso Mp3.AlbumImage.Count > 0 Then
                ' Only the first embedded picture is saved, as a JPEG with a GUID name in the temp
                ' folder. The file stays there and its path goes to ArtworkFile.
                Dim pt As String = Folder.TempFolder & Guid.NewGuid.ToString("") & ".jpg"
                Dim tKvp As KeyValuePair(Of String, Image) = Mp3.AlbumImage.Pictures(0)
                tKvp.Value.Save(pt, Imaging.ImageFormat.Jpeg)
                track.ArtworkFile = pt
            End If
        Catch ex As Exception
        Finally
            If Mp3 IsNot Nothing Then Mp3.Dispose()
        End Try
        Return track
    End Function
    Private Sub LoadTracks(tracks As Object)
        Me.dgvDetail.SuspendLayout()
        BeginFillGrid()
        ' The close box is hidden only when mMediaType is 4194304 and bln is False.
        Me.ControlBox = bln OrElse mMediaType <> 4194304
        dgvDetail.Rows.Clear()
        For Each se As Parsers.iTunesDB.Track In tracks
            ' Zero lengths, sizes, years and play counts show as blank cells. The row Tag keeps
            ' the Track so later actions can get it back from the row.
            Dim k As Integer = dgvDetail.Rows.Add(se.IsExist, se.Title, IIf(se.Length.Seconds > 0, Common.FormatTime(se.Length.Seconds), ""), IIf(se.FileSize.ByteCount > 0, Utility.FormatFileSize(se.FileSize.ByteCount), ""), se.Artist, se.Album, se.HasArtwork, IIf(se.HasLyrics, LyricsState.Label, LyricsState.Null), se.Genre, IIf(se.Year > 0, se.Year, ""), "", IIf(se.PlayCount > 0, se.PlayCount, ""), "")
            dgvDetail.Rows(k).Tag = se
        Next
        ' The node shows a blank count rather than 0 when there are no rows.
        tvwDevice.SelectedNode.NodeCountNumber = IIf(dgvDetail.Rows.Count > 0, dgvDetail.Rows.Count, "")

        ' For this type, tracks from BookPlist are also listed if no track in tracks has the same
        ' FilePath and the file is still on the device. The match is a nested scan, so cost grows
        ' with both list sizes.
        If mMediaType = 4194304 Then
            For Each trk In mIPod.BookPlist.Tracks
                Dim exTrack As Boolean = False
                For Each dvt As Parsers.iTunesDB.Track In tracks
                    If dvt.FilePath = trk.FilePath Then
                        exTrack = True
                        Exit For
                    End If
                Next
                If exTrack = False Then
                    If mDevice.Exists(mIPod.MobileAfcHandle, trk.FilePath) Then
                        Dim rowIndex As Integer = dgvDetail.Rows.Add(trk.IsExist, trk.Title, IIf(trk.Length.Seconds > 0, Common.FormatTime(trk.Length.Seconds), ""), IIf(trk.FileSize.ByteCount > 0, Utility.FormatFileSize(trk.FileSize.ByteCount), ""), trk.Artist, trk.Album, trk.HasArtwork, IIf(trk.HasLyrics, LyricsState.Label, LyricsState.Null), trk.Genre, IIf(trk.Year > 0, trk.Year, ""), "", IIf(trk.PlayCount > 0, trk.PlayCount, ""), "")
                        dgvDetail.Rows(rowIndex).Tag = trk
                    End If
                End If
            Next
            ' Val of a blank count gives 0, and the node text is rewritten only when the row total
            ' has changed.
            Dim old As Integer = Val(CType(Me.tvwDevice.SelectedNode, tbTreeNode).NodeCountNumber)
            If dgvDetail.Rows.Count <> old Then
                tvwDevice.SelectedNode.NodeCountNumber = CStr(dgvDetail.Rows.Count)
            End If
        End If
        Me.dgvDetail.ResumeLayout()
        EndFillGrid()
    End Sub
End Class
End Namespace
