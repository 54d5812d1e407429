' Exports device tracks selected in the detail grid to the PC, changes which grid rows are
' selected, opens the music editor, switches menu and toolbar items on or off, and computes folder
' sizes and free copy names. ExportToPC builds a suggested file name from the selected rows and
' asks for a target. It keeps only the tracks whose files exist on the device and passes them to
' DownLoadToPC. _sortSwitch is True while an export runs. _exitThread lets a running device size
' count stop early. The duplicate-name helpers raise a copy number until a candidate path is free.
Imports System.IO
Imports System.Security
Imports SharePodLib.Parsers.iTunesDB
Imports Welmero.Service
Imports Welmero.Components
Imports Welmero
Imports Welmero.Utils
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Class iPodManage
    Inherits tbBaseGuiForm

#Region "内部变量"

    '当前所选范围
    Dim _exitThread As Boolean

    ''' <summary>
    ''' Set to True when ExportToPC starts and reset to False after its Try block, whether the
    ''' export succeeded or an exception was caught.
    ''' </summary>
    Private _sortSwitch As Boolean
#End Region

#Region "控件"
#End Region

#Region "导出到电脑"
    ''' <summary>
    ''' 导出所选媒体到电脑
    ''' </summary>
    Private Sub ExportToPC()
        Dim blnUseTag As Boolean
        Dim track As Track

        ' With no selected rows the method returns before touching _sortSwitch.
        If dgvDetail.SelectedRows.Count = 0 Then Return
        _sortSwitch = True
        blnUseTag = False

' The Catch for InvalidOperationException jumps back here once, with blnUseTag set, to build the
' suggested name from each row's Tag instead of its cell value. A second InvalidOperationException
' is not retried and is swallowed.
DoExport:
        Try
            Dim strName As String = ""
            For Each row As DataGridViewRow In dgvDetail.SelectedRows
                If blnUseTag Then
                    strName = strName & Path.GetFileName(CStr(CallByName(row.Tag, "", CallType.Get))) & ""
                Else
                    strName &= row.Cells("").Value & Path.GetExtension(CStr(CallByName(row.Tag, "", CallType.Get))) & ""
                End If
                ' Collection stops once the joined name passes 100 characters, so a large
                ' selection still gives a short suggestion.
                If strName.Length > 100 Then Exit For
            Next

            ' Trailing semicolons are trimmed, then characters illegal in Windows names are
            ' replaced, before the name goes into the dialog.
            strName = Common.ReplaceWinIllegalName(strName.TrimEnd(";"c))

            Dim sfd As New SaveFileDialog()
            sfd.FileName = strName
            sfd.Filter = GetFileFilter()
            If sfd.ShowDialog() = DialogResult.OK Then
                Dim intCount As Integer = dgvDetail.SelectedRows.Count
                Dim lstTrack As New List(Of Track)
                ' With several tracks, only the chosen folder is used and the typed file name is
                ' ignored.
                Dim strSaveFolder As String = Path.GetDirectoryName(sfd.FileName)

                If intCount > 1 Then
                    For Each row As DataGridViewRow In dgvDetail.SelectedRows
                        track = CType(row.Tag, Track)
                        ' Tracks whose file no longer exists on the device are skipped silently.
                        ' If none remain, DownLoadToPC is not called.
                        If mDevice.Exists(mIPod.MobileAfcHandle, track.FilePath) Then
                            lstTrack.Add(track)
                        End If
                        ' Lets the UI keep handling messages while each track's device path is
                        ' checked.
                        Application.DoEvents()
                    Next
                ElseIf intCount > 0 Then
                    Dim oneTrack As Track = CType(dgvDetail.SelectedRows(0).Tag, Track)
                    If mDevice.Exists(mIPod.MobileAfcHandle, oneTrack.FilePath) Then
                        ' For a single track, the full chosen path is stored on the track so the
                        ' user's file name is kept.
                        oneTrack.FilePathOnPC = sfd.FileName
                        lstTrack.Add(oneTrack)
                    End If
                End If

                If lstTrack.Count > 0 Then
                    DownLoadToPC(strSaveFolder, lstTrack, blnUseTag)
                End If
            End If
        Catch ex As InvalidOperationException
            If Not blnUseTag Then
                blnUseTag = True
                GoTo DoExport
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        ' Reached after success, after a cancelled dialog and after either Catch block, because
        ' every exception is handled above.
        _sortSwitch = False
    End Sub
#End Region

#Region "全选/反选/取消选择"
    ''' <summary>
    ''' 全选
    ''' </summary>
    Private Sub SelectAllRows()
        For Each row As DataGridViewRow In dgvDetail.Rows
            row.Selected = True
        Next
    End Sub

    ''' <summary>
    ''' 反选
    ''' </summary>
    Private Sub InvertSelection()
        For Each row As DataGridViewRow In dgvDetail.Rows
            row.Selected = Not row.Selected
        Next
    End Sub

    ''' <summary>
    ''' 取消选择
    ''' </summary>
    Private Sub SelectNone()
        For Each row As DataGridViewRow In dgvDetail.Rows
            row.Selected = False
        Next
    End Sub
