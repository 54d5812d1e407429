' Copies a list of tracks from the connected device's file system to a folder on the PC, reporting
' progress and asking the user what to do about name clashes. A first pass adds up the byte size
' of every source path to set the progress total. A second pass builds a local path for each track
' from its media type and title, settles any clash, and downloads it through the device handle,
' retrying once through a prefixed source path if that fails. Afterwards the buttons are restored,
' a summary or failure list is shown, and Explorer opens on a downloaded file.
Imports System.Text

Imports SharePodLib
Imports SharePodLib.Parsers
Imports SharePodLib.Parsers.iTunesDB
Imports Welmero.Components
Imports Welmero.SysConfig
Imports Welmero.Device
Imports Welmero.CoreFoundation
Imports Welmero.CoreFoundation.FileExt
Imports Welmero.Tools
Namespace Welmero.AppUnion
Partial Public Class iPodManage
    Inherits tbBaseGuiForm

    ''' <summary>
    ''' Created on the first clash and then reused for every later clash, in this run and in later
    ''' runs.
    ''' </summary>
    Private alert As MessageForm                '用于处理多文件重名时的提示窗体
    ''' <summary>
    ''' Cleared at the start of each run; when true, both loops leave the Try at their next check.
    ''' </summary>
    Private _IsNeedCancel As Boolean            '是否需要取消操作
    Private ignoreAlert As Boolean              '是否忽略重名

    ''' <summary>
    ''' Filled by the first pass and passed as the end value to the progress display, so the bar is
    ''' sized before any copying starts.
    ''' </summary>
    Private _TotalSize As Long
    Private _CurrSize As Long

    ''' <summary>
    ''' listTrack is updated in place, since each downloaded track gets its FilePathOnPC set;
    ''' blnNameError makes some media types use the device file name instead of the title.
    ''' </summary>
    Public Sub DownLoadToPC(ByVal strSaveFolder As String, ByRef listTrack As List(Of Track), Optional ByVal blnNameError As Boolean = False)
        _IsNeedCancel = False
        ignoreAlert = False
        _TotalSize = 0
        _CurrSize = 0
        btnAbrot.Visible = True
        btnSync.Visible = False
        ' The progress display is reset with a total of zero because sizes are not known yet.
        ShowOperateProgress("", 0, _TotalSize, ProgressAction.Prepair)
        ChangePart(False)
        Dim listFail As New List(Of String)
        Dim blnError As Boolean = False
        Try
            For Each _Track As Track In listTrack
                Dim trackInfo As Object = CType(_Track, Track).FilePath
                Dim info As iPhoneFileInfo = Nothing
                ' A directory is sized by recursion; a file uses the st_size that IsDirectory
                ' returns through info, and a track adds nothing if info stays Nothing.
                If mDevice.IsDirectory(mIPod.MobileAfcHandle, trackInfo, info) Then
                    Dim trackSize As Int64 = GetFolderByteSize(CType(trackInfo, String))
                    _TotalSize += trackSize
                Else
                    If info IsNot Nothing Then _TotalSize += info.st_size
                End If
                If _IsNeedCancel Then
                    Exit Try
                End If
            Next
            ' Both values live outside the loop, so once the dialog reports UnPrompt, its last
            ' choice is reused for every later clash without asking.
            Dim unPrompt As Boolean = False
            Dim fileOp As FileOperate = FileOperate.None

            For Each lstTrack As Track In listTrack
                Dim sourcePath As String = CType(lstTrack, Track).FilePath
                Dim strDownFilePath As String = ""
                ' A lone track that already has a PC path goes back to that path, and the clash
                ' check below needs more than one track, so this case is never prompted.
                If listTrack.Count = 1 AndAlso lstTrack.FilePathOnPC.Length > 0 Then
                    strDownFilePath = lstTrack.FilePathOnPC
                Else
                    Select Case lstTrack.MediaType
                        Case MediaType.TVShow, MediaType.Podcast, MediaType.Movie, MediaType.StallMusic
                            Dim strTitle As String = Welmero.CoreFoundation.Common.ReplaceWinIllegalName(lstTrack.Title)
                            If blnNameError Then
                                strTitle = System.IO.Path.GetFileNameWithoutExtension(lstTrack.FilePath)
                            End If
                            '2011-11-11 添加对NTFS转换时的文件的处理
                            Try
                                ' When a converted NTFS name exists, it is formatted in ahead of
                                ' the title and the extension; any exception while building the
                                ' name falls back to the device file name.
                                If CommonFile.GetConvert_NTFS_Name(lstTrack).Length <= 0 Then  '不需要转换
                                    strDownFilePath = System.IO.Path.Combine(strSaveFolder, String.Format(_Text_Downloading_File_, strTitle, CommonFile.GetID(lstTrack.FilePath)))
                                Else    '需要进行转换
                                    strDownFilePath = System.IO.Path.Combine(strSaveFolder, String.Format(_Text_Downloading_File_, CommonFile.GetConvert_NTFS_Name(lstTrack), strTitle, System.IO.Path.GetExtension(lstTrack.FilePath)))
                                End If
                            Catch ex As Exception
                                strDownFilePath = System.IO.Path.Combine(strSaveFolder, System.IO.Path.GetFileName(lstTrack.FilePath))
                            End Try
                        Case MediaType.StallAudioBook
                            strDownFilePath = System.IO.Path.Combine(strSaveFolder, String.Format(_Text_Downloading_File_, lstTrack.Title))
                        Case Else
                            strDownFilePath = System.IO.Path.Combine(strSaveFolder, String.Concat(_Text_Downloading_File_, lstTrack.Title, System.IO.Path.GetExtension(lstTrack.FilePath)))
                    End Select
                    ' Only generated paths are cleaned of characters that Windows rejects; a
                    ' stored FilePathOnPC is used as it is.
                    strDownFilePath = Welmero.CoreFoundation.Common.ReplaceWinIllegalPath(strDownFilePath)
                End If

                If IO.File.Exists(strDownFilePath) AndAlso listTrack.Count > 1 Then
                    If alert Is Nothing Then
                        alert = New MessageForm(mApplication)
                    End If
                    If unPrompt = False Then
                        alert.Path = strDownFilePath
                        alert.ShowDialog()
                        unPrompt = alert.UnPrompt
                        fileOp = alert.Operate
                    End If
                    If fileOp = FileOperate.Cancel Then
                        _IsNeedCancel = True
                        Exit Try
                    ElseIf fileOp = FileOperate.Skip Then
                        ' A skipped track keeps whatever FilePathOnPC it already had.
                        Continue For
                    ElseIf fileOp = FileOperate.CopyNew Then
                        strDownFilePath = GetDuplicateFileName(strDownFilePath)
                    End If
                End If
                If mDevice.DownFromPhone(mIPod.MobileAfcHandle, sourcePath, strDownFilePath, AddressOf DownFromIPhoneEventHandler) = True Then
                    lstTrack.FilePathOnPC = strDownFilePath
                    ' An audio book arrives as a directory; it is packed into one file named by
                    ' the target path with the track ID appended (target Book with ID 7 gives
                    ' Book7), and then the directory is deleted. If either step throws,
                    ' FilePathOnPC still points at the directory.
                    If lstTrack.MediaType = MediaType.StallAudioBook Then
                        Dim strId As String = CommonFile.GetID(lstTrack.FilePath)
                        Dim strNewpath As String = strDownFilePath & strId
                        Try
                            CoreFoundation.Utility.PackFiles(strNewpath, strDownFilePath)
                            IO.Directory.Delete(strDownFilePath, True)
                            lstTrack.FilePathOnPC = strNewpath
                        Catch ex As Exception
                        End Try
                    End If
                Else
                    ' A failure caused by cancelling is not retried and not counted as failed.
                    If _IsNeedCancel = False Then '不是取消操作
                        Dim strNewFilePath As String = String.Concat(_Text_PhoneErrorFilePath, sourcePath)
                        ' The second attempt uses the overload without the AFC handle and prefixes
                        ' the source path.
                        If mDevice.DownFromPhone(strNewFilePath, strDownFilePath, AddressOf DownFromIPhoneEventHandler) Then
                            lstTrack.FilePathOnPC = strDownFilePath
                            If lstTrack.MediaType = MediaType.StallAudioBook Then
                                Dim strId As String = CommonFile.GetID(lstTrack.FilePath)
                                Dim strNewpath As String = strDownFilePath & strId
                                Try
                                    CoreFoundation.Utility.PackFiles(strNewpath, strDownFilePath)
                                    IO.Directory.Delete(strDownFilePath, True)
                                    lstTrack.FilePathOnPC = strNewpath
                                Catch ex As Exception
                                End Try
                            End If
                        Else    '找不到文件名
                            ' Only tracks that fail both attempts land here.
                            listFail.Add(sourcePath)
                        End If
                    End If
                End If
                If _IsNeedCancel Then
                    Exit Try
                End If
            Next
            ' Leaves without entering the Catch. Any exception above is recorded, and the
            ' completion steps below always run.
            Exit Try
            '这里不进行错误处理
        Catch ex As Exception
            ' Any exception, including one from the size pass, only sets this flag, and the
            ' remaining tracks are not attempted.
            blnError = True
        End Try
        ' The bar is always shown as full, even after a cancel or an error.
        ShowOperateProgress("", _TotalSize, _TotalSize, ProgressAction.Completed)

        ChangePart(True)
        btnAbrot.Visible = False
        btnSync.Visible = True

        ' The success message needs no cancel, no error and no failed tracks.
        If _IsNeedCancel = False AndAlso blnError = False AndAlso listFail.Count = 0 Then
            Echo(Language.GetString("iPod.Sync.Msg.FinishAndFailFileEqualsZero")) '完成操作，失败文件数为零
        End If
        ' The failure list is shown even when the run was cancelled or hit an error.
        If listFail.Count > 0 Then
            Dim text As String = Language.GetString("iPod.Sync.Msg.FinishAndFailIpodFileNum") & Language.GetString("iPod.Sync.Msg.FixFailFile")
            Echo(text, listFail, "")
        End If
        ' FilePathOnPC is never cleared here, so the first track with a path may point to a file
        ' from an earlier run rather than this one.
        For Each _track As Track In listTrack
            If _track.FilePathOnPC.Length > 0 Then
                Welmero.CoreFoundation.Common.OpenExplorer(_track.FilePathOnPC)
                Exit For
            End If
        Next
    End Sub
End Class
End Namespace
