' Handles the music list form's playback, song-info display, device sync and search filtering.
' PlaySong switches the player to this form's playlist when needed and starts or stops playback. A
' timer tick reloads the info panel once a pending play time is more than 0.3 seconds old, then
' may start a background thread for ShowFileInfo. Search runs from the checked menu item through
' SetSearchMatch to SearchRows, which hides rows whose title, artist or album text, or its pinyin
' forms, do not contain the search box text.
Imports Welmero
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device
Imports Welmero.Database
Imports System.Threading
Imports Welmero.CoreFoundation.Interface
Imports System.Text
Namespace Welmero.AppUnion
Partial Class BaseMusicForm
    Inherits tbBaseGuiForm
#Region "变量定义"

    ''' <summary>
    ''' Holds the most recent ShowFileInfo thread; each call to startShowInfoTread starts a new one.
    ''' </summary>
    Private _threadPlaying As Thread
    Friend dgView As tbDataGridView
    '是否允许右侧显示文件信息

    Private _playTime As Double

    ''' <summary>
    ''' Set to True just before the ShowFileInfo thread starts.
    ''' </summary>
    Private _showTipInfo As Boolean

#End Region
#Region "IPOD文件显示"
    Private Function IsUnionIpodFile(ByVal f As String) As Boolean
        ' Returns False only when both conditions hold: the path does not end in "ipod"
        ' (case-insensitive) and the OS version is below 6.1. Any path passes on 6.1 or later.
        If Not f.EndsWith("ipod", StringComparison.OrdinalIgnoreCase) AndAlso Environment.OSVersion.Version < New Version("6.1") Then Return False Else Return True
    End Function
