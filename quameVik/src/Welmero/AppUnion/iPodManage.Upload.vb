' Pushes pending library changes to a connected device: it deletes queued tracks, uploads queued
' extra files and new tracks over AFC, and on devices reporting VersionNumber 500 or more it
' registers each media asset with the device's sync service. _Upload wraps the device work in
' StartSync and EndSync and adds up byte totals in the shared fields before any copy starts. While
' each track is copied, uploadTrack and uploadper hold the current track and its fractional
' progress for the transfer callback. Failed copies are gathered so the partial phone files can be
' deleted and the PC names shown through _AppendText.
Imports System.IO
Imports SharePodLib
Imports SharePodLib.Parsers
Imports SharePodLib.Parsers.iTunesDB
Imports Welmero.Tools
Imports Welmero.Device
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class iPodManage
    Inherits tbBaseGuiForm

#Region "字段"
    ''' <summary>同步对象设备</summary>


    ''' <summary>是否同步中止</summary>
    Private IsCancel As Boolean
    ''' <summary>错误消息类型</summary>
    Private MsgType As ErrorType
    Private good As Boolean
    ''' <summary>
    ''' _uploadtrackbyte sums only the new tracks; _uploadbyte adds the queued extra files on top of
    ''' that; all three are reset to zero at the start of each run that has work.
    ''' </summary>
    Private _uploadbyte, _uploadtmpbyte, _uploadtrackbyte As Long
    ''' <summary>
    ''' Set before each track copy: the track being sent and its 1-based position divided by the
    ''' track count.
    ''' </summary>
    Private uploadTrack As Track
    Private uploadper As Double
#End Region

#Region "同步 & _Upload"
    ''' <summary>同步上传新加入的文件</summary>
    Private Function _Upload() As Boolean
        Dim listBad As List(Of String)
        Dim badPhoneFiles As List(Of String)
        Dim addTracks As List(Of Track)
        Dim addpcs As String
        Dim startTime As DateTime
        Dim waitSpan As TimeSpan
        Dim assetKind As AssetType
        Dim phonePath As String
        Dim op As Integer

        ' The result stays False unless the CheckDB step finds no cancel and no failed track.
        _Upload = False
        MsgType = ErrorType.None
        ' The matching EndSync runs after the mIPod queues are cleared.
        mDevice.StartSync() '一定要成对写
        addpcs = mDevice.FormatToMobilePath(mDevice.iPath.Books)
        ' The book folders are created in advance so that book copies have a target directory.
        If Not mDevice.Exists(mIPod.MobileAfcHandle, addpcs) Then mDevice.CreateDirectory(mIPod.MobileAfcHandle, addpcs)
        If Not mDevice.Exists(mIPod.MobileAfcHandle, mDevice.iPath.BooksPurchasesFolder) Then mDevice.CreateDirectory(mIPod.MobileAfcHandle, mDevice.iPath.BooksPurchasesFolder)

        '删除Books或AirLock下文件
        For Each dt As Track In mIPod.DelTracks
            ' A book path without an extension is treated as a folder and deleted whole; every
            ' other queued track is deleted as a single file.
            If dt.MediaType = MediaType.Books AndAlso (Path.GetExtension(dt.FilePath) & "").ToLower() = "" Then
                mDevice.DeleteFolder(dt.FilePath)
            Else
                mDevice.DeleteFile(mIPod.MobileAfcHandle, dt.FilePath)
            End If
        Next

        addTracks = mIPod.AddTracks
        ' With nothing to add or upload, this returns False before any counting or copying; the
        ' deletions above have already been issued.
        If addTracks.Count = 0 AndAlso mIPod.DicUploadFiles.Count = 0 Then
            Return _Upload
        End If
        IsCancel = False
        good = True
        _uploadbyte = 0 : _uploadtmpbyte = 0
        _uploadtrackbyte = 0
        listBad = New List(Of String)
        badPhoneFiles = New List(Of String)

        Try
            For Each epubTrack As Track In addTracks
                ' An extensionless book is unzipped into the temp folder under its archive's file
                ' name, and FilePathOnPC is pointed at that folder so the size count and the copy
                ' both use it.
                If epubTrack.MediaType = MediaType.Books AndAlso (Path.GetExtension(epubTrack.FilePath) & "").ToLower() = "" Then
                    Dim unzipPath As String = Path.Combine(mIPod.TempFolder, Path.GetFileName(epubTrack.FilePathOnPC))
                    Utility.unzip(epubTrack.FilePathOnPC, unzipPath)
                    epubTrack.FilePathOnPC = unzipPath
                End If
            Next

            For Each sizeTrack As Track In addTracks
                If File.Exists(sizeTrack.FilePathOnPC) Then
                    ' A plain file counts its length, otherwise the path is sized as a folder; for
                    ' example a 4 MB file plus a 10 MB unpacked book gives 14 MB.
                    _uploadtrackbyte += New FileInfo(sizeTrack.FilePathOnPC).Length
                Else
                    _uploadtrackbyte += Me.GetLocalFolderByteSize(sizeTrack.FilePathOnPC)
                End If
                ' A cancel during counting jumps straight to CheckDB, so nothing is copied.
                If IsCancel Then GoTo CheckDB
            Next
            _uploadbyte += _uploadtrackbyte

            For Each item As KeyValuePair(Of String, String) In mIPod.DicUploadFiles
                If File.Exists(item.Value) Then
                    _uploadbyte += New FileInfo(item.Value).Length
                Else
                    _uploadbyte += Me.GetLocalFolderByteSize(item.Value)
                End If
                If IsCancel Then GoTo CheckDB
            Next
        Catch ex As Exception
        End Try

        Try
            For Each item As KeyValuePair(Of String, String) In mIPod.DicUploadFiles
                ' Each entry maps a phone path (key) to a PC path (value); these extra files go
                ' before any track, and CheckDB looks up the database entry by its phone path
                ' again.
                mDevice.CopyToPhoneByAFC(item.Value, item.Key, AddressOf UploadFile_DataTransfer, Nothing, IsCancel, MsgType)
                If IsCancel Then Exit For
            Next

            ' Before any artwork or track is copied there, the three Airlock folders are checked.
            If mDevice.VersionNumber >= 500 Then
                mDevice.CheckFolder(mDevice.iPath.AirlockMedia, mIPod.MobileAfcHandle)
                mDevice.CheckFolder(mDevice.iPath.AirlockRingtone, mIPod.MobileAfcHandle)
                mDevice.CheckFolder(mDevice.iPath.AirlockMediaArtwork, mIPod.MobileAfcHandle)
            End If

            If mDevice.VersionNumber >= 500 Then
                For Each modTrack As Track In mIPod.ModTracks
                    ' Books and PDF books get neither artwork nor asset registration.
                    If mDevice.VersionNumber >= 500 AndAlso Not (modTrack.MediaType = MediaType.Books OrElse modTrack.MediaType = MediaType.PDFBooks) Then
                        If modTrack.ArworkOnPC.Length > 0 Then
                            mDevice.CopyToPhoneByAFC(modTrack.ArworkOnPC, modTrack.ArworkOnAirlock, Nothing, Nothing, IsCancel, MsgType)
                            modTrack.ArworkOnPC = String.Empty
                            ' At VersionNumber 510 or more, the modified track's media file is
                            ' sent again too, but only when it exists on the PC.
                            If mDevice.VersionNumber >= 510 Then
                                If File.Exists(modTrack.FilePathOnPC) Then
                                    mDevice.CopyToPhoneByAFC(modTrack.FilePathOnPC, modTrack.FilePath)
                                End If
                            End If
                        End If

                        assetKind = AssetType.Media
                        If modTrack.MediaType = MediaType.Ringtone Then
                            assetKind = AssetType.Ringtone
                        ElseIf modTrack.MediaType = MediaType.VoiceMemo Then
                            assetKind = AssetType.VoiceMemo
                        End If
                        ' The asset is registered under its database id, with the phone path split
                        ' into its '/' segments.
                        mDevice.AddSyncAsset(modTrack.DBId.ToString(), assetKind, modTrack.FilePath.Split("/"c))
                        startTime = Now
                        ' This polls every 0.05 s for up to about 3 s (roughly 60 checks) until
                        ' the artwork appears, then pauses a further 0.1 s; a file that never
                        ' appears just ends the wait at the timeout.
                        Do
                            Utility.WaitSeconds(0.05)
                            If mDevice.Exists(mIPod.MobileAfcHandle, modTrack.ArworkOnAirlock) Then Exit Do
                            waitSpan = New TimeSpan(Now.Ticks - startTime.Ticks)
                        Loop While waitSpan.TotalSeconds < 3
                        Utility.WaitSeconds(0.1)
                    End If
                    If IsCancel Then Exit For
                Next
            End If

            op = 0
            For Each addTrack As Track In addTracks
                phonePath = String.Empty
                op += 1
                uploadTrack = addTrack
                ' Example: with three tracks, the second gives 2 / 3 ≈ 0.667, since VB's / yields
                ' a Double.
                uploadper = op / addTracks.Count
                ' Books always go to FilePath; other media use the Airlock path at VersionNumber
                ' 500 or more.
                If mDevice.VersionNumber >= 500 Then
                    If addTrack.MediaType = MediaType.Books OrElse addTrack.MediaType = MediaType.PDFBooks Then
                        phonePath = addTrack.FilePath
                    Else
                        phonePath = addTrack.FilePathOnAirlock
                    End If
                Else
                    phonePath = addTrack.FilePath
                End If

                ' A failed copy records both its PC and phone paths; only a lack of space stops
                ' the remaining tracks, and other failures move on to the next track.
                If Not mDevice.CopyToPhoneByAFC(addTrack.FilePathOnPC, phonePath, AddressOf UploadTrack_DataTransfer, Nothing, IsCancel, MsgType) Then
                    listBad.Add(addTrack.FilePathOnPC)
                    badPhoneFiles.Add(addTrack.FilePath)
                    If MsgType = ErrorType.UnEnoughSpace Then Exit For
                End If

                If mDevice.VersionNumber >= 500 Then
                    If Not (addTrack.MediaType = MediaType.Books OrElse addTrack.MediaType = MediaType.PDFBooks) Then
                        If addTrack.ArworkOnPC.Length > 0 Then
                            mDevice.CopyToPhoneByAFC(addTrack.ArworkOnPC, addTrack.ArworkOnAirlock, Nothing, Nothing, IsCancel, MsgType)
                            addTrack.ArworkOnPC = String.Empty
                        End If

                        assetKind = AssetType.Media
                        If addTrack.MediaType = MediaType.Ringtone Then
                            assetKind = AssetType.Ringtone
                        ElseIf addTrack.MediaType = MediaType.VoiceMemo Then
                            assetKind = AssetType.VoiceMemo
                        Else
                            assetKind = AssetType.Media
                        End If
                        mDevice.AddSyncAsset(addTrack.DBId.ToString(), assetKind, addTrack.FilePath.Split("/"c))
                        startTime = Now
                        Do
                            Utility.WaitSeconds(0.05)
                            ' For new tracks the wait watches the track's FilePath, not the
                            ' artwork.
                            If mDevice.Exists(mIPod.MobileAfcHandle, addTrack.FilePath) Then Exit Do
                            waitSpan = New TimeSpan(Now.Ticks - startTime.Ticks)
                        Loop While waitSpan.TotalSeconds < 3
                        Utility.WaitSeconds(0.1)
                    End If
                End If
                If IsCancel Then Exit For
            Next

            ' The asset session is closed only after every track has been handled.
            If mDevice.VersionNumber >= 500 Then
                mDevice.FinishSyncAssets()
                mDevice.SendSyncFinished(False)
            End If
        Catch ex As Exception
            If ex.GetType().Name = "" Then
                MessageBox.Show(ex.Message, Language.GetString(""), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End Try

CheckDB:
        ' Only a run with no cancel and no failure copies the queued database file again as the
        ' last write and returns True.
        If Not IsCancel AndAlso listBad.Count = 0 Then
            If mIPod.DicUploadFiles.ContainsKey(mIPod.ITunesDB.DatabasePathOnPhone) Then
                mDevice.CopyToPhoneByAFC(mIPod.DicUploadFiles(mIPod.ITunesDB.DatabasePathOnPhone), mIPod.ITunesDB.DatabasePathOnPhone, Nothing, Nothing, IsCancel, MsgType)
            End If
            Me.SetForm(Language.GetString("apps-UpdateDB"))
            _Upload = True
        End If

        ' If a failed PC path equals the database's phone path, the database is restored from its
        ' PC copy.
        If listBad.Count > 0 AndAlso listBad.Contains(mIPod.ITunesDB.DatabasePathOnPhone) Then
            mDevice.CopyToPhoneByAFC(mIPod.ITunesDB.DatabasePathOnPC, mIPod.ITunesDB.DatabasePathOnPhone, Nothing, Nothing, IsCancel, MsgType)
        End If
        ' The queues are emptied before EndSync, whether or not any copy failed.
        mIPod.Clear()
        mDevice.EndSync() '一定要成对写
        ' Partial phone files are removed only while the device is still connected; then the PC
        ' names and any low-space note are shown.
        If listBad.Count > 0 AndAlso mDevice.IsConnected Then '传送错误
            For Each bdname As String In badPhoneFiles
                If mDevice.ExistsByAFC(bdname) Then
                    mDevice.DeleteByAFC(bdname)
                End If
            Next
            Me._AppendText(Language.GetString("apps-ImportDB") & Language.GetString(""), listBad, CStr(IIf(MsgType = ErrorType.UnEnoughSpace, Language.GetString("SpaceUnEnough"), "")))
        End If
        Return _Upload
    End Function

#End Region

#Region "附加文本"
    ''' <summary>提示附加文本信息</summary>
    Private Sub _AppendText(ByVal txt As String, ByRef badPhoneFiles As List(Of String), Optional ByVal addTxt As String = "")
        ' _AppendText lists at most three file names; with five failures, it appends the third
        ' name, sees more remaining and stops.
        Dim msg As String
        Dim c As Integer
        msg = String.Empty
        c = 0
        For Each strPath As String In badPhoneFiles
            c += 1
            msg &= "  " & Path.GetFileName(strPath)
            If c > 2 Then
                If badPhoneFiles.Count > c Then
                    msg &= ""
                    Exit For
                End If
            End If
        Next
        ' The extra note, such as the low-space text, is added only when it is not empty.
        If addTxt.Length > 0 Then
            msg = msg & "" & addTxt
        End If
        MessageBox.Show(txt & msg, Language.GetString("common-alter"), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

#End Region

End Class

End Namespace
