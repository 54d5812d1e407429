' Local-music form logic that fills the UI with localized text, lays out its panels, hooks the
' shared player and music manager to this form's handlers, and starts a background load of the
' library. Progress and completion events from the manager can arrive off the UI thread, so
' SetPnlStatus and ProecessLabel re-invoke themselves on the UI thread before touching controls.
' InitControls runs the setup steps in sequence and then starts bgwLoad. OnFormClosing detaches
' the handlers that InitPlayer and InitMusicManage attach. m_blnCancel and _tempMusicInfoList hold
' state between successive analysis events.
Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmMusicLocal
    Inherits frmDeviceBase

    ''' <summary>
    ''' Calls the base first so the localized strings set here take effect over anything the base
    ''' assigns.
    ''' </summary>
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.tsmiPlay.Text = Language.GetString("播放")
        Me.tsmiRingstoneMaker.Text = Language.GetString("铃声制作")
        Me.tsmiOpenExplorer.Text = Language.GetString("在资源管理器中查看")
        Me.tsmiDelete.Text = Language.GetString("删除音乐")
        Me.tsmiEdit.Text = Language.GetString("修改歌曲信息")
        Me.btnRingMaker.Text = Language.GetString("铃声制作")

        Me.txtSearch.ShowHint(Language.GetString("搜索"))

        Me.tsmiAll.Text = Language.GetString("全部")
        Me.tsmiTitle.Text = Language.GetString("标题")
        Me.tsmiArtist.Text = Language.GetString("艺术家")
        Me.tsmiAlbum.Text = Language.GetString("专辑")
        Me.btnOrder.Text = Language.GetString("更多")

        Me.quameVikToolStripMenuItem.Text = Language.GetString("编辑")
        Me.btnDelete.Text = Language.GetString("删除本地铃声")
        Me.btnImportTo.Text = Language.GetString("导入到移动设备")
        Me.btnImportToAndroid.Text = Language.GetString("同步到")
        Me.lblTitle.Text = Language.GetString("名称")
        Me.lblAlbum.Text = Language.GetString("专辑")
        Me.label4.Text = Language.GetString("提示：双击列表播放按钮可以试听铃声")

        Me.lblImportMusic.Text = Language.GetString("选择导入歌曲")
        Me.lblImportMusicFolders.Text = Language.GetString("选择导入文件夹")
        Me.btnImportMusic.Text = Language.GetString("导入歌曲")
        Me.btnImportMusicFolders.Text = Language.GetString("导入文件夹")

        Me.tbPlayer.ShowHint(Language.GetString("搜索音乐"))
        Me.tbPlayer.tbArtist = Language.GetString("未知艺术家")
        Me.tbPlayer.tbListText = Language.GetString("播放列表")
        Me.tbPlayer.tbOrderPlayText = Language.GetString("顺序播放")
        Me.tbPlayer.tbRandomPlayText = Language.GetString("随机播放")
        Me.tbPlayer.tbSingleCycleText = Language.GetString("单曲循环")
        Me.label1.Text = Language.GetString("铃声")
        Me.lblLocal.Text = Language.GetString("本地")
        Me.lblRingtone.Text = Language.GetString("下载铃声")
        Me.label8.Text = Language.GetString("历史铃声")
    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        Dim start = Now
        Me.SetLoadingStatus(False)
        Me.pnlNoMusic.Dock = DockStyle.Fill
        Me.pnlDownloadRingtone.Dock = DockStyle.Fill
        Me.pnlCloudMusic.SendToBack()
        Me.tlpMusic.Dock = DockStyle.Fill
        ' Row 1 holds the message label and starts collapsed at height 0; ProecessLabel expands it
        ' to 30 when it first shows text.
        Me.tlpMusic.RowStyles(1).Height = 0.0F
        Me.InitToolbar()
        start = Now
        InitMusicMenu()
        start = Now

        InitDataGridView(Me.Name)
        start = Now
        InitPlayer()
        start = Now
        ' The grid is emptied before the background worker starts, so the load begins with no
        ' rows.
        Me.dgvMusic.Rows.Clear()

        Me.bgwLoad.RunWorkerAsync()
        start = Now

        ' Removing before adding keeps exactly one subscription if InitControls runs more than
        ' once; RemoveHandler on a handler that is not attached does nothing.
        RemoveHandler Me.pnlNoMusic.DragEnter, AddressOf pnlNoMusic_DragEnter
        AddHandler Me.pnlNoMusic.DragEnter, AddressOf pnlNoMusic_DragEnter
        RemoveHandler Me.pnlNoMusic.DragDrop, AddressOf pnlNoMusic_DragDrop
        AddHandler Me.pnlNoMusic.DragDrop, AddressOf pnlNoMusic_DragDrop
    End Sub

