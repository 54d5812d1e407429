' Copies selected tracks from the device to a local folder and probes video tracks before import,
' converting them to .3g2 when required. DownLoadToPC first sums the sizes of all selected items,
' then downloads each one, resolving name clashes through a dialog and packing book folders into a
' single file. It then reports the outcome and opens the first saved file in Explorer.
' DoInfoUpdate fills a track's metadata and thumbnail from a probe of the source file and, when
' conversion is needed, runs a MediaMasterTask whose events go to ConvertBegin, ConvertProgress
' and ConvertEnd. mCancel is shared by the download loop and the conversion progress handler.
Option Strict Off
Option Explicit On
Imports System.Security.Permissions
Imports System.IO
Imports System.Data
Imports SharePodLib
Imports SharePodLib.Parsers
Imports Welmero.Device

Namespace quameVik
Partial Public Class frmMediaBase
    Inherits frmDeviceBase

#Region " Method "

    ''' <summary>
    ''' When True, the next existing .3g2 output triggers a Yes/No prompt; DoInfoUpdate clears it on
    ''' that first prompt, so later tracks in the batch reuse the stored answer.
    ''' </summary>
    Private mCanShowStgMsgBox As Boolean
    ''' <summary>
    ''' Answer kept from the existing-output prompt: True means delete the old .3g2 and convert
    ''' again, False means reuse it.
    ''' </summary>
    Private mblnNeedConvert As Boolean

    ''' <summary>
    ''' 从设备导出到电脑
    ''' </summary>
    Public Sub DownLoadToPC(ByVal strSaveFolder As String, ByRef listTrack As System.Collections.Generic.List(Of iTunesDB.Track))
        ' The flags and counters are reset before the window is locked, so state left from an
        ' earlier transfer cannot end this one early.
        mCancel = False

        mTotalSize = 0
        mTranslateSize = 0
        SetTotalProgress("", 0, mTotalSize, ProgressAction.Prepair)
        UpdateButtonStatus(False)
        LockWindow(True)
        SetWorking(True)
        SetPanel(True)

        Dim listNoDown As New System.Collections.Generic.List(Of String)
        Try
            ' First pass only sums sizes so the total progress has a denominator; directories are
            ' measured recursively, and items with no file info add nothing.
            For Each aTrack As iTunesDB.Track In listTrack '计算总文件大小
                Dim itemPath As Object = GetPhoneFilePath(aTrack)
                Dim aPhoneFileInfo As iPhoneFileInfo = Nothing
                If mDevice.IsDirectoryByAFC(itemPath, aPhoneFileInfo) = True Then '其是目录
                    mTotalSize += GetDirectorySize(itemPath)
                ElseIf aPhoneFileInfo IsNot Nothing Then
                    mTotalSize += aPhoneFileInfo.FileSize
                End If
                ' Cancelling during sizing jumps straight to the completion block, so no file is
                ' downloaded.
                If mCancel = True Then GoTo kk1
            Next

            Dim dontShowMessage As Boolean = False
            Dim aFileOperate As FileOperate = FileOperate.None
            Dim LocalPath As String = "" '生成保存到本地的路径
            For Each aTrack As iTunesDB.Track In listTrack
                Dim FilePath As String = aTrack.FilePath
                LocalPath = ""
                ' A single track that already has a local path is saved back to that exact path,
                ' and it is not passed through ReplaceWinIllegalPath.
                If listTrack.Count = 1 AndAlso aTrack.FilePathOnPC.Length > 0 Then
                    LocalPath = aTrack.FilePathOnPC
                Else
                    Select Case aTrack.MediaType
                        Case iTunesDB.MediaType.Audio, iTunesDB.MediaType.Podcasts, iTunesDB.MediaType.iTunesUVideo, iTunesDB.MediaType.Audiobook
                            If aTrack.Artist.Length > 0 Then
                                ' For example, artist "A" with a second title "B" and a device
                                ' file ending ".m4a" gives "A,B.m4a" in the save folder.
                                LocalPath = Path.Combine(strSaveFolder, String.Format("{0},{1}{2}", aTrack.Artist, GetSecondTitle(aTrack), Path.GetExtension(aTrack.FilePath)))
                            Else
                                LocalPath = Path.Combine(strSaveFolder, String.Format("{0}{1}", aTrack.Title, Path.GetExtension(aTrack.FilePath)))
                            End If
                        Case iTunesDB.MediaType.Book
                            ' No extension is added here because a book is downloaded as a folder
                            ' and packed into a file later.
                            LocalPath = Path.Combine(strSaveFolder, String.Format("{0}", aTrack.Title))
                        Case Else
                            LocalPath = Path.Combine(strSaveFolder, String.Format("{0} - {1}", GetSecondTitle(aTrack), System.IO.Path.GetExtension(GetPhoneFilePath(aTrack))))
                    End Select
                    LocalPath = Welmero.CoreFoundation.Common.ReplaceWinIllegalPath(LocalPath)
                End If

                '如果该文件已存在的话
                If System.IO.File.Exists(LocalPath) AndAlso listTrack.Count > 1 Then
                    If mMessageForm Is Nothing Then
                        mMessageForm = New frmFileExist(mApplication)
                    End If
                    ' Once the user ticks the don't-ask option, the last chosen operation is
                    ' applied silently to every later clash in this batch.
                    If dontShowMessage = False Then '如果之前没有显示过
                        mMessageForm.Path = LocalPath
                        mMessageForm.ShowDialog()
                        dontShowMessage = mMessageForm.UnPrompt
                        aFileOperate = mMessageForm.Operate
                    End If
                    If aFileOperate = FileOperate.Cancel Then
                        mCancel = True
                        Exit For
                    ElseIf aFileOperate = FileOperate.Skip Then
                        Continue For
                    ElseIf aFileOperate = FileOperate.CopyNew Then
                        ' CopyNew keeps the existing file and downloads under a new, non-clashing
                        ' name; Overwrite and any other choice fall through with the same path.
                        LocalPath = GetNoDuplicationFileName(LocalPath)
                    End If
                End If

                ' FilePathOnPC is only updated on success; failures are collected by device path
                ' for the summary.
                If mDevice.DownFromPhoneByAFC(FilePath, LocalPath, AddressOf ProcessTransferNotificationEventHandler, Nothing, mCancel) = True Then '下载文件
                    aTrack.FilePathOnPC = LocalPath
                    If aTrack.MediaType = iTunesDB.MediaType.Book Then '此类型在设备上是一个目录，需要打包成一个文件
                        Dim infoFileExt As String = System.IO.Path.GetExtension(aTrack.FilePath)
                        ' For example, a book whose device path ends in ".epub" and is saved to
                        ' folder "X\Guide" is packed into "X\Guide.epub" and the folder is then
                        ' removed.
                        Dim SourcefileName As String = LocalPath & infoFileExt
                        Try
                            Welmero.CoreFoundation.Utility.PackFiles(SourcefileName, LocalPath)
                            System.IO.Directory.Delete(LocalPath, True)
                            ' If packing or deleting throws, the error is swallowed and
                            ' FilePathOnPC keeps pointing at the downloaded folder.
                            aTrack.FilePathOnPC = SourcefileName
                        Catch ex As Exception
                        End Try
                    End If
                Else
                    listNoDown.Add(FilePath)
                End If

                ' This check follows each download, so a cancel set during a transfer stops the
                ' loop before the next track.
                If mCancel = True Then
                    Exit For
                End If
            Next
        Catch ex As Exception
        End Try
' Reached both by normal completion and by the jump from a cancelled sizing pass.
kk1:
        mCanEnabled = True
        ' The final progress call reports the transferred amount against the summed total.
        SetTotalProgress("", mTranslateSize, mTotalSize, ProgressAction.Completed)
        If mCancel = False AndAlso listNoDown.Count = 0 Then
            ShowMessageInfo(Language.GetString("STR_DOWNLOAD_RES_FAIL"))
        End If
        mtrShowInfo.Start()
        If mCancel = False AndAlso listNoDown.Count > 0 Then
            ShowNotDoneInfo(Language.GetString("STR_DOWNLOAD_RES_FAILED") & Language.GetString("STR_DOWNLOAD_RES_LIST"), listNoDown)
        End If
        ' After a cancel, the summary and Explorer steps are skipped.
        If mCancel = True Then Exit Sub

        ' Only the first track with a local path is shown; this can be a track saved by an earlier
        ' run, because FilePathOnPC is not cleared here.
        For Each aTrack As iTunesDB.Track In listTrack
            If aTrack.FilePathOnPC.Length > 0 Then
                Welmero.CoreFoundation.Common.OpenExplorer(aTrack.FilePathOnPC)
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds the list text from file names only, not full paths.
    ''' </summary>
    Private Sub ShowNotDoneInfo(ByVal strMessage As String, ByRef listFile As System.Collections.Generic.List(Of String), Optional ByVal strAppend As String = "")
        Dim strFiles As String = String.Empty
        Dim intCount As Integer = 0
        For Each strFile As String In listFile
            intCount += 1
            strFiles = String.Concat(strFiles, "STR_WIN_ENDL", System.IO.Path.GetFileName(strFile))
            ' At most three names are listed. With five files the loop stops at the third and adds
            ' the continuation marker, but with exactly three files all three are shown and no
            ' marker is added.
            If intCount > 2 AndAlso listFile.Count > intCount Then
                strFiles &= "STR_ETC"
                Exit For
            End If
        Next
        If strAppend.Length > 0 Then strFiles = String.Concat(strFiles, "STR_WIN_ENDL", strAppend)
        ' The message box is owned by this form when it has no parent, otherwise by the
        ' application window.
        tbMessageBox.Show(IIf(Me.Parent Is Nothing, Me, mApplication), strMessage & strFiles, Language.GetString("STR_INFORMATION"), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Raised by the MediaMasterTask created in DoInfoUpdate; it resets mCancel so a cancel left
    ''' from earlier work does not abort the new conversion.
    ''' </summary>
    Public Sub ConvertBegin(ByVal sender As System.Object, ByVal e As Welmero.CoreFoundation.ConvertProgressArgs)
        LockWindow(True)
        SetWorking(True)
        SetPanel(True)
        ShowMessageInfo(Language.GetString("STR_PREPAIR"))
        mCancel = False
    End Sub

    Public Sub ConvertEnd(ByVal sender As System.Object, ByVal e As Welmero.CoreFoundation.ConvertProgressArgs)
        LockWindow(False)
        SetWorking(False)
    End Sub

    ''' <summary>
    ''' The sender is implicitly cast to MediaMasterTask, which relies on Option Strict Off and on
    ''' this handler being attached only to such tasks.
    ''' </summary>
    Public Sub ConvertProgress(ByVal sender As System.Object, ByVal e As Welmero.CoreFoundation.ConvertProgressArgs)

        Dim aMediaMasterTask As Welmero.CoreFoundation.MediaMasterTask = sender
        Dim fileName As String = System.IO.Path.GetFileName(aMediaMasterTask.OutputFile)
        '获取文件扩展名
        Select Case LCase(System.IO.Path.GetExtension(aMediaMasterTask.OutputFile))
            ' Outputs ending in .3g2, matched without regard to case, show their progress in this
            ' form's current-file label; other outputs use the shared media info label.
            Case ".3g2"
                lblCurrentFile.Text = String.Format(Language.GetString("STR_PROCESSING"), fileName)
            Case Else
                ShareMediaInfo.SetLabelText(String.Format(Language.GetString("STR_PROCESS_TRANSCODING"), fileName))
        End Select
        ' The value is assigned directly, so the task must report values within the progress bar's
        ' Minimum to Maximum range, or the assignment throws.
        pgbProgress.Value = e.ProgressValue
        ' A cancel request made through mCancel reaches the running task only on its next progress
        ' event.
        If mCancel = True Then
            aMediaMasterTask.Cancel = True
        End If
    End Sub

    '获取视频信息
    Private Sub DoInfoUpdate(ByVal aNewTrack As NewTrack)
        Dim aVideoInfo As Welmero.CoreFoundation.VideoInfo
        Dim VideoInfo As Welmero.CoreFoundation.VideoInfo
        Dim MediaFile As String '输入文件
        Dim MediaFileConverted As String '输出文件
        Dim ImgFile As String
        Dim blnConvert As Boolean
        Dim info As String
        Dim aMediaMasterTask As Welmero.CoreFoundation.MediaMasterTask

        ' Video types are always probed; other types are probed only when their length is still
        ' zero, so the probe can supply a duration.
        Select Case aNewTrack.MediaType
            Case iTunesDB.MediaType.Video, iTunesDB.MediaType.iTunesUVideo, iTunesDB.MediaType.MusicVideo, iTunesDB.MediaType.MusicVideoTVShow, iTunesDB.MediaType.TVShow, iTunesDB.MediaType.PodcastsVideo
            Case Else
                If aNewTrack.Length > 0 Then Exit Sub
        End Select

        aMediaMasterTask = New Welmero.CoreFoundation.MediaMasterTask(mDevice.Identifier)
        AddHandler aMediaMasterTask.ConvertBegin, AddressOf ConvertBegin
        AddHandler aMediaMasterTask.ConvertEnd, AddressOf ConvertEnd
        AddHandler aMediaMasterTask.ConvertProgress, AddressOf ConvertProgress

        MediaFile = aNewTrack.FilePath
        '生成视频缩略图
        ImgFile = Welmero.CoreFoundation.Common.GetTempFilePath()
        ' For example, source "D:\v\clip.avi" maps to "clip.3g2" inside the Mp4 folder, so
        ' different sources with the same base name share one output path.
        MediaFileConverted = String.Concat(Welmero.CoreFoundation.Folder.Mp4Folder, String.Format("\{0}.3g2", Welmero.CoreFoundation.Common.GetFileNameWithoutExt(aNewTrack.FilePath)))
        ' The probe returns the stream details and writes a thumbnail to ImgFile; metadata is
        ' applied only when both succeed, otherwise the track is left unchanged.
        aVideoInfo = Welmero.CoreFoundation.Common.ConvertVideoToMp4(MediaFile, ImgFile)
        If aVideoInfo IsNot Nothing AndAlso System.IO.File.Exists(ImgFile) Then
            SetLabelText(String.Empty, MediaKey.None)
            aNewTrack.HasLyrics = False
            aNewTrack.ArtworkFile = ImgFile
            VideoInfo = aVideoInfo

            ' Sample rate, bitrate and length are filled only when still zero, keeping values
            ' already on the track; width and height are always taken from the probe.
            If aNewTrack.SampleRate = 0 Then
                aNewTrack.SampleRate = VideoInfo.SampleRate
            End If
            If aNewTrack.Bitrate = 0 Then
                aNewTrack.Bitrate = VideoInfo.Bitrate
            End If
            If aNewTrack.Length = 0 Then
                aNewTrack.Length = VideoInfo.DurationMilliseconds
            End If
            aNewTrack.Width = VideoInfo.Width
            aNewTrack.Height = VideoInfo.Height
            ' Only this second reference is cleared; aVideoInfo still holds the probe result, and
            ' its duration is used after conversion.
            VideoInfo = Nothing

            '转换成3g2格式
            If ShouldConvertTo3G2(aNewTrack.FilePath, aNewTrack.MediaType) Then
                blnConvert = True
                If System.IO.File.Exists(MediaFileConverted) Then
                    info = String.Format(Language.GetString("STR_SYSTEM_TRANSFER"), Me.tvwDevice.SelectedNode.Text, System.IO.Path.GetFileNameWithoutExtension(MediaFileConverted), "STR_TO_3G2")
                    If mCanShowStgMsgBox Then
                        mCanShowStgMsgBox = False
                        ' Any answer other than No keeps the existing .3g2 and skips conversion
                        ' for this and later clashing tracks.
                        If tbMessageBox.Show(IIf(Me.Parent Is Nothing, Me, mApplication), info, Language.GetString("STR_MEDIAINFO_TITLE"), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1) <> DialogResult.No Then
                            blnConvert = False
                            mblnNeedConvert = False
                        Else
                            Try
                                System.IO.File.Delete(MediaFileConverted)
                            Catch ex As Exception
                            End Try
                            mblnNeedConvert = True
                        End If
                    ElseIf mblnNeedConvert Then
                        Try
                            System.IO.File.Delete(MediaFileConverted)
                        Catch ex As Exception
                        End Try
                    Else
                        blnConvert = False
                    End If
                End If

                If blnConvert Then
                    ' The first track that needs conversion asks OK/Cancel; the answer is stored
                    ' in mblnConvert and applied without asking to the later tracks that reach
                    ' this point.
                    If mblnNoShowConverMessage = False Then
                        mblnNoShowConverMessage = True
                        If tbMessageBox.Show(mApplication, Language.GetString("STR_SYS_REVERT_MSG"), Language.GetString("STR_MSG_DISPLAY_INFO"), MessageBoxButtons.OKCancel, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = DialogResult.Cancel Then
                            aNewTrack.Cancel = True
                            mblnConvert = False
                        Else
                            mblnConvert = True
                            aMediaMasterTask.InputFile = MediaFile
                            aMediaMasterTask.OutputFile = MediaFileConverted
                            aMediaMasterTask.CreateVideo(False)
                            ' Success is judged only by whether the output file exists; if it does
                            ' not, the track is cancelled rather than imported from the source.
                            If System.IO.File.Exists(MediaFileConverted) Then
                                aNewTrack.FilePath = MediaFileConverted
                                ' The length is reset to the source duration from the probe,
                                ' replacing any value set earlier.
                                aNewTrack.Length = aVideoInfo.DurationMilliseconds
                            Else
                                aNewTrack.Cancel = True
                            End If
                        End If
                    ElseIf mblnConvert Then
                        aMediaMasterTask.InputFile = MediaFile
                        aMediaMasterTask.OutputFile = MediaFileConverted
                        aMediaMasterTask.CreateVideo(False)
                        If System.IO.File.Exists(MediaFileConverted) Then
                            aNewTrack.FilePath = MediaFileConverted
                            aNewTrack.Length = aVideoInfo.DurationMilliseconds
                        Else
                            aNewTrack.Cancel = True
                        End If
                    Else
                        aNewTrack.Cancel = True
                    End If
                End If

                ' A track that was not cancelled is pointed at the .3g2 path; this also covers
                ' reusing an existing output when conversion was skipped.
                If aNewTrack.Cancel = False Then
                    aNewTrack.FilePath = MediaFileConverted
                End If
            End If
        End If

        ' The handlers are detached on every path that attached them, including a failed probe, so
        ' each task raises events to this form only during its own call.
        RemoveHandler aMediaMasterTask.ConvertBegin, AddressOf ConvertBegin
        RemoveHandler aMediaMasterTask.ConvertEnd, AddressOf ConvertEnd
        RemoveHandler aMediaMasterTask.ConvertProgress, AddressOf ConvertProgress
    End Sub
#End Region
End Class
End Namespace