#End Region

#Region "编辑信息"
    ''' <summary>
    ''' 编辑所选媒体的信息
    ''' </summary>
    Private Sub EditInfo()
        Dim blnEdit As Boolean = False
        Dim pl As SharePodLib.Parsers.iTunesDB.Playlist
        Dim frm As EditMusicForm

        ' Editing is allowed for the audio view. In the playlist view it is allowed only when the
        ' selected tree node's text names a playlist that is not the master, podcast or smart
        ' playlist and whose Kind is 0.
        If dgvDetail.SelectedRows.Count > 0 Then
            If mMediaType = MediaType.Audio Then
                blnEdit = True
            ElseIf mMediaType = MediaType.Playlist Then
                pl = mIPod.Playlists.GetPlaylistByName(tvwDevice.SelectedNode.Text)
                If pl IsNot Nothing AndAlso Not pl.IsMaster Then
                    If Not (pl.IsPodcastPlaylist OrElse pl.IsSmartPlaylist) Then
                        If CInt(pl.Kind) = 0 Then
                            blnEdit = True
                        End If
                    End If
                End If
            End If
        End If

        If blnEdit Then
            ' The form works on the grid and the iPod directly. It is disposed once its modal
            ' dialog closes.
            frm = New EditMusicForm(mApplication, dgvDetail, mIPod)
            frm.ShowDialog()
            frm.Dispose()
        End If
    End Sub
#End Region

#Region "启用/禁用 菜单项"
    ''' <summary>
    ''' 启用/禁用 菜单项
    ''' </summary>
    Private Sub MeunEnabled()
        Dim bTmp As Boolean

        ' For a tree node with no name, the method returns early, so tsmiAdd and tsmiDelete keep
        ' their previous state.
        If tvwDevice.SelectedNode.Name = "" Then
            btnAdd.Enabled = False
            btnDelete.Enabled = False
            tsmiAddToPlaylist.Enabled = False
            tsmiRemoveFromPlaylist.Enabled = True
            Return
        End If

        ' Add and delete are disabled only when mMediaType equals exactly 1048577.
        bTmp = (mMediaType <> 1048577)

        btnAdd.Enabled = bTmp
        btnDelete.Enabled = bTmp

        tsmiAdd.Enabled = bTmp

        tsmiDelete.Enabled = bTmp

        tsmiAddToPlaylist.Enabled = True

        tsmiRemoveFromPlaylist.Enabled = False

    End Sub

#End Region

#Region "取得媒体大小"