#Region "生成音乐导出和分析时间器"
    ''' <summary>
    ''' A form named "MusicLocal" keeps the singleton but subscribes to none of its events, so the
    ''' compare and analysis handlers below never run for that instance.
    ''' </summary>
    Private Sub InitMusicManage()
        Me.mgr = MusicManage.Instance()
        If Me.Name = "MusicLocal" Then Exit Sub

        AddHandler mgr.MusicCompareCompleted, AddressOf MusicCompare_CompletedHadler
        AddHandler mgr.MusicAnalysisProgress, AddressOf MusicAnalysis_ProgressHadler
        AddHandler mgr.MusicAnalysisCompleted, AddressOf MusicAnalysis_CompletedHadler
    End Sub

#End Region

    Private Sub InitPlayer()
        m_Player = tbPlugins.Player
        '播放器模式
        m_Player.PlayMode = IniSetting.GePlayMode()
        tbPlayer.tbPlayMode = m_Player.PlayMode
        ' Each form keeps one user playlist keyed by its Name, created only when it does not exist
        ' yet.
        If m_Player.GetUserPlaylist(Me.Name) Is Nothing Then
            m_Player.AddUserPlaylist(Me.Name)
        End If
        AddHandler m_Player.PlayStartBefore, AddressOf WMPPlayer_PlayStartBefore
        AddHandler m_Player.CurrentMediaChange, AddressOf Player_CurrentMediaChange
        AddHandler m_Player.CurrentPositionChange, AddressOf playerTimer_Tick
        AddHandler m_Player.PlayStateChange, AddressOf WMPPlayer_PlayStateChange
    End Sub

#Region "导出"
    ''' <summary>
    ''' Runs on the worker thread; if InitMusicLibray throws, DoSync runs instead, and the exception
    ''' goes no further.
    ''' </summary>
    Private Sub bgwLoad_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Try
            InitMusicLibray()
        Catch ex As Exception
            DoSync()
        End Try
    End Sub

    Private Sub bgwLoad_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs)
    End Sub