#End Region
#Region "播放一个音乐"
    '播放音乐
    Private Sub PlaySong(ByVal index As Integer, Optional ByVal isPlay As Boolean = True)
        If mPlayer Is Nothing OrElse mPlayer.CurrentUserPlaylist Is Nothing Then Return
        ' If the player's current playlist is not this form's, it switches to this form's playlist
        ' type first, so index refers to this form's list.
        If mPlayer.CurrentUserPlaylist.Name <> Me.Name Then
            mPlayer.SetUserPlaylist(mPlayer.GetUserPlaylist(Me.GetPlayListType))
        End If
        Dim f As String = mPlayer.CurrentUserPlaylist.Urls(index) '得到所选择的音乐文件
        If Not IsUnionIpodFile(f) Then
            ' The rejected path is shown with its leading dots trimmed off.
            MessageBox.Show(String.Format(Language.GetString(5022), f.TrimStart("."c)), Language.Others, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return
        End If
        mApplication.PlayListForm.ShowList()
        '播放
        mPlayer.PlaySource = PlaySource.FileList '设置播放资源
        ' With isPlay False the source is still set to the file list, but playback stops.
        If isPlay Then
            mPlayer.Play(index)
        Else
            mPlayer.Stop()
        End If
    End Sub
#End Region
#Region "显示歌曲信息"
    Private Sub startShowInfoTread()
        Try
            _showTipInfo = True
            ' Because the field is cleared first, the check below always passes and each call
            ' starts a new thread.
            _threadPlaying = Nothing
            If _threadPlaying Is Nothing Then
                _threadPlaying = New Thread(AddressOf ShowFileInfo)
                ' As a background, below-normal thread it will not keep the process alive or slow
                ' the UI.
                _threadPlaying.IsBackground = True
                _threadPlaying.Priority = ThreadPriority.BelowNormal
                _threadPlaying.Start()
            End If
        Catch ex As Exception

        End Try
    End Sub
#End Region
#Region "播放一个音乐"
    Private Sub playerTimer_Timer()
        ' Acts only when a play time is pending and more than 0.3 s have passed since it. For
        ' example, a play time of 100.0 is skipped at a timer value of 100.2 and handled at 100.4.
        If _playTime = 0 OrElse DateAndTime.Timer - _playTime <= 0.3 Then Return
        If mInfo Is Nothing OrElse mAllowShowRightInfo = False Then Return
        ' Cleared before the reload so that later ticks do not repeat it.
        _playTime = 0
        ' Allows three Reload attempts with a one-second wait after the first two failures. After
        ' the third failure the method goes on as if the reload had succeeded.
        Dim i As Integer = 3
wait_load:
        Try
            mInfo.Reload(True)
        Catch ex As Exception
            i -= 1
            If i > 0 Then
                Utility.WaitSeconds(1)
                GoTo wait_load
            End If
        End Try
        If btnExpand.Checked Then Me.startShowInfoTread()
        mInfo.PlayLock()
    End Sub

    ''' <summary>
    ''' The argument is not used; the button that is checked follows mAllowShowRightInfo.
    ''' </summary>
    Private Sub SetShowInfoButton(ByVal value As Boolean)
        If mAllowShowRightInfo Then
            btnExpand.Checked = True
        Else
            btnCollapse.Checked = True
        End If
    End Sub
#End Region
#Region "同步到设备"
    Protected Overridable Sub SyncToDevice(ByVal device As iPhoneDevice)
        Try
            Dim files As New List(Of String)
            ' Uses the Url1 cell of each selected row. With no selection nothing is sent, and any
            ' error is shown to the user.
            For Each r As tbDataGridViewRow In Me.dgView.SelectedRows
                Dim file As String = CStr(r.Cells("FilePath").Value)
                files.Add(file)
            Next
            If files.Count > 0 Then
                ' Every selected path is sent to the device as music in a single call.
                device.FuncAddMedia(files, MediaKind.music)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, Language.Others, MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Try
    End Sub
#End Region
#Region "显示缩略图"
    Private Function GetPlayListImage(ByVal device As iPhoneDevice) As Image
        Dim tp As String = device.ProductType
        ' The product type is lowercased, so only "ipad1,1" in any case gets the iPad image. Every
        ' other device gets the generic iOS image.
        Select Case tp.ToLower()
            Case "ipad1,1"
                Return GuiHelper.GetMouseStateImage(My.Resources.TreeNode_iPad_New, 0, 2)
            Case Else
                Return GuiHelper.GetMouseStateImage(My.Resources.TreeNode_iOS, 0, 2)
        End Select
    End Function
#End Region
#Region "显示选择的歌曲数量"
    Protected Sub SetSelectMulitMusicMessage()
        mApplication.StatusLabel.Text = Language.GetString(5107)
        If dgView.SelectedRows.Count > 0 Then
            ' The count is appended only when at least one row is selected. Otherwise the status
            ' shows the base text alone.
            mApplication.StatusLabel.Text &= " " & String.Format(Language.GetString(5108), dgView.SelectedRows.Count)
        End If
    End Sub
#End Region
#Region "搜索"
    Private Sub SetSearchMatch(ByVal str As String)
        ' Layout is suspended while many rows change visibility and resumed after.
        Me.dgView.SuspendLayout()
        ' The argument is the name of the search menu item checked.
        Select Case str
            ' A name that matches no case leaves row visibility as it is.
            Case "tsmiAll"
                SearchRowsOf(Me, True, True, True)
            Case "tsmiTitle"
                Me.SearchRows(True, False, False)
            Case "tmsiArtist"
                Me.SearchRows(False, True, False)
            Case "tsmiAlbum"
                Me.SearchRows(False, False, True)
        End Select
        Me.dgView.ResumeLayout()
    End Sub
    '根据设置对dgview选择的行进行搜索
    Private Sub SearchRows(ByVal SearchName As Boolean, ByVal SearchSinger As Boolean, ByVal SearchAlbum As Boolean)
        Dim DiskInfoTitle As String
        Dim titlePingYin As String
        Dim titlePingYindiy As String
        Dim strSinger As String
        Dim singerPingYin As String
        Dim singerPingYindiy As String
        Dim strAlbum As String
        Dim albumPingYin As String
        Dim albumPingYindiy As String
        ' For each row, a match on an enabled field shows the row and skips the later fields, and
        ' a miss hides it and moves on to the next enabled field. An empty search box shows every
        ' row.
        For Each r As DataGridViewRow In Me.dgView.Rows
            Dim SearchText As String = Me.txtSearch.Text.ToLower()
            If SearchName Then
                DiskInfoTitle = CStr((r.Cells("Title").Value & "").Trim())
                ' Matching also checks the title's pinyin in ASCII and upper-first forms, so
                ' typing a romanized spelling can find a Chinese title.
                titlePingYin = PinYinClass.MakePinYin(DiskInfoTitle, PinYinOptions.Ascii)
                titlePingYindiy = PinYinClass.MakePinYin(DiskInfoTitle, PinYinOptions.UpperFirst)
                If SearchText.Length > 0 AndAlso Not DiskInfoTitle.ToLower().Contains(SearchText) AndAlso Not titlePingYin.ToLower().Contains(SearchText) AndAlso Not titlePingYindiy.ToLower().Contains(SearchText) Then
                    r.Visible = False
                Else
                    r.Visible = True
                    Continue For
                End If
            End If
            If SearchSinger Then
                strSinger = CStr((r.Cells("Artist").Value & "").Trim())
                singerPingYin = PinYinClass.MakePinYin(strSinger, PinYinOptions.Ascii)
                singerPingYindiy = PinYinClass.MakePinYin(strSinger, PinYinOptions.UpperFirst)
                If SearchText.Length <= 0 OrElse strSinger.ToLower().Contains(SearchText) OrElse singerPingYin.ToLower().Contains(SearchText) OrElse singerPingYindiy.ToLower().Contains(SearchText) Then
                    r.Visible = True
                    Continue For
                End If
                r.Visible = False
            End If
            If SearchAlbum Then
                strAlbum = CStr((r.Cells("Album").Value & "").Trim())
                albumPingYin = PinYinClass.MakePinYin(strAlbum, PinYinOptions.Ascii)
                albumPingYindiy = PinYinClass.MakePinYin(strAlbum, PinYinOptions.UpperFirst)
                If SearchText.Length <= 0 OrElse strAlbum.ToLower().Contains(SearchText) OrElse albumPingYin.ToLower().Contains(SearchText) OrElse albumPingYindiy.ToLower().Contains(SearchText) Then
                    r.Visible = True
                Else
                    r.Visible = False
                End If
            End If
        Next
    End Sub

    Private Sub DoSearch(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Only the first checked item is used. If no item is checked, the search does nothing.
        For Each item As ToolStripMenuItem In menuSearch.Items
            If item.Checked Then
                Me.SetSearchMatch(item.Name)
                Return
            End If
        Next
    End Sub

    Protected Sub txtSearch_SearchTypeClick(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The menu opens 10 px from the left edge of the search box, 4 px above its bottom.
        menuSearch.Show(txtSearch, New Point(10, txtSearch.Height - 4))
    End Sub

    Private Sub ResetSearchMatch(ByVal sender As Object, ByVal e As System.EventArgs)
        For Each item As ToolStripMenuItem In menuSearch.Items
            item.Checked = False
        Next
        ' Resetting unchecks every item and then searches all fields.
        Me.tsmiAll.Checked = True
        Me.SetSearchMatch("tsmiAll")
    End Sub
#End Region
End Class
End Namespace
