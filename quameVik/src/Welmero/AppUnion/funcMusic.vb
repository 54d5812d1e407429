' Connects the music library manager, the multi-threaded downloader and the plugin player to the
' main tree view and to one BaseMusicForm per music list. The constructor resolves the shared
' services, subscribes to their events, builds the fixed tree nodes and then starts the import.
' Each form is held in mDictMusicForm under its tree-node name, which is also used as the player's
' user-playlist name. Library, download and player events are fanned out to those forms and to the
' node counters. Lyrics are looked up on a background thread and shown in a lyrics window that is
' created on first use, with calls sent to the UI thread through Invoke.
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports System.ComponentModel
Imports System.IO
Imports System.Threading
Imports System.Web

Namespace Welmero.AppUnion
Partial Public Class funcMusic
    Implements IDisposable
    ''' <summary>
    ''' Host application; it is also cast to IServiceProvider to fetch the shared MusicManage,
    ''' MultiThreadDownload, IPluginPlayer and IPluginLogin instances.
    ''' </summary>
    Dim mApplication As IApplication = Nothing
    Dim mMusicManage As MusicManage
    Dim mDownload As MultiThreadDownload
    Dim mMusicKey As String
    ''' <summary>
    ''' Forms keyed by tree-node name. The same key is checked against the player's current playlist
    ''' name in SearchLrc and passed to RemoveUserPlaylist in RemoveMusicNode. Many handlers index
    ''' the all-music entry directly, so it must be registered (InitPopMenu) before they run.
    ''' </summary>
    Dim mDictMusicForm As New Dictionary(Of String, BaseMusicForm)()
    ''' <summary>
    ''' The same player object is cast to IWMPPlayer for playlists and events and to IWMPControls
    ''' for position and Play.
    ''' </summary>
    Dim mPlayer As IPluginPlayer
    ''' <summary>
    ''' Created lazily by ShowLrc and kept for the life of this object; OnCurrentPositionChange
    ''' relies on it already existing.
    ''' </summary>
    Dim mFrmLyrics As frmLyrics
    Dim mThreadLrc As Thread
    ''' <summary>
    ''' Read and cleared by OnPlaylistChange; while it is True, the next call switches to a fixed
    ''' playlist instead of following the tree selection.
    ''' </summary>
    Dim mChangePlaylist As Boolean = False
    ''' <summary>
    ''' Set by OnWebMusicPlay just before playback so that OnPlayStartBefore can hand it to the
    ''' player as the current song info.
    ''' </summary>
    Dim mWebMusicInfo As MusicInfo = Nothing
    Dim mCurrentNode As tbTreeNode = Nothing
    Dim mLanguage As LanguageInterface
    ''' <summary>
    ''' Last-resort lyric source for SearchLrc; it is created at the end of InitPopMenu.
    ''' </summary>
    Dim mQianQianLrcer As QianQianLrcer = Nothing

    ''' <summary>
    ''' The language interface is captured before InitPopMenu because node captions built there are
    ''' read from it.
    ''' </summary>
    Sub New(ByVal application As IApplication)
        mApplication = application
        mLanguage = mApplication.Language
        InitPopMenu()
    End Sub

    ''' <summary>
    ''' Each subscription below removes the handler before adding it. Removing a handler that is not
    ''' attached does nothing in VB, so each pair leaves exactly one subscription even if this runs
    ''' more than once.
    ''' </summary>
    Private Sub InitPopMenu()
        mMusicKey = "String_215788"
        ' Services come from the host through IServiceProvider; the CType fails if the host
        ' returns a different type.
        mMusicManage = CType(CType(mApplication, IServiceProvider).GetService(GetType(MusicManage)), MusicManage)
        RemoveHandler mMusicManage.UploadWave, AddressOf OnUploadWave
        RemoveHandler mMusicManage.MusicImport, AddressOf OnMusicImport
        RemoveHandler mMusicManage.InitMusicTreeNode, AddressOf OnInitMusicTreeNode
        RemoveHandler mMusicManage.MusicCompareCompleted, AddressOf OnMusicCompareCompleted
        RemoveHandler mMusicManage.MusicAnalysisProgress, AddressOf OnMusicAnalysisProgress
        RemoveHandler mMusicManage.MusicAnalysisCompleted, AddressOf OnMusicAnalysisCompleted
        RemoveHandler mMusicManage.SubThreadDone, AddressOf OnSubThreadDone
        AddHandler mMusicManage.UploadWave, AddressOf OnUploadWave
        '导入音乐目录事件
        AddHandler mMusicManage.MusicImport, AddressOf OnMusicImport
        AddHandler mMusicManage.InitMusicTreeNode, AddressOf OnInitMusicTreeNode
        AddHandler mMusicManage.MusicCompareCompleted, AddressOf OnMusicCompareCompleted
        AddHandler mMusicManage.MusicAnalysisProgress, AddressOf OnMusicAnalysisProgress
        AddHandler mMusicManage.MusicAnalysisCompleted, AddressOf OnMusicAnalysisCompleted
        AddHandler mMusicManage.SubThreadDone, AddressOf OnSubThreadDone
        mDownload = CType(CType(mApplication, IServiceProvider).GetService(GetType(MultiThreadDownload)), MultiThreadDownload)
        RemoveHandler mDownload.DownloadItemCompleted, AddressOf OnDownloadItemCompleted
        AddHandler mDownload.DownloadItemCompleted, AddressOf OnDownloadItemCompleted
        ' Player events are declared on IWMPPlayer, while GotoAllMusicEvevt is declared on
        ' IPluginPlayer itself, which is why the casts differ.
        mPlayer = CType(CType(mApplication, IServiceProvider).GetService(GetType(IPluginPlayer)), IPluginPlayer)
        '初始化播放器事件
        RemoveHandler CType(mPlayer, IWMPPlayer).PlayStartBefore, AddressOf OnPlayStartBefore
        AddHandler CType(mPlayer, IWMPPlayer).PlayStartBefore, AddressOf OnPlayStartBefore
        RemoveHandler CType(mPlayer, IWMPPlayer).PlayStart, AddressOf OnPlayStart
        AddHandler CType(mPlayer, IWMPPlayer).PlayStart, AddressOf OnPlayStart
        RemoveHandler CType(mPlayer, IWMPPlayer).CurrentPositionChange, AddressOf OnCurrentPositionChange
        AddHandler CType(mPlayer, IWMPPlayer).CurrentPositionChange, AddressOf OnCurrentPositionChange
        RemoveHandler CType(mPlayer, IWMPPlayer).PlayStateChange, AddressOf OnPlayStateChange
        AddHandler CType(mPlayer, IWMPPlayer).PlayStateChange, AddressOf OnPlayStateChange
        RemoveHandler CType(mPlayer, IWMPPlayer).PlayMediaTime, AddressOf OnPlayMediaTime
        AddHandler CType(mPlayer, IWMPPlayer).PlayMediaTime, AddressOf OnPlayMediaTime
        RemoveHandler mPlayer.GotoAllMusicEvevt, AddressOf OnGotoAllMusicByPath
        AddHandler mPlayer.GotoAllMusicEvevt, AddressOf OnGotoAllMusicByPath
        RemoveHandler mApplication.MainFormClosing, AddressOf OnMainFormClosing
        AddHandler mApplication.MainFormClosing, AddressOf OnMainFormClosing
        ' The extra user playlist is registered before any tree node or form exists, so
        ' OnWebMusicPlay can find it later.
        AddWebPlaylist()

        ' The top music node is reused when it already exists and is added at the tree root
        ' otherwise.
        Dim MyMusicNode As tbTreeNode = CType(mApplication.MainTreeView, tbTreeView).Nodes(MY_MUSIC_NODE)
        If MyMusicNode Is Nothing Then
            MyMusicNode = mApplication.MainTreeView.Nodes.Add("鬝0098_鬩179_29879_36564员", mLanguage.GetString("鬝0099_鬩10191_38899_23186员"), True)
        End If
        ' Creates or reuses the all-music child node and registers its form in mDictMusicForm. The
        ' form option is on and there is no discharge button, so this node cannot be removed with
        ' OnDischargeButtonClick.
        Dim AllMusicNode As tbTreeNode = AddMusicNode(CType(10000, FunctionKey), "鬝0101_鬩70_31243_27468员", mLanguage.GetString("鬝0102_鬩3578_20840_37096员"), My.Resources.TreeNode_allmusic, MyMusicNode, True, True, False)
        AllMusicNode.Collapse()
        '改变删除按钮事件
        RemoveHandler mApplication.MainTreeView.DischargeButtonClick, AddressOf OnDischargeButtonClick
        AddHandler mApplication.MainTreeView.DischargeButtonClick, AddressOf OnDischargeButtonClick
        ' The import starts only after every handler above is attached, including the tree-init
        ' and analysis handlers that read mDictMusicForm.
        mMusicManage.StartImportMusic()
        mQianQianLrcer = New QianQianLrcer()
    End Sub

    '主线程下载完歌曲更新视图
    Private Sub OnDownloadItemCompleted(ByVal sender As Object, ByVal e As MultiThreadDownloadCompletedEventArgs)
        Dim downloadedCount As Integer
        Dim itemInfo As MultiThreadDownloadItem = CType(sender, MultiThreadDownloadItem)
        ' Cancelled, partial and sizeless downloads are ignored. For example, 500 of 1000 bytes
        ' received exits here, and a ResourceSize of 0 exits on the next line.
        If e.Cancel Then Exit Sub
        If e.ReceiveSize < e.ResourceSize Then Exit Sub
        If e.ResourceSize <= 0 Then Exit Sub
        Dim FolderPath As String = Path.GetDirectoryName(e.FilePath)
        If itemInfo.ItemInfo.[Class] <> ResourceClass.Song Then Exit Sub
        ' When the folder check passes and the database already lists files for that folder,
        ' nothing is added or counted.
        If mMusicManage.CheckMusicFolderExist(FolderPath) AndAlso mMusicManage.MusicDB.Get_MusicInfo_FilePath_byFolders(FolderPath).Count <> 0 Then Exit Sub
        ' The folder holds only the downloaded file and is marked SearchResult, the same state
        ' OnMusicAddFile uses for ad-hoc folders.
        Dim folder As FolderInfo = MusicSearch.CreateOtherFolderInfo(FolderPath)
        Dim lstFiles As New List(Of String)
        lstFiles.Add(e.FilePath)
        folder.SongList.AddRange(lstFiles)
        folder.MonitorState = MonitorState.SearchResult
        Dim listNode As tbTreeNode = mApplication.MainTreeView.Nodes(BaseMusicForm.ALL_MUSIC_PLAY_LIST)
        ' The tree view's Tag serves as a running count of downloaded songs; Val of an empty Tag
        ' gives 0. For example, Tag "3" plus one song becomes 4. ReloadMusicCount adds this number
        ' to its total.
        downloadedCount = CInt(Val(mApplication.MainTreeView.Tag & ""))
        mApplication.MainTreeView.Tag = downloadedCount + folder.SongList.Count
        ' The node's count string is incremented the same way, so "12" becomes "13" and an empty
        ' count becomes "1".
        listNode.NodeCountNumber = CStr(Val(listNode.NodeCountNumber & "") + folder.SongList.Count)

        ' The folder is handed to MusicManage only after both counters are updated.
        mMusicManage.AddMusicFolder(folder)
    End Sub

    '事件，播放器播放位置改变时触发事件
    Private Sub OnCurrentPositionChange(ByVal sender As Object, ByVal e As MediaPlayPositionChangedEventArgs)
        ' Keeps the lyrics window in step with playback by passing it the player's current
        ' position.
        mFrmLyrics.PositionChange(CType(mPlayer, IWMPControls).CurrentPosition)
    End Sub

    '当选择的歌曲列表改变时，播放器播放的歌曲列表更换为选择的歌曲列表
    Private Sub OnPlaylistChange(ByVal sender As Object, ByVal e As EventArgs)
        Dim strListName As String
        If mChangePlaylist Then
            mChangePlaylist = False
            If CType(mPlayer, IWMPPlayer).CurrentUserPlaylist.Name = "String_216036" Then Return
            CType(mPlayer, IWMPPlayer).CurrentUserPlaylist = CType(mPlayer, IWMPPlayer).GetUserPlaylist("String_216046")
            Return
        End If

        If mApplication.MainTreeView.SelectedNode Is Nothing Then Return
        strListName = mApplication.MainTreeView.SelectedNode.Name
        ' The player is fetched again from the service provider before its playlist is compared
        ' and replaced.
        mPlayer = CType(CType(mApplication, IServiceProvider).GetService(GetType(IPluginPlayer)), IPluginPlayer)
        ' Returns when the selected list is already current, so the playlist is not reassigned
        ' needlessly.
        If strListName = CType(mPlayer, IWMPPlayer).CurrentUserPlaylist.Name Then Return
        CType(mPlayer, IWMPPlayer).CurrentUserPlaylist = CType(mPlayer, IWMPPlayer).GetUserPlaylist(strListName)
    End Sub

    '事件，由播放器的播放状态改变事件触发
    Private Sub OnPlayStateChange(ByVal sender As Object, ByVal e As MediaPlayStateChangedEventArgs)
        ' State changes are broadcast only while media is loaded, because the URL of that media is
        ' what each form matches against.
        If CType(mPlayer, IWMPPlayer).CurrentMedia IsNot Nothing Then
            SetPlayStatus(CType(mPlayer, IWMPPlayer).CurrentMedia.sourceURL, e.NewPlayState)
        End If
    End Sub

    '播放器准备播放媒体资源，设置播放信息
    Private Sub OnPlayStartBefore(ByVal sender As Object, ByVal e As MediaUrlEventArgs)
        ' Clears the lyrics before a new track starts; it also creates the lyrics window on the
        ' first play.
        ShowLrc("", True)
        ' The current song info is chosen by playlist. A web track uses the info stored by
        ' OnWebMusicPlay, one fixed list keeps whatever info is already set, another fixed list
        ' takes mWebMusicInfo even when it is Nothing, and a local file list reads the info from
        ' the file.
        If CType(mPlayer, IWMPPlayer).CurrentUserPlaylist.Name = WEB_PLAYLIST AndAlso mWebMusicInfo IsNot Nothing Then
            mPlayer.CurrentMp3Info = mWebMusicInfo
        ElseIf CType(mPlayer, IWMPPlayer).CurrentUserPlaylist.Name = "鬝0135_鬩22462_21040_24187员" Then
            Return
        ElseIf CType(mPlayer, IWMPPlayer).CurrentUserPlaylist.Name = "鬝0133_鬩4909_37844_38409员" Then
            mPlayer.CurrentMp3Info = mWebMusicInfo
        ElseIf CType(mPlayer, IWMPPlayer).PlaySource = PlaySource.FileList AndAlso File.Exists(e.PlayUrl) Then
            '资源来源是磁盘文件
            '设置播放信息
            mPlayer.CurrentMp3Info = New MusicInfo(e.PlayUrl)
        End If
    End Sub

    ''' <summary>
    ''' After playback starts, updates every form's play marker and starts a lyric lookup for local
    ''' files. Three fixed playlists skip both steps, and any error is ignored.
    ''' </summary>
    Private Sub OnPlayStart(ByVal sender As Object, ByVal e As MediaUrlEventArgs)
        If CType(mPlayer, IWMPPlayer).CurrentUserPlaylist Is Nothing Then Return
        Select Case CType(mPlayer, IWMPPlayer).CurrentUserPlaylist.Name
            Case "鬝0141_鬩50_38899_33786员"
                Return
            Case "鬝0139_鬩5757_28857_35272员"
                Return
            Case "鬝0140_鬩4934_37844_19968员"
                Return
        End Select
        Try
            Dim strUrl As String = CType(mPlayer, IWMPPlayer).CurrentMedia.sourceURL
            SetPlayStatus(strUrl, CType(mPlayer, IWMPPlayer).PlayState)
            If File.Exists(strUrl) Then
                ' The lookup runs on a background thread, so a slow web request neither blocks the
                ' UI nor keeps the process alive at exit.
                Dim thdLrc As New Thread(New ParameterizedThreadStart(AddressOf SearchLrc))
                thdLrc.IsBackground = True
                thdLrc.Start(strUrl)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Lyric lookup for one local file, run on a background thread. It tries, in order: the path
    ''' already stored in the database, a saved file found by Common.GetLrcPath, web content fetched
    ''' by DNA or by web id, and finally the QianQian source. Content found on the web is written to
    ''' a file, stored in the database and broadcast through OnMusicMod.
    ''' </summary>
    Private Sub SearchLrc(ByVal state As Object)
        Try
            Dim myUrl As String = CStr(state) '获取当前播放的歌曲文件名
            Dim lrc As String = ""
            Dim musicid As Integer = -1
            ' Only playlists that have a registered form are searched; for any other list, lrc
            ' stays empty and the window is still updated at the end.
            Dim strListName As String = CType(mPlayer, IWMPPlayer).CurrentUserPlaylist.Name
            If mDictMusicForm.ContainsKey(strListName) Then
                Dim mp3 As MusicInfo = mMusicManage.MusicDB.Get_MusicInfo_ByFilePath(MusicState.List, myUrl)
                lrc = mMusicManage.MusicDB.Get_LrcPath(myUrl)
                ' A stored lyric path is reused only if the file still exists, and then the song
                ' info is only re-broadcast. mp3 may be Nothing when the database has no entry for
                ' the file.
                If lrc.Length > 0 AndAlso File.Exists(lrc) Then
                    OnMusicMod(Nothing, mp3)
                Else
                    ' The id is -1 when the file has no usable web match (see GetMusicId).
                    musicid = GetMusicId(myUrl)
                    If mp3 IsNot Nothing Then
                        Dim blnFound As Boolean = False
                        ' The saved-path step looks beside the song and in the lyrics folder,
                        ' so it runs without a web id (-1) too. An id of 0 skips it but is not
                        ' negative, so it goes to GetLrcContentById, not to the DNA search.
                        If musicid <> 0 Then
                            lrc = Common.GetLrcPath(New String() {mp3.Artist}, mp3.Title, musicid, myUrl)
                            If lrc.Length > 0 AndAlso File.Exists(lrc) Then
                                mMusicManage.MusicDB.Update_MusicInfo_Lrc(myUrl, lrc)
                                mp3.LrcPath = lrc
                                OnMusicMod(Nothing, mp3)
                                blnFound = True
                            End If
                        End If

                        If Not blnFound Then
                            Dim LrcContent As String = ""
                            ' GetDnaLrcContent takes the id ByRef and may overwrite it with the id
                            ' in the response. For example, -1 going in and 25 coming back means
                            ' the file is later saved under id 25.
                            If musicid < 0 Then
                                LrcContent = GetDnaLrcContent(mp3.Mp3DNA, mp3.Duration, musicid) '根据DNA搜索歌词
                            Else
                                LrcContent = GetLrcContentById(musicid)
                            End If
                            ' The QianQian lookup is reached only when the DNA or id lookup
                            ' returned nothing.
                            If LrcContent.Length <= 0 Then
                                '尝试从qianqian音乐上去搜索
                                LrcContent = mQianQianLrcer.DownloadLrc(mp3.Artist, mp3.Title)
                            End If

                            If LrcContent.Length > 0 Then
                                ' The save path is built from the artist, the title and the
                                ' possibly updated id, not from the song's own location.
                                lrc = Common.BuildLrcPath(New String() {mp3.Artist}, mp3.Title, musicid)
                                Try
                                    If LrcContent.Length > 0 AndAlso lrc.Length > 0 Then
                                        If File.Exists(lrc) Then
                                            File.Delete(lrc)
                                        End If
                                        Using ssr As New StreamWriter(lrc, False, System.Text.Encoding.UTF8)
                                            ssr.Write(LrcContent)
                                        End Using
                                        ' The path is set on the info and stored in the database
                                        ' before the broadcast, so forms that receive OnMusicMod
                                        ' see the new path.
                                        mp3.LrcPath = lrc
                                        mMusicManage.MusicDB.Update_MusicInfo_Lrc(myUrl, lrc)
                                        OnMusicMod(Nothing, mp3)
                                    End If
                                Catch ex As Exception
                                    Common.Log("SearchLrc: " & ex.ToString())
                                End Try
                            End If
                        End If
                    End If
                End If
            End If
            ' Lyrics are shown only if the player is still on this file, so a slow lookup for an
            ' earlier song does not replace the lyrics of the current one.
            If CType(mPlayer, IWMPPlayer).CurrentMedia IsNot Nothing AndAlso CType(mPlayer, IWMPPlayer).CurrentMedia.sourceURL = myUrl Then
                ShowLrc(lrc, False)
            End If
        Catch ex As Exception
            ' Any failure in the lookup is logged and the window is left as it was.
            Common.Log("String_216196" & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Asks the web service for lyrics by song DNA and duration. The duration goes through CInt,
    ''' which rounds to the nearest whole number, so 215.6 becomes 216. Only the first record parsed
    ''' from the response is read: one key sets lrcid and another gives the URL-decoded lyric text.
    ''' With no record, or neither key present, it returns an empty string and leaves lrcid
    ''' unchanged.
    ''' </summary>
    Private Function GetDnaLrcContent(ByVal name As String, ByVal serial As Double, ByRef lrcid As Integer) As String
        Dim dst As Dictionary(Of String, String) = Nothing
        Dim lrc As String = ""
        ' The DNA string is URL-encoded because it is placed into the query of the format URL.
        Dim Url As String = String.Format(WebUrl.LoadLRCByDNAUrl, HttpUtility.UrlEncode(name), CInt(serial))
        Dim buffer As String = Common.GetContentStringFromUrl(Url, System.Text.Encoding.UTF8)
        dst = Utility.GetDictsFromWebContent(buffer).FirstOrDefault()
        If dst Is Nothing Then Return lrc
        For Each key As String In dst.Keys
            ' Keys are lower-cased before matching, so differences in case in the response do not
            ' matter.
            Select Case key.ToLower
                Case "鬝0186_鬩1094_26356_784员"
                    lrcid = CInt(dst(key)) '设置LRCID。用于默认保存歌词的文件名
                Case "鬝0187_鬩841_35789员"
                    lrc = HttpUtility.UrlDecode(dst(key))
            End Select
        Next
        Return lrc
    End Function

    ''' <summary>
    ''' Returns the raw response as lyric text; an empty response makes SearchLrc fall back to
    ''' QianQian.
    ''' </summary>
    Private Function GetLrcContentById(ByVal Id As Integer) As String
        Dim content As String = Common.GetContentStringFromUrl(String.Format(WebUrl.ParaMainLoadLRC, Id), System.Text.Encoding.UTF8)
        Return content
    End Function

    ''' <summary>
    ''' Shows lyrics in the single lyrics window and creates it on the first call. Calls from other
    ''' threads, such as SearchLrc, are re-sent to the window's thread with the same arguments. With
    ''' bAutoHide set, or no current song info, the title and artist are cleared. Any error is
    ''' ignored.
    ''' </summary>
    Private Sub ShowLrc(ByVal lrcFile As String, Optional ByVal bAutoHide As Boolean = False)
        Try
            If mFrmLyrics Is Nothing Then
                mFrmLyrics = New frmLyrics(mApplication)
                mFrmLyrics.mSong = mLanguage.GetString("鬝0142_鬩893_27468_27468员") & mLanguage.GetString("鬝0143_鬩3578_37229_25344员")
                mFrmLyrics.mSinger = mLanguage.GetString("String_216358") & mLanguage.GetString("String_216422")
                ' The window is centred at the bottom of the working area. For example, a width of
                ' 1920 and a form width of 600 give x = 660, and a height of 1040 and a form
                ' height of 120 give y = 920.
                mFrmLyrics.Location = New System.Drawing.Point(CInt((My.Computer.Screen.WorkingArea.Width - mFrmLyrics.Width) / 2), My.Computer.Screen.WorkingArea.Height - mFrmLyrics.Height)
                mFrmLyrics.Show()
            End If
            If mFrmLyrics.InvokeRequired Then
                ' Invoke blocks until the UI thread has run ShowLrc, and the Return stops the rest
                ' from running on the wrong thread.
                mFrmLyrics.Invoke(New ShowLrcHandler(AddressOf ShowLrc), New Object() {lrcFile, bAutoHide})
                Return
            End If
            ' The window is hidden for one fixed playlist and shown for every other one.
            If CType(mPlayer, IWMPPlayer).CurrentUserPlaylist.Name = "String_216464" Then
                mFrmLyrics.Hide()
            Else
                mFrmLyrics.Show()
            End If
            If mPlayer.CurrentMp3Info IsNot Nothing AndAlso Not bAutoHide Then
                mFrmLyrics.LyricsChange(lrcFile, mPlayer.CurrentMp3Info.Title, mPlayer.CurrentMp3Info.Artist)
            Else
                mFrmLyrics.LyricsChange(lrcFile, "", "")
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Maps a category key to a localised caption by substring match. The first match in the order
    ''' below wins, and a key that matches nothing is returned unchanged as its own caption.
    ''' </summary>
    Private Function GetCategoryName(ByVal value As String) As String
        Dim result As String = ""
        If value.IndexOf("鬝0145_鬩137_39098员") >= 0 Then
            result = mLanguage.GetString("鬝0146_鬩1074_24425_22768员")
        ElseIf value.IndexOf("鬝0148_鬩5_28982_35502员") >= 0 Then
            result = mLanguage.GetString("鬝0149_鬩1071_28982_35502员")
        ElseIf value.IndexOf("鬝0150_鬩1031_33459_28784员") >= 0 Then
            result = mLanguage.GetString("String_216678")
        ElseIf value.IndexOf("鬝0151_鬩65_31192_28784员") >= 0 Then
            result = mLanguage.GetString("鬝0152_鬩1081_31192_28784员")
        ElseIf value.IndexOf("String_216828") >= 0 Then
            result = mLanguage.GetString("鬝0147_鬩809_31359_29230员")
        ElseIf value.IndexOf("String_216914") >= 0 Then
            result = mLanguage.GetString("鬝0144_鬩5765_36733_26410员")
        Else
            result = value
        End If
        Return result
    End Function

    ''' <summary>
    ''' Picks a tree icon by substring match on the category key. The default music icon is used
    ''' when nothing matches, and the first case gives that same icon.
    ''' </summary>
    Private Function GetCategoryIcon(ByVal value As String) As Bitmap
        Dim result As Bitmap = My.Resources.TreeNode_Music
        Select Case True
            Case value.IndexOf("鬝0153_鬩128_31238_20048员") >= 0
                result = My.Resources.TreeNode_Music
            Case value.IndexOf("鬝0155_鬩4619_24062员") >= 0
                result = My.Resources.TreeNode_kugoo
            Case value.IndexOf("鬝0154_鬩21273_21300员") >= 0
                result = My.Resources.TreeNode_qqmusic
            Case value.IndexOf("鬝0156_鬩5035_26860员") >= 0
                result = My.Resources.TreeNode_kuwo
        End Select
        Return result
    End Function

    Private Sub AddWebPlaylist()
        ' Registers one fixed user playlist name with the player.
        CType(mPlayer, IWMPPlayer).AddUserPlaylist("鬝0157_鬩10177_21040_24187员")
    End Sub

    ''' <summary>
    ''' Plays a web track. The info is stored first so that OnPlayStartBefore can apply it, then
    ''' lyrics are looked up, the URL is appended to the web playlist, that playlist is made current
    ''' and playback starts. If the playlist is missing, only the info is stored.
    ''' </summary>
    Private Sub OnWebMusicPlay(ByVal strUrl As String, ByVal info As MusicInfo)
        mWebMusicInfo = info
        '将播放歌曲添加到特定播放列表
        Dim plMusic As Components.Playlist = CType(mPlayer, IWMPPlayer).GetUserPlaylist(WEB_PLAYLIST)
        If plMusic Is Nothing Then Return
        ' Lyrics are requested before Play, so they are in the window when playback begins.
        ShowWebMusicLrc(strUrl, info)
        plMusic.Add(strUrl)
        CType(mPlayer, IWMPPlayer).PlaySource = 1
        CType(mPlayer, IWMPPlayer).CurrentUserPlaylist = plMusic
        CType(mPlayer, IWMPControls).Play()
    End Sub

    Private Sub ShowWebMusicLrc(ByVal url As String, ByVal mp3 As MusicInfo)
        Dim arrArtist As String()
        Try
            Dim strLrc As String = ""
            ' A negative MusicID skips the path lookup, and ShowLrc is then called with an empty
            ' path.
            If mp3.MusicID >= 0 Then
                ' New String(0) {} creates a one-element array, because GetLrcPath takes a list of
                ' artists.
                arrArtist = New String(0) {}
                arrArtist(0) = mp3.Artist
                strLrc = Common.GetLrcPath(arrArtist, mp3.Title, mp3.MusicID, mp3.FilePath)
            End If
            ShowLrc(strLrc)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows the import dialog modally. After OK, each folder that was in CurrentList but is
    ''' missing from the new List has its node removed without a prompt and without reloading. The
    ''' all-music form is then reloaded once and the new List goes to FirstImportMusic. For example,
    ''' CurrentList {A, B} and List {B, C} remove only A's node.
    ''' </summary>
    Private Sub OnMusicFolderAdd(ByVal sender As Object, ByVal e As EventArgs)
        Using frmImport As frmImportMusic = New frmImportMusic(mApplication)
        frmImport.BringToFront()
        frmImport.ImportStatus = ImportFolderStatus.ImportFolders
        RemoveHandler frmImport.SaveNotShowGuidFormEventHandler, AddressOf OnSaveNotShowGuidForm
        AddHandler frmImport.SaveNotShowGuidFormEventHandler, AddressOf OnSaveNotShowGuidForm
        Dim dlgResult As DialogResult = frmImport.ShowDialog()
        If dlgResult <> DialogResult.OK Then Return

        For Each folderCurrent As FolderInfo In frmImport.CurrentList
            Dim blnExist As Boolean = False
            For Each folderItem As FolderInfo In frmImport.List
                If folderItem.MusicFolder = folderCurrent.MusicFolder Then
                    blnExist = True
                End If
            Next
            If Not blnExist Then
                ' The node is looked up by the folder's category first, then by its folder path.
                Dim node As tbTreeNode = mApplication.MainTreeView.Nodes(folderCurrent.Category)
                If node Is Nothing Then
                    node = mApplication.MainTreeView.Nodes(folderCurrent.MusicFolder)
                End If
                If node IsNot Nothing Then
                    RemoveMusicNode(node, False, False)
                End If
            End If
        Next
        ' The dictionary indexer requires the all-music entry registered by InitPopMenu.
        Dim frmAll As BaseMusicForm = mDictMusicForm(BaseMusicForm.ALL_MUSIC_PLAY_LIST)
        If frmAll IsNot Nothing Then
            frmAll.ReloadAllMusic(False)
        End If
        mMusicManage.FirstImportMusic(frmImport.List)
        End Using
    End Sub

    ''' <summary>
    ''' Adds loose files to the library. The folder of the first file is taken as the folder for all
    ''' of them. The files are marked as in the playlist, and they join a folder record only when
    ''' that folder is unmonitored or is an ad-hoc SearchResult folder. The all-music list is then
    ''' reloaded and selected.
    ''' </summary>
    Private Sub OnMusicAddFile(ByRef lstFiles As List(Of String))
        If lstFiles Is Nothing Then Return
        If lstFiles.Count = 0 Then Return
        Dim strFolder As String = Path.GetDirectoryName(lstFiles(0))
        mMusicManage.CheckMusicFolderExist(strFolder)
        ' This database update runs for every call, even when the state test below keeps the files
        ' out of any folder record.
        mMusicManage.MusicDB.Update_MusicInfo_Exist_InPlayList(CType(1, PlaylistState), lstFiles, CType(1, FileState))
        Dim folder As FolderInfo = mMusicManage.MusicDB.Get_MonitoredFolder(strFolder)
        If folder Is Nothing Then
            folder = MusicSearch.CreateOtherFolderInfo(strFolder)
            folder.MonitorState = MonitorState.SearchResult
        End If
        ' A monitored folder in any other state is left alone, because its own scan covers the
        ' files. State 0 is treated like SearchResult and is converted to it.
        If folder.MonitorState = MonitorState.SearchResult OrElse folder.MonitorState = CType(0, MonitorState) Then
            folder.MonitorState = MonitorState.SearchResult
            folder.SongList.AddRange(lstFiles)
            mMusicManage.AddMusicFolder(folder)
        End If
        mDictMusicForm(BaseMusicForm.ALL_MUSIC_PLAY_LIST).ReloadAllMusic(False)
        Dim node As tbTreeNode = mApplication.MainTreeView.Nodes(BaseMusicForm.ALL_MUSIC_PLAY_LIST)
        If node Is Nothing Then Return
        mApplication.MainTreeView.SelectedNode = node
    End Sub

    Private Sub OnShowTip(ByVal sender As Object, ByVal e As EventArgs)
        ' The all-music form must already be registered, because the dictionary is indexed
        ' directly.
        If mDictMusicForm IsNot Nothing Then
            mDictMusicForm(BaseMusicForm.ALL_MUSIC_PLAY_LIST).ShowTipForm(mLanguage.GetString("String_217176"))
        End If
    End Sub

    ''' <summary>
    ''' Only nodes with a registered form can be removed; the user is asked first and the all-music
    ''' list is reloaded afterwards.
    ''' </summary>
    Private Sub OnDischargeButtonClick(ByVal sender As Object, ByVal e As tbTreeView_DischargeButtonClick_EventArgs)
        If e.Node Is Nothing Then Return
        If Not mDictMusicForm.ContainsKey(e.Node.Name) Then Return
        RemoveMusicNode(e.Node, True, True)
    End Sub

    ''' <summary>
    ''' Removes the nodes for the folders of the given songs, one by one. Each removal asks for
    ''' confirmation, and DoEvents lets the UI repaint between them.
    ''' </summary>
    Private Sub RemoveMusicNodes(ByVal lstMusicInfos As List(Of MusicInfo))
        Dim rootNode As tbTreeNode = mApplication.MainTreeView.Nodes(MY_MUSIC_NODE)
        Dim allMusicNode As tbTreeNode = rootNode.ChildNodes(BaseMusicForm.ALL_MUSIC_PLAY_LIST)
        For Each info As MusicInfo In lstMusicInfos
            Dim node As tbTreeNode = allMusicNode.ChildNodes(info.MusicFolder)
            If node IsNot Nothing AndAlso mDictMusicForm.ContainsKey(node.Name) Then
                RemoveMusicNode(node, True, True)
            End If
            System.Windows.Forms.Application.DoEvents()
        Next
    End Sub

    ''' <summary>
    ''' Removes a music list. The steps are: confirm (No is the default button), detach the node
    ''' from the all-music node, drop the player playlist, select the all-music node, and update the
    ''' database for its folders. It then removes those files from the all-music playlist and the
    ''' other forms, and finally unsubscribes and closes the form.
    ''' </summary>
    Private Sub RemoveMusicNode(ByVal node As tbTreeNode, ByVal blnAsk As Boolean, Optional ByVal blnReload As Boolean = True)
        If blnAsk AndAlso MessageBox.Show(mLanguage.GetString("String_217290"), mLanguage.GetString("String_217378"), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button2) = DialogResult.No Then
            Return
        End If
        Dim rootNode As tbTreeNode = mApplication.MainTreeView.Nodes(MY_MUSIC_NODE)
        Dim allMusicNode As tbTreeNode = rootNode.ChildNodes(BaseMusicForm.ALL_MUSIC_PLAY_LIST)
        ' Only a direct child of the all-music node is detached from the tree; a node stored
        ' elsewhere stays in place.
        Dim childNode As tbTreeNode = allMusicNode.ChildNodes(node.Name)
        If childNode IsNot Nothing Then
            childNode.Remove()
        End If
        CType(mPlayer, IWMPPlayer).RemoveUserPlaylist(node.Name)
        mApplication.MainTreeView.SelectedNode = allMusicNode
        Dim lstFiles As New List(Of String)
        ' The node's Tag holds the CategoryInfo set by OnInitMusicTreeNode; without it the file
        ' list stays empty and no database change is made.
        Dim info As CategoryInfo = CType(node.Tag, CategoryInfo)
        If info IsNot Nothing AndAlso info.Folders IsNot Nothing Then
            mMusicManage.MusicDB.Update_MonitoredFolderNotExist(info.Folders)
            mMusicManage.MusicDB.Update_MusicInfo_Exist_InPlayList_byFolder(CType(0, PlaylistState), info.Folders)
            mMusicManage.DeleteAnalysisFolder(info.Folders)
            ' The file list is read after the folders are marked as not in the playlist, so it
            ' lists exactly the files that were just removed.
            lstFiles = mMusicManage.MusicDB.Get_MusicInfo_FilePath_byFolders(info.Folders)
            System.Windows.Forms.Application.DoEvents()
        End If
        If lstFiles.Count > 0 Then
            Dim plMusic As Components.Playlist = CType(mPlayer, IWMPPlayer).GetUserPlaylist(BaseMusicForm.ALL_MUSIC_PLAY_LIST)
            If plMusic IsNot Nothing Then
                For Each strFile As String In lstFiles
                    plMusic.Remove(strFile)
                Next
                System.Windows.Forms.Application.DoEvents()
            End If
        End If
        ' DelMusic runs even with an empty list, so the node counts are always recomputed.
        DelMusic(lstFiles, blnReload)

        Dim strKey As String = node.Name
        ' Unsubscribing before Close ensures the closing form can no longer raise events into this
        ' class.
        If Not mDictMusicForm.ContainsKey(strKey) Then Return
        Dim frm As BaseMusicForm = mDictMusicForm(strKey)
        RemoveHandler frm.PlayStatusChange, AddressOf SetPlayStatus
        RemoveHandler frm.WebMusicPlay, AddressOf OnWebMusicPlay
        RemoveHandler frm.MusicMod, AddressOf OnMusicMod
        RemoveHandler frm.MusicDel, AddressOf OnMusicDel
        RemoveHandler frm.MusicFolderAdd, AddressOf OnMusicFolderAdd
        RemoveHandler frm.MusicAddFile, AddressOf OnMusicAddFile
        mDictMusicForm.Remove(strKey)
        frm.Close()
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Player request to show a file: the all-music form scrolls to the row for that path.
    ''' </summary>
    Public Sub OnGotoAllMusicByPath(ByVal strPath As String)
        mDictMusicForm(BaseMusicForm.ALL_MUSIC_PLAY_LIST).GotoCellByPath(strPath)
    End Sub

    ''' <summary>
    ''' Returns the web music id recorded for a file, or -1 when there is no match or when either
    ''' the album id or the music id is negative. For example, AlbumId -1 with MusicId 12 gives -1.
    ''' An id of 0 is returned as 0.
    ''' </summary>
    Public Function GetMusicId(ByVal filePath As String) As Integer
        Dim intMusicId As Integer = -1
        Dim matchInfo As WebMatchInfo = mMusicManage.MusicDB.Get_WebMatchResult_ByFilePath(filePath)
        If matchInfo Is Nothing Then Return intMusicId
        If matchInfo.AlbumId < 0 Then Return intMusicId
        If matchInfo.MusicId < 0 Then Return intMusicId
        intMusicId = matchInfo.MusicId
        Return intMusicId
    End Function

    ''' <summary>
    ''' Reuses the child node with this key or inserts a new one before the current last child. For
    ''' example, 3 children give index 2, and 0 children give index 0. A new form is always created
    ''' and added to the main container, but the dictionary keeps the first form registered under a
    ''' key.
    ''' </summary>
    Private Function AddMusicNode(ByVal funcKey As FunctionKey, ByVal strKey As String, ByVal strText As String, ByVal img As Image, ByVal parentNode As tbTreeNode, Optional ByVal blnNodeState As Boolean = False, Optional ByVal blnFormOption As Boolean = False, Optional ByVal blnShowDischarge As Boolean = False) As tbTreeNode
        Dim node As tbTreeNode = parentNode.ChildNodes(strKey)
        If node Is Nothing Then
            Dim intIndex As Integer = parentNode.ChildNodes.Count - 1
            If intIndex < 0 Then
                intIndex = 0
            End If
            node = parentNode.ChildNodes.Add(intIndex, strKey, strText, False, blnNodeState, img)
        End If
        ' Only nodes with ShowDischarge set can raise OnDischargeButtonClick.
        node.ShowDischarge = blnShowDischarge
        Dim frm As New BaseMusicForm(mApplication, funcKey, strKey, mMusicManage.MusicDB, blnFormOption)
        RemoveHandler frm.PlayStatusChange, AddressOf SetPlayStatus
        ' Forms report play-state changes back here, and SetPlayStatus forwards them to every
        ' form, so a change made in one list shows in all of them.
        AddHandler frm.PlayStatusChange, AddressOf SetPlayStatus
        RemoveHandler frm.WebMusicPlay, AddressOf OnWebMusicPlay
        AddHandler frm.WebMusicPlay, AddressOf OnWebMusicPlay
        RemoveHandler frm.MusicMod, AddressOf OnMusicMod
        AddHandler frm.MusicMod, AddressOf OnMusicMod
        RemoveHandler frm.MusicDel, AddressOf OnMusicDel
        AddHandler frm.MusicDel, AddressOf OnMusicDel
        RemoveHandler frm.MusicFolderAdd, AddressOf OnMusicFolderAdd
        AddHandler frm.MusicFolderAdd, AddressOf OnMusicFolderAdd
        RemoveHandler frm.MusicAddFile, AddressOf OnMusicAddFile
        AddHandler frm.MusicAddFile, AddressOf OnMusicAddFile
        mApplication.AddForm2MainContainer(frm)
        If Not mDictMusicForm.ContainsKey(strKey) Then
            mDictMusicForm.Add(strKey, frm)
        End If
        Return node
    End Function

    ''' <summary>
    ''' Broadcasts one URL's play state to every registered form, including the one that raised it.
    ''' </summary>
    Private Sub SetPlayStatus(ByVal strUrl As String, ByVal state As WMPPlayState)
        For Each frm As BaseMusicForm In mDictMusicForm.Values
            frm.SetPlayStatus(strUrl, state)
        Next
    End Sub

    ''' <summary>
    ''' Records a finished play of a listed song and raises its play count in every form. The play
    ''' is skipped when the song's Duration is at least 10 but it played for less than 10. For
    ''' example, Duration 240 with PlayDuration 5 is skipped, while Duration 8 with PlayDuration 3
    ''' is recorded.
    ''' </summary>
    Private Sub OnPlayMediaTime(ByVal sender As Object, ByVal e As MediaPlayTimeEventArgs)
        Try
            ' Lyrics are cleared whenever this event fires, even when the play is not recorded.
            ShowLrc("", True)
            Dim info As MusicInfo = mMusicManage.MusicDB.Get_MusicInfo_ByFilePath(MusicState.List, e.PlayUrl)
            If info Is Nothing OrElse (info.Duration >= 10 AndAlso e.PlayDuration < 10) Then
                Return
            End If
            Dim note As New PlayNote()
            note.DNA = info.Mp3DNA
            note.Title = info.Title
            note.Artist = info.Artist
            note.Album = info.Album
            note.Genre = info.Genre
            note.Duration = info.Duration
            note.PlayDuration = e.PlayDuration
            note.PlayDate = DateTime.Now
            mMusicManage.MusicDB.Insert_PlayRecord(note)
            For Each frm As BaseMusicForm In mDictMusicForm.Values
                frm.UpdatePlayCount(info.FilePath)
            Next
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Uploads the song's fingerprint data with the login user id; Val turns a non-numeric id into
    ''' 0. The database flag and the user score are updated only when the upload reports success.
    ''' </summary>
    Private Sub OnUploadWave(ByVal sender As Object, ByVal e As UploadWaveArgs)
        Dim login As IPluginLogin = CType(CType(mApplication, IServiceProvider).GetService(GetType(IPluginLogin)), IPluginLogin)
        Dim info As MusicInfo = e.UploadInfo
        If Not HtmlHelper.UploadMusicWave(info.Mp3DNA, info.FileHash, Common.GetMacAddress(), info.Wave, info.Artist, info.Album, info.Title, CInt(Val(login.Uid)), CInt(info.FileSize), CInt(info.Duration)) Then
            Return
        End If
        mMusicManage.MusicDB.Update_MusicInfo_WaveUpload(info.FilePath)
        login.UpdateScore()
    End Sub

    ''' <summary>
    ''' Delays the import dialog. A background worker waits until the main form is active, and its
    ''' completion handler then shows the dialog. When this is called on the UI thread,
    ''' BackgroundWorker raises RunWorkerCompleted on that thread.
    ''' </summary>
    Private Sub OnMusicImport(ByVal sender As Object, ByVal e As MusicImportArgs)
        Dim bgwImport As BackgroundWorker = New BackgroundWorker()
        With bgwImport
            .WorkerSupportsCancellation = True
            RemoveHandler .DoWork, AddressOf ImportWorker_DoWork
            AddHandler .DoWork, AddressOf ImportWorker_DoWork
            RemoveHandler .RunWorkerCompleted, AddressOf ImportWorker_RunWorkerCompleted
            AddHandler .RunWorkerCompleted, AddressOf ImportWorker_RunWorkerCompleted
            .RunWorkerAsync()
        End With
    End Sub

    ''' <summary>
    ''' Polls every 0.5 seconds until a MainForm instance is the active form, then returns, which
    ''' ends the worker and triggers the completion handler.
    ''' </summary>
    Private Sub ImportWorker_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs)
        Try
            While True
                For intIndex As Integer = 0 To System.Windows.Forms.Application.OpenForms.Count - 1
                    Dim frm As Form = System.Windows.Forms.Application.OpenForms(intIndex)
                    If frm.GetType() Is GetType(MainForm) AndAlso frm Is Form.ActiveForm Then
                        Return
                    End If
                Next
                Utility.WaitSeconds(0.5)
            End While
        Catch ex As Exception
            Common.Log("String_217490" & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Shows the import dialog. OK starts the first import with the chosen folders; any other
    ''' result just selects the all-music node.
    ''' </summary>
    Private Sub ImportWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
        Dim frmImport As New frmImportMusic(mApplication)
        frmImport.BringToFront()
        RemoveHandler frmImport.SaveNotShowGuidFormEventHandler, AddressOf OnSaveNotShowGuidForm
        AddHandler frmImport.SaveNotShowGuidFormEventHandler, AddressOf OnSaveNotShowGuidForm
        Dim dlgResult As DialogResult = frmImport.ShowDialog()
        If dlgResult = DialogResult.OK Then
            mMusicManage.FirstImportMusic(frmImport.List)
        Else
            SelectAllMusicNode()
        End If
    End Sub

    ''' <summary>
    ''' Sends itself to the tree's thread with Invoke when needed, because SelectedNode must be set
    ''' on that thread.
    ''' </summary>
    Private Sub SelectAllMusicNode()
        If mApplication.MainTreeView.InvokeRequired Then
            mApplication.MainTreeView.Invoke(New ThreadStart(AddressOf SelectAllMusicNode))
        Else
            mApplication.MainTreeView.SelectedNode = mApplication.MainTreeView.Nodes(BaseMusicForm.ALL_MUSIC_PLAY_LIST)
        End If
    End Sub

    ''' <summary>
    ''' Builds or refreshes the category nodes from the manager's scan result, on the tree's thread.
    ''' Keys containing one fixed marker update the all-music node; any other key reuses its node or
    ''' creates one when it has songs. Afterwards the fixed recent-added, recent-played and
    ''' recommendation nodes are created if they are missing.
    ''' </summary>
    Private Sub OnInitMusicTreeNode(ByVal sender As Object, ByVal e As MuiscCategoryArgs)
        If mApplication.MainTreeView.InvokeRequired Then
            mApplication.MainTreeView.Invoke(New EventHandler(Of MuiscCategoryArgs)(AddressOf OnInitMusicTreeNode), New Object() {sender, e})
            Return
        End If
        Try
            Dim dicCategory As Dictionary(Of String, CategoryInfo) = e.DicCategory
            Dim rootNode As tbTreeNode = mApplication.MainTreeView.Nodes(MY_MUSIC_NODE)
            Dim allMusicNode As tbTreeNode = rootNode.ChildNodes(BaseMusicForm.ALL_MUSIC_PLAY_LIST)
            With allMusicNode
                For Each strKey As String In dicCategory.Keys
                    If strKey.IndexOf("String_217562") >= 0 Then
                        ' The all-music count is left blank at zero (IIf gives ""), and 5 songs
                        ' show as "5". The CategoryInfo is kept in Tag.
                        .NodeCountNumber = CStr(IIf(dicCategory(strKey).Count > 0, dicCategory(strKey).Count, ""))
                        .Tag = dicCategory(strKey)
                    Else
                        Dim node As tbTreeNode = mApplication.MainTreeView.Nodes(strKey)
                        ' New category nodes are created only for non-empty categories, and they
                        ' get a discharge button so they can be removed.
                        If node Is Nothing AndAlso dicCategory(strKey).Count > 0 Then
                            node = AddMusicNode(CType(-1, FunctionKey), strKey, GetCategoryName(strKey), GetCategoryIcon(strKey), allMusicNode, False, False, True)
                            node.NodeIconTwoState = False
                        End If
                        If node IsNot Nothing Then
                            ' An existing node gets its count even when it is 0, so it shows "0".
                            ' ReloadMusicCount later skips only nodes whose count is blank.
                            node.NodeCountNumber = CStr(dicCategory(strKey).Count)
                            node.Tag = dicCategory(strKey)
                        End If
                    End If
                Next
            End With
            ' A default selection is made only when nothing is selected yet, so a selection the
            ' user already made is kept.
            If mApplication.MainTreeView.SelectedNode Is Nothing Then
                mApplication.MainTreeView.SelectedNode = allMusicNode
            End If
            Dim recentNode As tbTreeNode = mApplication.MainTreeView.Nodes(BaseMusicForm.RECENTLY_ADDED_PLAY_LIST)
            If recentNode Is Nothing Then
                recentNode = AddMusicNode(CType(10100, FunctionKey), "String_217608", mLanguage.GetString("String_217634"), My.Resources.TreeNode_recent, allMusicNode, False, False, False)
            End If
            Dim recentPlayNode As tbTreeNode = mApplication.MainTreeView.Nodes(BaseMusicForm.RECENTLY_PLAYED_PLAY_LIST)
            If recentPlayNode Is Nothing Then
                recentPlayNode = AddMusicNode(CType(10200, FunctionKey), "String_217734", mLanguage.GetString("String_217758"), My.Resources.TreeNode_RecentPlay, allMusicNode, False, False, False)
            End If
            Dim recoNode As tbTreeNode = mApplication.MainTreeView.Nodes(RECO_NODE)
            If recoNode Is Nothing Then
                ' The recommendation node and its RecoMyself form are added directly, not through
                ' AddMusicNode. That form is not in mDictMusicForm, so the fan-out loops never
                ' reach it.
                allMusicNode.ChildNodes.Add("String_217846", mLanguage.GetString("String_217862"), False, False, My.Resources.TreeNode_recomSelf)
                mApplication.AddForm2MainContainer(New RecoMyself(mApplication, CType(10400, FunctionKey)))
            End If
        Catch ex As Exception
            Common.Log("OnInitMusicTreeNode: " & ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Each progress step first updates the status text and bar, then adds the analysed song to the
    ''' matching forms.
    ''' </summary>
    Private Sub OnMusicAnalysisProgress(ByVal sender As Object, ByVal e As MusicAnalysisArgs)
        ShowAnalysisProgress(sender, e)
        AddAnalysisMusic(sender, e)
    End Sub

    Private Sub ShowAnalysisProgress(ByVal sender As Object, ByVal e As MusicAnalysisArgs)
        If mApplication.StatusLabel.InvokeRequired Then
            mApplication.StatusLabel.Invoke(New EventHandler(Of MusicAnalysisArgs)(AddressOf ShowAnalysisProgress), New Object() {sender, e})
            Return
        End If
        ' The current number is left-padded to the width of the total. For example, 7 of 120 shows
        ' as "  7" of 120.
        Dim strText As String = String.Format(mLanguage.GetString("String_217942"), "String_218012", e.Current.ToString().PadLeft(e.Total.ToString().Length, " "c), e.Total)
        If e.Current > 0 Then
            Dim node As tbTreeNode = mApplication.MainTreeView.Nodes(BaseMusicForm.ALL_MUSIC_PLAY_LIST)
            ' For example, 7 of 120 gives CInt(5.83), which is 6 percent. Current 0 leaves the bar
            ' untouched.
            node.ProgressValue = CInt(e.Current / e.Total * 100)
        End If
        mApplication.StatusLabel.Text = strText
    End Sub

    ''' <summary>
    ''' Adds each analysed song to the all-music form and to every other visible form whose name
    ''' appears in the song's category or equals its folder. Hidden forms do not get the song.
    ''' </summary>
    Private Sub AddAnalysisMusic(ByVal sender As Object, ByVal e As MusicAnalysisArgs)
        If e.CurrentInfo Is Nothing Then Return
        Dim lstMusic As New List(Of MusicInfo)
        lstMusic.Add(e.CurrentInfo)
        mDictMusicForm(BaseMusicForm.ALL_MUSIC_PLAY_LIST).AddMuiscInfoList(lstMusic, False)
        For Each frm As BaseMusicForm In mDictMusicForm.Values
            If frm.Visible AndAlso frm.Name <> BaseMusicForm.ALL_MUSIC_PLAY_LIST Then
                If e.CurrentInfo.MusicCategory.IndexOf(frm.Name) >= 0 OrElse e.CurrentInfo.MusicFolder = frm.Name Then
                    frm.AddMuiscInfoList(lstMusic, False)
                End If
            End If
        Next
    End Sub

    Private Sub OnMusicAnalysisCompleted(ByVal sender As Object, ByVal e As EventArgs)
        If mApplication.StatusLabel.InvokeRequired Then
            mApplication.StatusLabel.Invoke(New EventHandler(AddressOf OnMusicAnalysisCompleted), New Object() {sender, e})
            Return
        End If
        ' Leaves the status label with a completion message and resets the progress value to -1,
        ' outside the 0–100 range used during analysis.
        mApplication.StatusLabel.Text = mLanguage.GetString("String_218078")
        Dim node As tbTreeNode = mApplication.MainTreeView.Nodes(BaseMusicForm.ALL_MUSIC_PLAY_LIST)
        If node IsNot Nothing Then
            node.ProgressValue = -1
        End If
    End Sub

    Private Sub OnMusicCompareCompleted(ByVal sender As Object, ByVal e As MusicCompareCompletedArgs)
    End Sub

    '修改歌曲信息
    Private Sub OnMusicMod(ByVal sender As Object, ByVal info As MusicInfo)
        ' Forwards changed song info to every form, with Nothing as sender; SearchLrc uses this to
        ' publish new lyric paths.
        For Each frm As BaseMusicForm In mDictMusicForm.Values
            frm.ModMuisc(Nothing, info)
        Next
    End Sub

    '删除歌曲
    Private Sub OnMusicDel(ByVal sender As Object, ByRef lstFiles As List(Of String))
        For Each frm As BaseMusicForm In mDictMusicForm.Values
            frm.DelMuisc(Nothing, lstFiles)
        Next
        mMusicManage.MusicDB.Update_MusicInfo_MusicBaseInfo_DelFile(lstFiles)
        ReloadMusicCount()
    End Sub

    '重新加载数据表中的音乐
    Private Sub ReloadMusicCount()
        Dim intCount As Integer = 0
        ' The category nodes are the all-music node's children (OnInitMusicTreeNode), and it shows their total.
        Dim rootNode As tbTreeNode = mApplication.MainTreeView.Nodes(BaseMusicForm.ALL_MUSIC_PLAY_LIST)
        Dim dicMusic As Dictionary(Of String, PlaylistState) = mMusicManage.MusicDB.Get_MuiscInfo()
        Dim lstFolders As List(Of FolderInfo) = mMusicManage.MusicDB.GetAll_MonitoredFolder()
        For Each folder As FolderInfo In lstFolders
            ' Each folder's song list is filled from the database map before it is counted.
            MusicSearch.InitFolderInfo(folder, dicMusic) '初始化音乐
        Next
        For Each node As tbTreeNode In rootNode.ChildNodes
            If node.NodeCountNumber <> "" Then
                For Each folder As FolderInfo In lstFolders
                    ' A node with no matching folder keeps its old count and is left out of the
                    ' total.
                    If folder.Category = node.Name OrElse folder.MusicFolder = node.Name Then
                        node.NodeCountNumber = CStr(folder.SongList.Count)
                        intCount += Val(node.NodeCountNumber & "")
                        Exit For
                    End If
                    System.Windows.Forms.Application.DoEvents()
                Next
            End If
        Next
        intCount += Val(mApplication.MainTreeView.Tag & "")
        ' A total of zero shows as a blank count rather than "0".
        rootNode.NodeCountNumber = CStr(IIf(intCount > 0, intCount, ""))
        rootNode.ShowPlusMinus = CBool(IIf(rootNode.ChildNodes.Count > 0, True, False))
        If intCount = 0 Then
            ' At zero, the all-music grid is emptied directly instead of through a reload.
            CType(mDictMusicForm(BaseMusicForm.ALL_MUSIC_PLAY_LIST).dgvMusic, DataGridView).Rows.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Removes files from every form except all-music, then rebuilds the counts. The all-music form
    ''' is refreshed by ReloadAllMusic only when ReloadMusic is True; OnMusicFolderAdd passes False
    ''' and reloads it once itself after all removals.
    ''' </summary>
    Private Sub DelMusic(ByRef lstFiles As List(Of String), Optional ByVal ReloadMusic As Boolean = True)
        For Each frm As BaseMusicForm In mDictMusicForm.Values
            If frm.Name <> BaseMusicForm.ALL_MUSIC_PLAY_LIST Then
                frm.DelMuisc(Nothing, lstFiles)
            End If
        Next
        ReloadMusicCount()
        If ReloadMusic Then
            mDictMusicForm(BaseMusicForm.ALL_MUSIC_PLAY_LIST).ReloadAllMusic(False)
        End If
    End Sub

    Public Sub OnSaveNotShowGuidForm()
        ' Stores a fixed value under the NotShowGuid key; both import dialogs raise this event.
        mMusicManage.MusicDB.Insert_DBInfo(DBInfoKey.NotShowGuid, "鬝0163_鬩10849_24405_20026员")
    End Sub

    Private Sub OnSubThreadDone(ByVal sender As Object, ByVal e As EventArgs)
        ' Passes the manager's thread-completion event on to the host application.
        mApplication.SubThreadCompleted()
    End Sub

    '主窗体关闭事件，停止扫描音乐目录的子线程
    Private Sub OnMainFormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs)
        If mMusicManage.SubThreadRunning() Then
            mMusicManage.CancelAnalysis()
            e.Cancel = True
        End If
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
        Catch ex As Exception
        End Try
    End Sub

    Private Delegate Sub NoArgsHandler()
    ''' <summary>
    ''' Matches ShowLrc's parameters so that ShowLrc can call itself through Invoke on the lyrics
    ''' window's thread.
    ''' </summary>
    Private Delegate Sub ShowLrcHandler(ByVal lrcFile As String, ByVal bAutoHide As Boolean)
    Private Delegate Sub ProgressHandler(ByVal current As Integer, ByVal total As Integer, ByVal info As MusicInfo)
End Class
End Namespace
