' Loads local music and ringtone entries from mMusicDB into the form's music grid, and keeps the
' grid's play buttons in step with the shared player. ReloadAllMusic and ReloadAllRingtone each
' build a list of MusicInfo, pass it to AddMuiscInfoList and then set the status panel. The music
' reload also refreshes the play state of each row afterwards. _playerWindows is used by the
' reload, refresh and grid code, and its playlist is looked up by the form's Name. On close, the
' two worker thread fields are aborted after the base close logic has run.
Imports System.IO
Imports System.Threading
Imports Welmero.Components
Imports Welmero.Components.Constant
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmMusicLocal
    Inherits quameVik.frmDeviceBase

#Region " 私有字段"

    Friend dgViewMusic As tbDataGridViewEx

    ''' <summary>
    ''' Worker threads, checked and aborted in BeforeFormClose if still alive.
    ''' </summary>
    Private _tdToMusic As Thread
    Private _tdSysMusic As Thread

    ''' <summary>
    ''' Player whose playlist is fetched with Me.Name as the key, so each form instance name gets
    ''' its own playlist.
    ''' </summary>
    Private _playerWindows As IPluginPlayer

#End Region

    Public Sub ReloadAllMusic()
        Dim lstAllMonitorFolder As List(Of FolderInfo)
        Dim lstMonitorFolder As List(Of FolderInfo)
        Dim lstExcludeFolders As List(Of String)
        Dim lstAllMusic As List(Of MusicInfo)

        lstAllMusic = New List(Of MusicInfo)
        lstAllMonitorFolder = mMusicDB.GetAll_MonitoredFolder()
        lstMonitorFolder = New List(Of FolderInfo)

        For Each pdtrFolder As FolderInfo In lstAllMonitorFolder
            ' Trailing backslashes are removed so that "C:\Music\" and "C:\Music" compare equal in
            ' the prefix tests below.
            pdtrFolder.MusicFolder = pdtrFolder.MusicFolder.TrimEnd(New Char() {"\"c})
        Next

        lstExcludeFolders = New List(Of String)
        Dim pdtrMonitorFolder As FolderInfo
        Dim pdtrParentFolder As FolderInfo
        ' Every folder path goes into lstExcludeFolders. A folder whose path begins with another
        ' folder's path is marked as nested. For example, "C:\Music\Rock" starts with "C:\Music"
        ' and is marked. Two entries with equal paths match each other, so both are marked.
        For pintMonitorFolder_1 As Integer = 0 To lstAllMonitorFolder.Count - 1
            pdtrMonitorFolder = lstAllMonitorFolder.Item(pintMonitorFolder_1)
            lstExcludeFolders.Add(pdtrMonitorFolder.MusicFolder)

            For pintMonitorFolder_2 As Integer = 0 To lstAllMonitorFolder.Count - 1
                If pintMonitorFolder_2 <> pintMonitorFolder_1 Then
                    pdtrParentFolder = lstAllMonitorFolder.Item(pintMonitorFolder_2)
                    If pdtrMonitorFolder.MusicFolder.Length >= pdtrParentFolder.MusicFolder.Length AndAlso _
                          pdtrMonitorFolder.MusicFolder.StartsWith(pdtrParentFolder.MusicFolder, StringComparison.OrdinalIgnoreCase) Then
                        lstMonitorFolder.Add(pdtrMonitorFolder)
                        Exit For
                    End If
                End If
            Next
        Next

        ' Nested folders are removed only after the scan has finished, because removing them
        ' during the index loops would shift the indexes.
        For Each pdtrFolder As FolderInfo In lstMonitorFolder
            lstAllMonitorFolder.Remove(pdtrFolder)
        Next

        ' A second pass over the remaining folders adds any folder that starts with a different,
        ' no longer or equal length remaining folder to lstMonitorFolder.
        For Each pdtrFolder As FolderInfo In lstAllMonitorFolder
            For Each pdtrOtherFolder As FolderInfo In lstAllMonitorFolder
                If pdtrFolder IsNot pdtrOtherFolder AndAlso pdtrFolder.MusicFolder.Length >= pdtrOtherFolder.MusicFolder.Length Then
                    If pdtrFolder.MusicFolder.Length > pdtrOtherFolder.MusicFolder.Length Then
                        If pdtrFolder.MusicFolder.StartsWith(pdtrOtherFolder.MusicFolder, StringComparison.OrdinalIgnoreCase) Then
                            lstMonitorFolder.Add(pdtrFolder)
                        End If
                    Else
                        If pdtrFolder.MusicFolder.StartsWith(pdtrOtherFolder.MusicFolder, StringComparison.OrdinalIgnoreCase) Then
                            lstMonitorFolder.Add(pdtrFolder)
                        End If
                    End If
                End If
            Next
        Next

        If lstAllMonitorFolder IsNot Nothing Then
            ' The query is limited to enabled, normal-state entries of the Music kind, and the
            ' collected folder list is passed as the folder-list argument.
            lstAllMusic.AddRange(mMusicDB.GetAll_MusicInfo(MusicState.Enabled, _
                FileState.Normal, String.Empty, lstExcludeFolders, String.Empty, 0, _
                PlaylistState.All, Nothing, String.Empty, String.Empty, _
                Media_Kind.Music, False))
        End If

        ' The panel is switched on only when something was found; an empty result leaves it as it
        ' was.
        If lstAllMusic.Count > 0 Then
            Me.SetPnlStatus(True)
        End If

        Dim dtmStartTime As DateTime

        dtmStartTime = Date.Now
        AddMuiscInfoList(lstAllMusic, False)
        ' RefreshPlayStateForRows walks dgViewMusic.Rows, so it is called only after the list has
        ' been handed to AddMuiscInfoList.
        RefreshPlayStateForRows()
        dtmStartTime = Date.Now
    End Sub

    Public Sub ReloadAllRingtone(Optional ByVal isFirstLoad As Boolean = False)
        Dim lstAllMusic As List(Of MusicInfo)
        Dim lstAllMusic1 As List(Of MusicInfo)
        Dim lstExistFiles As List(Of String)
        Dim lstNotExistFiles As List(Of String)

        Dim pdtrMusic As MusicInfo
        Dim pdtrRingtone As MusicInfo

        Dim lstExcludeList As List(Of String) = New List(Of String)

        lstAllMusic = mMusicDB.GetAll_MusicInfo(MusicState.Enabled, FileState.Normal, _
            String.Empty, lstExcludeList, String.Empty, 0, _
            PlaylistState.All, Nothing, String.Empty, String.Empty, _
            Media_Kind.Ringtone, False)

        lstAllMusic1 = New List(Of MusicInfo)

        ' 获取所有存在的文件
        lstExistFiles = New List(Of String)

        ' 获取所有不存在的文件
        lstNotExistFiles = New List(Of String)

        ' The download ringtone folder must exist, because Directory.GetFiles throws otherwise.
        ' Only top-level files that match the looked-up pattern and pass isRingtone are collected.
        For Each strFullFilePath As String In System.IO.Directory.GetFiles(IniSetting.GetDownloadRingtoneFolder, GetString(89240), SearchOption.TopDirectoryOnly)
            If isRingtone(strFullFilePath) Then
                lstNotExistFiles.Add(strFullFilePath)
            End If
        Next

        ' Database entries whose file is gone are deleted. Each kept entry's path is removed from
        ' the disk list, so only files on disk with no database entry are left there. List.Remove
        ' matches the path exactly, including case.
        For Each pdtrMusic In lstAllMusic
            If Not File.Exists(pdtrMusic.FilePath) Then
                mMusicDB.Delete_MusicInfo(pdtrMusic)
            Else
                lstAllMusic1.Add(pdtrMusic)
                lstNotExistFiles.Remove(pdtrMusic.FilePath)
            End If
        Next

        lstExistFiles.Clear()
        lstExistFiles = Nothing

        For Each strRingtone As String In lstNotExistFiles
            ' Each leftover file becomes a new database entry. A blank title falls back to the
            ' file name, so "D:\Tones\bell.mp3" gets the title "bell".
            pdtrRingtone = New MusicInfo(strRingtone)

            If pdtrRingtone.Title.Trim.Length = 0 Then
                '铃声中没有标题
                pdtrRingtone.Title = Path.GetFileNameWithoutExtension(pdtrRingtone.FilePath)
            End If

            pdtrRingtone.MediaKind = Media_Kind.Ringtone
            pdtrRingtone.FileExist = True
            mMusicDB.Insert_MusicInfo(pdtrRingtone)

            lstAllMusic1.Add(pdtrRingtone)
        Next

        Dim lstAllMusic2 As List(Of MusicInfo) = New List(Of MusicInfo)
        For Each pdtrMusic2 As MusicInfo In lstAllMusic1
            ' New entries always pass this check because FileExist was just set to True. Existing
            ' entries pass only if their stored FileExist flag is True.
            If pdtrMusic2.FileExist = True Then
                lstAllMusic2.Add(pdtrMusic2)
            End If
        Next

        Dim dtmStart As DateTime = Date.Now

        ' The player's playlist for this form is emptied before the new list is added, so old
        ' ringtones do not remain in it.
        _playerWindows.GetPlayList(Me.Name).Clear()
        AddMuiscInfoList(lstAllMusic2, False)

        If lstAllMusic2.Count > 0 Then
            SetPnlStatus(True)
        Else
            Call SetPnlStatus(False)
        End If

        dtmStart = Date.Now

        If lstAllMusic IsNot Nothing Then
            lstAllMusic.Clear()
            lstAllMusic = Nothing
        End If

        If lstAllMusic1 IsNot Nothing Then
            lstAllMusic1.Clear()
            lstAllMusic1 = Nothing
        End If

        If lstAllMusic2 IsNot Nothing Then
            lstAllMusic2.Clear()
            lstAllMusic2 = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The base form accepts every product type; derived forms can override this to narrow the
    ''' check.
    ''' </summary>
    Protected Overridable Function CheckIsSupportRingtone(strProductType As String) As Boolean
        Return True
    End Function

    ''' <summary>
    ''' The name is lowercased before both tests, so the looked-up strings match only as far as they
    ''' are lowercase themselves.
    ''' </summary>
    Protected Function isRingtone(strFileName As String) As Boolean
        If strFileName.ToLower().Contains(GetString(89256)) Then
            Return True
        End If

        If strFileName.ToLower().EndsWith(GetString(89260)) Then
            Return True
        End If

        Return False
    End Function

    Private Sub RefreshPlayStateForRows()
        Try
            ' Each row's MusicInfo and path are reported to the playlist. The row whose path
            ' equals the player's current file gets a Playing or Paused button while the player is
            ' in that state. Any exception ends the loop silently, leaving the remaining rows
            ' unchanged.
            For Each tvrMusic As tbDataGridViewRow In dgViewMusic.Rows
                Call _playerWindows.GetPlayList(Me.Name).HandlePlayStateChanged(quameVik.GetMusicInfoOfRow(tvrMusic), tvrMusic.Cells.Item(File_Path).Value)
                If _playerWindows.PlayState = Welmero.Components.WMPPlayState.wmppsPlaying OrElse _playerWindows.PlayState = Welmero.Components.WMPPlayState.wmppsPaused Then
                    If tvrMusic.Cells.Item(File_Path).Value = _playerWindows.CurrentMp3Info Then
                        Dim pcel1 As tbDataGridViewMediaCell = tvrMusic.Cells(Local_BtnFirstCol)
                        If _playerWindows.PlayState = Welmero.Components.WMPPlayState.wmppsPlaying Then
                            pcel1.ButtonStyle = CellButtonStyle.Playing
                        ElseIf _playerWindows.PlayState = Welmero.Components.WMPPlayState.wmppsPaused Then
                            pcel1.ButtonStyle = CellButtonStyle.Paused
                        End If
                    End If
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

#Region "  AttachControls"

    ''' <summary>
    ''' Every child control that is a Form is moved to the origin and sized to this form's client
    ''' area, so embedded forms fill it.
    ''' </summary>
    Private Sub AttachPlayerPanel(ByVal sender As Object, ByVal e As EventArgs)

        Dim cont As Control

        For Each cont In Me.Controls
            If TypeOf cont Is Form Then
                cont.Location = New Point(0, 0)
                cont.Size = Me.ClientRectangle.Size
            End If
        Next

    End Sub

#End Region

#Region " 关闭窗体"

    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)

        ' The base close logic runs first and may set pblnCancelClose. The threads are still
        ' aborted here either way.
        MyBase.BeforeFormClose(pblnCancelClose)

        Try
            ' Each thread is handled in its own Try block, so a failure while aborting the first
            ' thread does not skip the second. The field is cleared only when a live thread was
            ' aborted.
            If _tdToMusic IsNot Nothing Then
                If _tdToMusic.IsAlive Then
                    _tdToMusic.Abort()
                    _tdToMusic = Nothing
                End If
            End If
        Catch ex As Exception

        End Try
        Try
            If _tdSysMusic IsNot Nothing Then
                If _tdSysMusic.IsAlive Then
                    _tdSysMusic.Abort()
                    _tdSysMusic = Nothing
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub
#End Region

    Private Sub delTomusicToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        ' With no selection, a hint is shown instead of deleting. Forms named with the "_051" key
        ' use the standard MessageBox and a different text; all other forms use tbMessageBox.
        If dgViewMusic.SelectedRows Is Nothing OrElse dgViewMusic.SelectedRows.Count = 0 Then
            Dim strTitle As String = Language.GetString(CONST_Form_Text & "_050")

            If Me.Name <> CONST_Form_Text & "_051" Then
                Call tbMessageBox.Show(strTitle & Language.GetString(CONST_Form_Text & "_060"),
                   Language.GetString(CONST_Form_Text & "_070"),
                   MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                System.Windows.Forms.MessageBox.Show(strTitle &
                   Language.GetString(CONST_Form_Text & "_IOS文件已不存在"),
                   Language.GetString(CONST_Global_TipTitle), MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

            Exit Sub
        End If

        DeleteSelectedMusic()
    End Sub

End Class
End Namespace
