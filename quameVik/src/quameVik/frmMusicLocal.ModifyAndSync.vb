' Handles edits and removals of songs in the local music grid, and hands selected songs to the
' device music view. Grid rows are matched by their FilePath cell. That path also links each row
' to the player's user playlist, which is named after this form. Deleting rows keeps that playlist
' in step with the grid and restarts playback when the current song is removed. Activating an item
' makes this form's playlist the player's current one before playing by index.
Imports System.IO
Imports System.Runtime.InteropServices
Imports System.Web
Imports quameVik.Android
Imports quameVik.iPod
Imports Welmero.Components
Imports Welmero.Device
Imports quameVik.AudioConvert
Imports Welmero.Device.Option
Imports Welmero.CoreFoundation
Imports PkgInstaller

Namespace quameVik
Partial Public Class frmMusicLocal
    Inherits frmDeviceBase
    ''' <summary>
    ''' Info window that is passed each updated MusicInfo through AsyncPase; it is Nothing when no
    ''' window is open.
    ''' </summary>
    Private mMusicInfoForm As frmMusicInfo

#Region "更新歌曲标题、歌手等信息"
    ''' <summary>
    ''' Every row whose FilePath equals newInfo.Path is updated, so duplicate rows for one file all
    ''' change. newInfo must be an Mp3Info at runtime, because DirectCast raises
    ''' InvalidCastException otherwise.
    ''' </summary>
    Public Sub ModMuisc(ByVal sender As Object, ByVal newInfo As MusicInfo)
        For Each row As DataGridViewRow In dgvMusic.Rows
            If row.Cells("FilePath").Value = newInfo.Path Then
                If row.Cells("Title").Value <> DirectCast(newInfo, Mp3Info).Title Then
                    row.Cells("Title").Value = newInfo.GetTitle
                End If
                If row.Cells("Artist").Value <> DirectCast(newInfo, Mp3Info).Artist Then
                    row.Cells("Artist").Value = DirectCast(newInfo, Mp3Info).Artist
                End If
                If row.Cells("Album").Value <> DirectCast(newInfo, Mp3Info).Album Then
                    row.Cells("Album").Value = DirectCast(newInfo, Mp3Info).Album
                End If
                ' The lyric state is Downloaded when there is either a lyric file path or
                ' non-blank lyric text. For example, an empty LrcPath with Lyric "  " gives
                ' Nothing. Len of a Nothing string is 0.
                If Len(newInfo.LrcPath) > 0 OrElse newInfo.Lyric.Trim.Length > 0 Then
                    row.Cells("Lyric").Value = LyricsState.Downloaded
                    CheckHaveCollect(True)
                Else
                    row.Cells("Lyric").Value = LyricsState.[Nothing]
                End If
                row.Cells("HasPictures").Value = DirectCast(newInfo, Mp3Info).HasPictures
                If row.Cells("Genre").Value <> DirectCast(newInfo, Mp3Info).Genre Then
                    row.Cells("Genre").Value = DirectCast(newInfo, Mp3Info).Genre
                End If
                If Me.mMusicInfoForm IsNot Nothing Then
                    Me.mMusicInfoForm.AsyncPase(newInfo)
                End If
            End If
        Next
    End Sub
#End Region

#Region "需要在【本地音乐】界面中将相关的歌曲删除"
    Public Sub DelMusic(ByRef lstPath As List(Of String), ByVal isReComputeCount As Boolean)
        Dim rows As New List(Of DataGridViewRow)
        ' Selected rows are copied first because removing rows from the grid changes SelectedRows
        ' while the loop runs.
        For Each selectedRow As DataGridViewRow In Me.dgvMusic.SelectedRows
            rows.Add(selectedRow)
        Next
        Dim userPlaylist As Playlist = Me.mPlayer.GetUserPlaylist(Me.Name)
        Try
            Me.dgvMusic.SuspendLayout()
            Dim i As Integer = 0
            For Each row As DataGridViewRow In rows
                ' Rows no longer in the grid are skipped, so a row that is already gone is not
                ' removed twice.
                If Me.dgvMusic.Rows.Contains(row) Then
                    Dim filePath As String = CStr(row.Cells("FilePath").Value)
                    Dim playingFilePath As String = String.Empty
                    If Me.mPlayer.CurrentMedia IsNot Nothing Then
                        playingFilePath = Me.mPlayer.CurrentMedia.sourceURL
                    End If
                    ' Removing the playing file stops the player first, then Play is called again
                    ' on the playlist after the entry is gone.
                    If filePath = playingFilePath Then
                        Me.mPlayer.Stop()
                        userPlaylist.Remove(playingFilePath)
                        Me.mPlayer.Play()
                    Else
                        userPlaylist.Remove(filePath)
                    End If
                    Me.dgvMusic.Rows.Remove(row)
                    Me.ShowStatusText(String.Format(Language.GetString("local_music_status_del_music_n"), DecodeFilePath(filePath)))
                End If
                i += 1
                ' On iterations where i is not a multiple of 10 (for example 1 to 9 and 11 to 19),
                ' layout is resumed and pending UI messages are pumped. This lets the grid redraw
                ' and the status text appear before the next removal.
                If (i Mod 10) <> 0 Then
                    Me.dgvMusic.ResumeLayout()
                    Application.DoEvents()
                    Me.dgvMusic.SuspendLayout()
                End If
            Next
            Me.dgvMusic.ResumeLayout()
            Application.DoEvents()
            ' The index column is renumbered once, after all removals, so the numbering is
            ' continuous again.
            Me.ReNumberIndex()
        Catch exception1 As Exception
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' Returns Nothing for an index outside 0 to Count-1, for example -1 or Count itself.
    ''' </summary>
    Public Function GetDataGridViewRowFromIndex(ByVal index As Integer) As DataGridViewRow
        Dim row As DataGridViewRow = Nothing
        If (index > -1) AndAlso (index < Me.dgvMusic.Rows.Count) Then
            row = Me.dgvMusic.Rows.Item(index)
        End If
        Return row
    End Function

    Public Function GetNodeCount() As Integer
        If (Me.dgvMusic IsNot Nothing) Then
            Return Me.dgvMusic.Rows.Count
        End If
        Return 0
    End Function