#Region "取得文件夹大小"
    ''' <summary>
    ''' 取得文件夹大小
    ''' </summary>
    ''' <param name="strFolder"></param>
    ''' <returns></returns>
    Private Function GetFolderByteSize(ByVal strFolder As String) As Long
        Dim totallen As Long
        Dim list(), ftmp, finfo As String '文件和文件夹的全路径
        Dim fiTmp As Device.iPhoneFileInfo

        totallen = 0
        ' The entries returned here are joined onto the folder path after its trailing slash is
        ' trimmed.
        list = mDevice.GetFileSystemEntries(mIPod.MobileAfcHandle, strFolder, True)
        For Each ftmp In list
            ' When _exitThread is set, the total counted so far is returned, so a cancelled count
            ' gives a partial size.
            If _exitThread Then Return totallen
            finfo = strFolder.TrimEnd("/"c) & "" & ftmp
            fiTmp = Nothing


            ' IsDirectory also fills fiTmp. Subfolders recurse, and files add st_size only when
            ' file info came back.
            If mDevice.IsDirectory(mIPod.MobileAfcHandle, finfo, fiTmp) Then
                totallen += GetFolderByteSize(finfo)
            Else
                If fiTmp IsNot Nothing Then totallen += fiTmp.st_size
            End If
        Next
        Return totallen
    End Function
#End Region

#Region "取得本地文件夹大小"
    ''' <summary>
    ''' 取得本地文件夹大小
    ''' </summary>
    ''' <param name="strFolder"></param>
    ''' <returns></returns>
    Private Function GetLocalFolderByteSize(ByVal strFolder As String) As Long
        Dim totallen As Long
        Dim files(), folders() As String

        totallen = 0
        ' Sums the files in this folder first, then recurses into each subfolder. DoEvents runs
        ' once per folder visited.
        files = Directory.GetFiles(strFolder)
        For Each strFile As String In files
            totallen += New FileInfo(strFile).Length
        Next
        Application.DoEvents()

        folders = Directory.GetDirectories(strFolder)
        For Each strSubFolder As String In folders
            totallen += GetLocalFolderByteSize(strSubFolder)
        Next
        Return totallen
    End Function
#End Region

#End Region

#Region "获得重复后的文件名称"
    ''' <summary>
    ''' 获得重复后的文件名称
    ''' </summary>
    ''' <param name="destfile"></param>
    ''' <returns></returns>
    Private Function GetDuplicateFileName(ByVal destfile As String) As String
        Dim pathname, filename, namename, extname As String
        Dim copyNumber As Integer
        pathname = Path.GetDirectoryName(destfile)
        extname = Path.GetExtension(destfile)
        filename = destfile
        ' The path is returned unchanged when no local file exists there. Otherwise copyNumber
        ' counts 1, 2, … and formats the base name, number and extension with sFilenameandNumber
        ' until a free path is found. For example, if "a.mp3" and its first copy name both exist,
        ' the name with 2 is returned.
        Do While System.IO.File.Exists(filename) = True
            copyNumber += 1
            namename = String.Format(Language.Items.sFilenameandNumber, _
                Path.GetFileNameWithoutExtension(destfile), copyNumber, extname)
            filename = System.IO.Path.Combine(pathname, namename)
        Loop
        Return filename
    End Function
#End Region

#Region "获得Winpath下的路径"
    ''' <summary>
    ''' 获得Winpath下的路径
    ''' </summary>
    ''' <param name="strPath"></param>
    ''' <returns></returns>
    Private Function GetWinSavePath(ByVal strPath As String) As String
        ' After illegal characters are replaced, every ".." is turned into "□", so the result
        ' never contains a two-dot sequence.
        Return Common.ReplaceWinIllegalPath(strPath).Replace("..", "□")
    End Function
#End Region


#Region "获得重复后的文件夹名称"
    ''' <summary>
    ''' 获得重复后的文件夹名称
    ''' </summary>
    ''' <param name="destFolder"></param>
    ''' <returns></returns>
    Private Function GetDuplicateFolderName(ByVal destFolder As String) As String
        Dim pathname, filename, namename, extname As String
        Dim copyNumber As Integer
        extname = Path.GetExtension(destFolder)
        pathname = GetWinSavePath(destFolder).TrimEnd("/"c)
        filename = destFolder
        ' Unlike GetDuplicateFileName, this checks existence on the device through the AFC handle,
        ' not on the local disk. The name format comes from sFolderandNumber.
        Do While mDevice.Exists(mIPod.MobileAfcHandle, filename) = True
            copyNumber += 1
            namename = String.Format(Language.Items.sFolderandNumber, Path.GetFileNameWithoutExtension(destFolder), copyNumber, extname)
            filename = pathname & "" & namename
        Loop
        Return filename
    End Function
#End Region

End Class
End Namespace