#End Region

    Protected Overrides Sub OnFormClosing(ByVal e As System.Windows.Forms.FormClosingEventArgs)
        MyBase.OnFormClosing(e)
        ' When the base or a subscriber cancels the close, the form stays open and keeps all its
        ' subscriptions.
        If e.Cancel Then Return
        RemoveHandler mgr.MusicCompareCompleted, AddressOf MusicCompare_CompletedHadler
        RemoveHandler mgr.MusicAnalysisProgress, AddressOf MusicAnalysis_ProgressHadler
        RemoveHandler mgr.MusicAnalysisCompleted, AddressOf MusicAnalysis_CompletedHadler
        RemoveHandler m_Player.PlayStartBefore, AddressOf WMPPlayer_PlayStartBefore
        RemoveHandler m_Player.CurrentMediaChange, AddressOf Player_CurrentMediaChange
        RemoveHandler m_Player.CurrentPositionChange, AddressOf playerTimer_Tick
        RemoveHandler m_Player.PlayStateChange, AddressOf WMPPlayer_PlayStateChange
    End Sub


    ''' <summary>
    ''' Importing to the device is possible only while one is connected; OnDisconnect disables the
    ''' button again.
    ''' </summary>
    Public Overrides Sub OnConnect(ByVal device As Welmero.Device.iPhoneDevice)
        MyBase.OnConnect(device)
        btnImportTo.Enabled = True
    End Sub

    Public Overrides Sub OnDisconnect(ByVal device As Welmero.Device.iPhoneDevice)
        MyBase.OnDisconnect(device)
        btnImportTo.Enabled = False
    End Sub


    Private Sub SetLocalNodeInSync(ByVal blnSync As Boolean)
        If Me.m_LocalNode IsNot Nothing Then
            Me.m_LocalNode.SetLocalNodeInSync(blnSync)
        End If
    End Sub

    ''' <summary>
    ''' Comparison finished: the empty-state panel goes to the back, the progress display is hidden,
    ''' and the local node is marked as synced.
    ''' </summary>
    Private Sub MusicCompare_CompletedHadler(ByVal sender As Object, ByVal e As MusicCompareCompletedArgs)
        Me.SetPnlStatus(True)
        Me.SetProgressStatus(False)
        SetLocalNodeInSync(True)
    End Sub

    ''' <summary>
    ''' The cloud form toggles pnlCloudMusic and the others toggle pnlNoMusic, while the unused
    ''' panel is always sent back. For example, Name "MusicLocal" with False brings pnlNoMusic to
    ''' the front and hides pnlTop.
    ''' </summary>
    Public Sub SetPnlStatus(ByVal blnSendToBack As Boolean)
        If Me.InvokeRequired Then
            Me.Invoke(New SetPnlStatusCallBack(AddressOf SetPnlStatus), blnSendToBack)
        Else
            Dim pnl As Panel = Nothing
            If Me.Name = "MusicCloud" Then
                pnl = pnlCloudMusic
                pnlNoMusic.SendToBack()
            Else
                pnl = pnlNoMusic
                pnlDownloadRingtone.SendToBack()
            End If

            If blnSendToBack Then
                pnl.SendToBack()
                pnlTop.Visible = True
            Else
                pnl.BringToFront()
                pnlTop.Visible = False
            End If
        End If
    End Sub

    Private Sub MusicAnalysis_ProgressHadler(ByVal sender As Object, ByVal e As MusicAnalysisArgs)
        Dim strProgressText As String
        ' The format arguments are the bare file name, then the current index, then the total.
        strProgressText = String.Format(Language.GetString(""), Path.GetFileName(e.CurrentInfo.FilePath), e.Current, e.Total)
        Me.ProecessLabel(strProgressText)

        Me.AnalyseProgressHandler(sender, e)
        ' The cancel request is one-shot: it is passed to e.Cancel once and then reset, so the
        ' next analysis starts uncancelled.
        If Me.m_blnCancel Then
            e.Cancel = True
            Me.m_blnCancel = False
        End If
    End Sub

    ''' <summary>
    ''' Incoming items are batched in groups of three. With Total 7, batches are flushed at Current
    ''' 3 and 6, and again at 7 because Current equals Total, carrying only the last item.
    ''' </summary>
    Private Sub MusicAnalysis_CurrentHadler(ByVal sender As Object, ByVal e As MusicAnalysisArgs)
        If e.CurrentInfo Is Nothing Then Return

        _tempMusicInfoList.Add(e.CurrentInfo)
        If _tempMusicInfoList.Count >= 3 OrElse e.Total = e.Current Then
            AddMuiscInfoList(_tempMusicInfoList, True)
            _tempMusicInfoList.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Marshals through lblMessage.Invoke when called from another thread; the actual work runs on
    ''' the UI thread.
    ''' </summary>
    Private Sub ProecessLabel(ByVal context As String)
        If Me.lblMessage.InvokeRequired Then
            Dim callback As New ProecessLabelCallBack(AddressOf ProecessLabel)
            Me.lblMessage.Invoke(callback, context)
        Else
            Me.tlpMusic.RowStyles(1).Height = 30.0F
            Me.lblMessage.Text = context
        End If
    End Sub

    ''' <summary>
    ''' Leaves analysis mode, switches the message and status to the import phase, reloads the list,
    ''' and stops any ringtone preview that is still playing.
    ''' </summary>
    Private Sub MusicAnalysis_CompletedHadler(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.SetAnalysisStatus(False)
        Me.ProecessLabel(Language.GetString("正在导入到PC"))
        Me.SetImportStatus(True)
        Me.RefreshMusicList()
        StopCurrentRingtone()
    End Sub

End Class
End Namespace