#Region "更新播放次数统计结果"
    Public Sub UpdatePlayCount(ByVal filepath As String)
        Dim row As DataGridViewRow
        For Each row In Me.dgvMusic.Rows
            If row.Cells("FilePath").Value = filepath Then
                ' Val turns an empty or non-numeric cell into 0, so a blank count becomes 1 after
                ' the first play.
                Dim i As Integer = CInt((Val(row.Cells("PlayCount").Value) + 1))
                row.Cells("PlayCount").Value = i
            End If
        Next
    End Sub
#End Region

    Private Function CheckOsIsxp(ByVal s As String) As Boolean
        ' True for a .wma file on any OS. True for any file when the OS version is 6.1 or above.
        ' Otherwise False.
        Return (s.EndsWith(".wma", StringComparison.OrdinalIgnoreCase) OrElse (Environment.OSVersion.Version >= New System.Version("6.1")))
    End Function

    Private Sub lvDynamicReadFile_ItemActivate(ByVal index As Integer, Optional ByVal isActiveItem As Boolean = True)
        If Me.mPlayer IsNot Nothing AndAlso Me.mPlayer.CurrentUserPlaylist IsNot Nothing Then
            ' The player is switched to this form's playlist when another page's list is current,
            ' so index refers to this form's items.
            If Me.mPlayer.CurrentUserPlaylist.Name <> Me.Name Then
                Me.mPlayer.CurrentUserPlaylist = Me.mPlayer.GetUserPlaylist(Me.Name)
            End If
            Dim filePath As String = Me.mPlayer.CurrentUserPlaylist.Items(index)
            ' Files rejected by CheckOsIsxp are not played. Instead a message shows the extension
            ' without its dot and in upper case, for example "song.ape" gives APE.
            If Me.CheckOsIsxp(filePath) Then
                Me.mPlayer.PlaySource = PlaySource.PlayList
                ' When isActiveItem is True, the item at index is played. When it is False, Play
                ' is called with no index and the player chooses what to play.
                If isActiveItem Then
                    Me.mPlayer.Play(index)
                Else
                    Me.mPlayer.Play()
                End If
            Else
                tbMessageBox.Show(Me.mApplication, String.Format(Me.Language.GetString("unsupport_type"), Path.GetExtension(filePath).TrimStart(New Char() {"."c}).ToUpper), Me.Language.GetString("local_music_messagebox_music_play_fail_caption"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            End If
        End If
    End Sub

#Region "同步歌曲到手机中"
    Protected Overridable Sub SyncToDevice()
        ' Syncing requires a connected device whose product type AllowSyncToDevice accepts;
        ' otherwise the method does nothing.
        If (Me.mDevice IsNot Nothing) AndAlso Me.mDevice.IsConnected AndAlso Me.AllowSyncToDevice(Me.mDevice.ProductType) Then
            Try
                Dim lstPath As New List(Of String)
                Dim row As tbDataGridViewRow
                For Each row In Me.dgvMusic.SelectedRows
                    Dim filePath As String = CStr(row.Cells("FilePath").Value)
                    lstPath.Add(filePath)
                Next
                If (lstPath.Count > 0) AndAlso (Me.mFrmMusic IsNot Nothing) Then
                    ' The main music page passes the paths to GoToPath and requests SyncToDevice.
                    ' Other pages add the files through AddMusic and request ImportToDevice.
                    If Me.Name = "sidebar_node_music" Then
                        Me.mFrmMusic.GoToPath(lstPath.ToArray)
                        Me.mFrmMusic.GoToDeviceNode(ActionFuncType.SyncToDevice)
                    Else
                        Me.mFrmMusic.AddMusic(lstPath.ToArray)
                        Me.mFrmMusic.GoToDeviceNode(ActionFuncType.ImportToDevice)
                    End If
                End If
            Catch exception1 As Exception
            End Try
        End If
    End Sub
#End Region

#Region "获取 iPhoneDevice 设备对象的图标"
    Private Function GetProductImage(ByVal mDevice As iPhoneDevice) As Image
        Dim product As Image = Nothing
        Dim productType As String = mDevice.ProductType
        ' The check lowercases the product type, so any type starting with "iPad" in any case gets
        ' the iPad image and every other type gets the iPhone image.
        If Not productType.ToLower.StartsWith("ipad") Then
            product = My.Resources.app_product_iPhone
        Else
            product = My.Resources.app_product_iPad
        End If
        Return product
    End Function
#End Region

    Private Sub SetMusicInfoState(ByVal c As Boolean)
        ' When called off the UI thread, the method re-invokes itself on the UI thread with the
        ' same argument. Invoke blocks until that call finishes.
        If Me.InvokeRequired Then
            Dim d As New BooleanHandler(AddressOf SetMusicInfoState)
            Me.Invoke(d, New Object() {c})
        End If
    End Sub

End Class
End Namespace
