' A compact mini-player window that mirrors and drives the application's playback. The constructor
' stores the player, radio and lyrics services from the application object, then calls
' SetInterface and InitControls. InitControls copies the current state from the main form's
' tbPlayer and subscribes to plugin events. Button and menu handlers send commands to either the
' radio or the player, depending on the main form's tbPlaySource. Plugin events update the play
' button, the title label and which panels are visible. Most handlers cast theApp to MainForm, so
' they depend on the application object actually being the main form.
Imports Welmero.Components

Namespace Welmero.AppUnion
Public Class frmMini
    Inherits Welmero.Components.tbBaseGuiForm
#Region "Fields..."
    Private theApp As IApplication
    Private Player As PluginPlayer
    Private LrcPlugin As PluginLyrics
    ''' <summary>
    ''' Set to True only at the end of InitControls. Until then cbxShowLyric_CheckedChanged returns
    ''' early, so copying tbShowLRC into the checkbox during setup does not open or close the
    ''' lyrics.
    ''' </summary>
    Private MainFormIsFinishInit As Boolean
    Private radio As IPluginRadio
    ''' <summary>
    ''' Raised by proVoice_ProgressChanged after the system volume has been set, passing the
    ''' slider's ProgressEventArgs on unchanged.
    ''' </summary>
    Public Event VoiceValueChanged As EventHandler(Of ProgressEventArgs)
#End Region
#Region "Method..."

    ''' <summary>
    ''' Runs from the constructor after the plugin fields are set. Each RemoveHandler/AddHandler
    ''' pair leaves exactly one subscription, even if this method runs more than once.
    ''' </summary>
    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        ' Syncing from the main form happens only when an application object exists. The plugin
        ' subscriptions below run either way and dereference LrcPlugin, Player and radio directly.
        If theApp Is Nothing = False Then
            Dim MainFormTemp As MainForm = theApp
            ' Every state other than Playing, including paused and stopped, shows the play image.
            If MainFormTemp.tbPlayer.tbButtonState <> PlayStatus.Playing Then '播放状态
                btnPlay.tbToolTip = Language.GetString("播放")
                btnPlay.tbBackgroundImage = My.Resources.mini_play
                btnPlay.tbBackgroundImageState = ImageState.During
            Else
                btnPlay.tbToolTip = Language.GetString("暂停")
                btnPlay.tbBackgroundImage = My.Resources.mini_stop
                btnPlay.tbBackgroundImageState = ImageState.During
            End If
            ' The mini window reuses the main form's context menu rather than building its own.
            Me.ContextMenuStrip = MainFormTemp.mMenu
            cbxShowLyric.Checked = MainFormTemp.tbPlayer.tbShowLRC
            ''显示标题和歌手
            lblShowTitleAndSinger.Text = MainFormTemp.tbPlayer.tbArtist + " - " + MainFormTemp.tbPlayer.tbTitle
            ''===显示播放方式===
            SetPlayModeFace(MainFormTemp.tbPlayer.tbPlayMode)
            RemoveHandler MainFormTemp.tbPlayer.PlayModeChanged, AddressOf player_PlayModeChanged
            AddHandler MainFormTemp.tbPlayer.PlayModeChanged, AddressOf player_PlayModeChanged
            Me.Player_PlaySourceChanged(MainFormTemp.tbPlayer.tbPlaySource)
        End If
        RemoveHandler LrcPlugin.LrcClick, AddressOf Me.LrcPlugin_LrcClick
        AddHandler LrcPlugin.LrcClick, AddressOf Me.LrcPlugin_LrcClick
        RemoveHandler Me.Player.CurrentMediaChange, AddressOf Me.Player_CurrentMediaChange
        AddHandler Me.Player.CurrentMediaChange, AddressOf Me.Player_CurrentMediaChange
        RemoveHandler Player.PlayStateChange, AddressOf OnPlayStateChange
        AddHandler Player.PlayStateChange, AddressOf OnPlayStateChange
        RemoveHandler radio.PlayStatusChanged, AddressOf radio_PlayStatusChanged
        AddHandler radio.PlayStatusChanged, AddressOf radio_PlayStatusChanged
        RemoveHandler radio.DownLoadStatusChanged, AddressOf radio_DownLoadStatusChanged
        AddHandler radio.DownLoadStatusChanged, AddressOf radio_DownLoadStatusChanged
        ' Placed after the subscriptions. SetFormLocation casts theApp to MainForm when no
        ' location has been saved.
        SetFormLocation()
        Me.AttachRadio()
        Me.MainFormIsFinishInit = True '设置界面的状态显示完成
        ' The fixed size is applied last, after SetFormLocation has already used Me.Width to
        ' compute the default position.
        Me.Size = New System.Drawing.Size(450, 29)
    End Sub
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        btnPrevious.tbToolTip = Language.GetString("播放上一首(Ctrl+←)")
        btnPlay.tbToolTip = Language.GetString("播放")
        btnNext.tbToolTip = Language.GetString("播放下一首(Ctrl+→)")
        menuPlayRandom.Text = Language.GetString("随机播放") '随机播放
        menuPlayCycle.Text = Language.GetString("列表循环")
        menuPlaySequence.Text = Language.GetString("顺序播放") '顺序播放
        menuPlaySingle.Text = Language.GetString("单曲播放")
        btnShowMainForm.tbToolTip = Language.GetString("恢复")
        btnMinimize.tbToolTip = Language.GetString("最小化")
        btnClose.tbToolTip = Language.GetString("关闭")
    End Sub
    ''' <summary>
    ''' Called from both the constructor and InitControls. Removing before adding keeps a single
    ''' PlayMediaChanged subscription, and a Nothing radio is skipped.
    ''' </summary>
    Private Sub AttachRadio()
        If radio Is Nothing = False Then
            RemoveHandler radio.PlayMediaChanged, AddressOf radio_PlayMediaChanged
            AddHandler radio.PlayMediaChanged, AddressOf radio_PlayMediaChanged
        End If
    End Sub
#End Region
#Region "Ctor..."
    ''' <summary>
    ''' Order matters: the fields must be assigned before InitControls, because it subscribes to
    ''' events on LrcPlugin, Player and radio.
    ''' </summary>
    Friend Sub New(ByVal app As Welmero.Components.IApplication)
        Me.InitializeComponent()
        Me.theApp = app
        Me.radio = app.Radio
        Me.Player = app.Player
        Me.LrcPlugin = app.Lyrics
        Me.AttachRadio()
        SetInterface()
        InitControls()
    End Sub
#End Region
#Region "Events..."

    ''' <summary>
    ''' Routes to the radio when the main form reports radio as the play source, otherwise to the
    ''' local player. btnNext_Click follows the same rule.
    ''' </summary>
    Private Sub btnPrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        Dim theMainForm As MainForm
        theMainForm = Me.theApp
        If theMainForm.tbPlayer.tbPlaySource = PlaySource.Radio Then
            radio.Prev()
        Else
            Me.Player.Previous()
        End If
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim theMainForm As MainForm
        theMainForm = Me.theApp
        If theMainForm.tbPlayer.tbPlaySource = PlaySource.Radio Then
            radio.Next()
        Else
            Me.Player.Next()
        End If
    End Sub

    ''' <summary>
    ''' Three cases: radio toggles between play and pause using the main form's button state, a
    ''' playing player pauses, and anything else starts the player. The button image is set here at
    ''' once and set again by the state-change handlers when the plugins report.
    ''' </summary>
    Private Sub btnPlay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPlay.Click
        Dim theMainForm As MainForm = CType(Me.theApp, MainForm)
        If theMainForm.tbPlayer.tbPlaySource = PlaySource.Radio Then '如果播放的是广播
            If theMainForm.tbPlayer.tbButtonState <> PlayStatus.Playing Then
                radio.Play()
                Me.btnPlay.tbToolTip = Language.GetString("停止")
                Me.btnPlay.tbBackgroundImage = My.Resources.mini_stop
                btnPlay.tbBackgroundImageState = ImageState.During
            Else
                radio.Pause()
                Me.btnPlay.tbToolTip = Language.GetString("播放")
                Me.btnPlay.tbBackgroundImage = My.Resources.mini_play
                btnPlay.tbBackgroundImageState = ImageState.During
            End If
        ElseIf Me.Player.PlayState = WMPPlayState.Playing Then
            Me.Player.Pause()
            Me.btnPlay.tbToolTip = Language.GetString("播放")
            Me.btnPlay.tbBackgroundImage = My.Resources.mini_play
            btnPlay.tbBackgroundImageState = ImageState.During
        Else
            ' With no current playlist, or an empty one, the default playlist is looked up by
            ' name. If it is not found, Play is still called on whatever playlist is current.
            If Me.Player.CurrentUserPlaylist Is Nothing OrElse Me.Player.CurrentUserPlaylist.Count = 0 Then '从默认列表中选取
                Dim lstDefault As Playlist = Me.Player.GetUserPlaylist(Me.Player.DefaultPlaylistName)
                If lstDefault Is Nothing = False Then
                    Me.Player.CurrentUserPlaylist = lstDefault
                End If
            End If
            Me.Player.Play()
            Me.btnPlay.tbToolTip = Language.GetString("停止")
            Me.btnPlay.tbBackgroundImage = My.Resources.mini_stop
            btnPlay.tbBackgroundImageState = ImageState.During
        End If
    End Sub

    ''' <summary>
    ''' The window position is saved before the main form is closed, so the next start can restore
    ''' it through SetFormLocation.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        IniSetting.SetMiniPlayerLocation(Me.Location)
        If Me.theApp IsNot Nothing Then
            Dim theMainForm As MainForm = CType(Me.theApp, MainForm)
            theMainForm.Close()
        End If
        Me.Hide()
    End Sub
    Private Sub btnMinimize_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMinimize.Click
        Me.Hide()
    End Sub

    ''' <summary>
    ''' Clears the show-mini setting, saves this window's position, hides it, and brings the main
    ''' form back, restoring it first if it was minimized.
    ''' </summary>
    Private Sub btnShowMainForm_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnShowMainForm.Click
        IniSetting.SetShowMini(False)
        IniSetting.SetMiniPlayerLocation(Me.Location)
        Me.Hide()
        If Me.theApp IsNot Nothing Then
            Dim theMainForm As MainForm = Me.theApp
            If theMainForm.WindowState = FormWindowState.Minimized Then
                theMainForm.WindowState = FormWindowState.Normal
            End If
            theMainForm.Show()
        End If
    End Sub

    Private Sub cbxShowLyric_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbxShowLyric.CheckedChanged
        If LrcPlugin IsNot Nothing Then
            ' Ignores changes made while InitControls is still syncing the checkbox.
            If Not Me.MainFormIsFinishInit Then Return
            If Me.cbxShowLyric.Checked Then
                LrcPlugin.OpenLrc(New ClickEventArgs(ClickType.Mini))
            Else
                LrcPlugin.CloseLrc(New ClickEventArgs(ClickType.Mini))
            End If
        End If
    End Sub

    ''' <summary>
    ''' A toggle that came from this window's checkbox already matches it, so only toggles from
    ''' elsewhere are copied into the checkbox. The main form's tbShowLRC is updated in both cases.
    ''' </summary>
    Private Sub LrcPlugin_LrcClick(ByVal sender As Object, ByVal e As ClickEventArgs)
        If e.EventFrom <> ClickType.Mini Then
            Me.cbxShowLyric.Checked = LrcPlugin.ShowLrc
        End If
        If Me.theApp IsNot Nothing Then
            CType(Me.theApp, MainForm).tbPlayer.tbShowLRC = LrcPlugin.ShowLrc
        End If
    End Sub

    ''' <summary>
    ''' Artist and title come from the main form's tbPlayer, not from the event arguments. The
    ''' panels are refreshed too, because a media change can also switch between radio and player.
    ''' </summary>
    Private Sub Player_CurrentMediaChange(ByVal sender As Object, ByVal e As MediaChangedEventArgs)
        If Me.theApp IsNot Nothing Then
            Dim MainFormTemp As MainForm = theApp
            Me.lblShowTitleAndSinger.Text = MainFormTemp.tbPlayer.tbArtist + " - " + MainFormTemp.tbPlayer.tbTitle
            Me.Player_PlaySourceChanged(MainFormTemp.tbPlayer.tbPlaySource)
        End If
    End Sub

    Private Sub player_PlayModeChanged(ByVal sender As Object, ByVal e As Components.PlayModeEventArgs)
        SetPlayModeFace(e.PlayMode)
    End Sub

    Private Sub btnDownLoadClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDownLoad.Click
        CType(theApp, MainForm).RadioDownload()
    End Sub

    ''' <summary>
    ''' Radio tracks set the label from the singer and title parameters, formatted the same way as
    ''' player tracks.
    ''' </summary>
    Private Sub radio_PlayMediaChanged(ByVal medianame As String, ByVal albumtitle As String, ByVal singer As String, ByVal title As String)
        Me.lblShowTitleAndSinger.Text = singer + " - " + title
    End Sub
    ''' <summary>
    ''' Passes straight through to the proVoice slider, so setting it from outside moves the slider.
    ''' </summary>
    Public Property tbVoiceValue As Integer
        Get
            Return Me.proVoice.tbPlayValue
        End Get
        Set(ByVal value As Integer)
            Me.proVoice.tbPlayValue = value
        End Set
    End Property
    ''' <summary>
    ''' Applies the slider value as the system volume, then forwards the same args to
    ''' VoiceValueChanged subscribers.
    ''' </summary>
    Private Sub proVoice_ProgressChanged(ByVal sender As Object, ByVal e As Components.ProgressEventArgs) Handles proVoice.ProgressChanged
        Welmero.Components.VolumeControl.SetVolume(e.ProgressValue)
        RaiseEvent VoiceValueChanged(Me, e)
    End Sub
    ''' <summary>
    ''' Only Playing and Paused change the button. Any other radio state leaves the current image
    ''' and tooltip as they are.
    ''' </summary>
    Private Sub radio_PlayStatusChanged(ByVal e As Welmero.Components.WMPPlayState)
        If e = WMPPlayState.Playing Then
            Me.btnPlay.tbToolTip = Language.GetString("暂停")
            Me.btnPlay.tbBackgroundImage = My.Resources.mini_stop
            Me.btnPlay.tbBackgroundImageState = ImageState.During
            Dim theMainForm As MainForm = CType(theApp, MainForm)
            ' Reapplies the radio or player panel layout once radio playback has actually started.
            Me.Player_PlaySourceChanged(theMainForm.tbPlayer.tbPlaySource)
        ElseIf e = WMPPlayState.Paused Then '被暂停
            Me.btnPlay.tbToolTip = Language.GetString("播放")
            Me.btnPlay.tbBackgroundImage = My.Resources.mini_play
            Me.btnPlay.tbBackgroundImageState = ImageState.During
        End If
    End Sub
    ''' <summary>
    ''' The download button's enabled state follows the radio's flag directly.
    ''' </summary>
    Private Sub radio_DownLoadStatusChanged(ByVal e As Boolean)
        btnDownLoad.Enabled = e
    End Sub
    Private Sub OnPlayStateChange(ByVal sender As Object, ByVal e As MediaPlayStateChangedEventArgs)
        ' Replaces the Player field with the sender, so later commands go to whichever player
        ' raised this event.
        Me.Player = CType(sender, PluginPlayer)
        If Me.Player.PlayState = WMPPlayState.Playing Then
            Me.btnPlay.tbToolTip = Language.GetString("暂停")
            Me.btnPlay.tbBackgroundImage = My.Resources.mini_stop
            Me.btnPlay.tbBackgroundImageState = ImageState.During
        Else
            Me.btnPlay.tbToolTip = Language.GetString("播放")
            Me.btnPlay.tbBackgroundImage = My.Resources.mini_play
            Me.btnPlay.tbBackgroundImageState = ImageState.During
        End If
        Dim MainFormTemp As MainForm = CType(Me.theApp, MainForm)
        Me.lblShowTitleAndSinger.Text = MainFormTemp.tbPlayer.tbArtist + " - " + MainFormTemp.tbPlayer.tbTitle
    End Sub

    ''' <summary>
    ''' Point.IsEmpty is true only for (0, 0), which counts as no saved location. For example, with
    ''' the main form's Right at 1200 and this window 450 wide, the window goes to X = 750, aligned
    ''' with the main form's top-right corner.
    ''' </summary>
    Private Sub SetFormLocation()
        Dim pos As Point = IniSetting.GetMiniPlayerLocation()
        If pos.IsEmpty Then
            Dim theMainForm As MainForm = CType(Me.theApp, MainForm)
            With pos
                .X = theMainForm.Right - Me.Width
                .Y = theMainForm.Top
            End With
        End If
        Me.Location = pos
    End Sub
    ''' <summary>
    ''' All four menu items are cleared first, so exactly one is checked for a known mode. An
    ''' unlisted value leaves none checked and keeps the button's previous image.
    ''' </summary>
    Private Sub SetPlayModeFace(ByVal playmode As Components.UserPlayMode)
        Me.menuPlaySingle.Checked = False
        Me.menuPlaySequence.Checked = False
        Me.menuPlayCycle.Checked = False
        Me.menuPlayRandom.Checked = False
        Select Case playmode
            Case UserPlayMode.cycle '循环
                Me.menuPlayCycle.Checked = True
                Me.btnPlayMode.tbBackgroundImage = My.Resources.mini_player_loop
                Me.btnPlayMode.tbBackgroundImageState = ImageState.During
            Case UserPlayMode.random '随机
                Me.menuPlayRandom.Checked = True
                Me.btnPlayMode.tbBackgroundImage = My.Resources.mini_player_random
                Me.btnPlayMode.tbBackgroundImageState = ImageState.During
            Case UserPlayMode.single '单曲
                Me.menuPlaySingle.Checked = True
                Me.btnPlayMode.tbBackgroundImage = My.Resources.mini_player_single
                Me.btnPlayMode.tbBackgroundImageState = ImageState.During
            Case UserPlayMode.squene '顺序
                Me.menuPlaySequence.Checked = True
                Me.btnPlayMode.tbBackgroundImage = My.Resources.mini_player_order
                Me.btnPlayMode.tbBackgroundImageState = ImageState.During
        End Select
    End Sub
    ''' <summary>
    ''' Radio shows the radio icon and the download panel and hides lyrics and play mode, since
    ''' those apply only to the local player. Any other source reverses this.
    ''' </summary>
    Private Sub Player_PlaySourceChanged(ByVal e As PlaySource)
        If e = Welmero.Components.PlaySource.Radio Then '如果是收听广播的情况
            Me.lblShowTitleAndSinger.tbIconImage = My.Resources.mini_radio '显示图标
            Me.pnlDownload.Visible = True
            Me.pnlLrcAndPlayMode.Visible = False '隐藏播放模式控件
        Else
            Me.lblShowTitleAndSinger.tbIconImage = Nothing
            Me.pnlDownload.Visible = False
            Me.pnlLrcAndPlayMode.Visible = True
        End If
    End Sub
    Private Sub btnPlayMode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPlayMode.Click
        ' The menu opens at (0, button height) relative to the button, so it appears directly
        ' beneath it.
        Me.menuPlayMode.Show(Me.btnPlayMode, New Point(0, Me.btnPlayMode.Height))
    End Sub

    ''' <summary>
    ''' Writes the mode to the main form's player and updates the menu and button at once. If the
    ''' player raises PlayModeChanged, player_PlayModeChanged applies the same face again, which has
    ''' no visible effect.
    ''' </summary>
    Private Sub menuPlaySingle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuPlaySingle.Click
        CType(theApp, MainForm).tbPlayer.tbPlayMode = UserPlayMode.single
        SetPlayModeFace(UserPlayMode.single)
    End Sub

    Private Sub menuPlaySequence_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuPlaySequence.Click
        CType(theApp, MainForm).tbPlayer.tbPlayMode = UserPlayMode.squene
        SetPlayModeFace(UserPlayMode.squene)
    End Sub

    Private Sub menuPlayCycle_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuPlayCycle.Click
        CType(theApp, MainForm).tbPlayer.tbPlayMode = UserPlayMode.cycle
        SetPlayModeFace(UserPlayMode.cycle)
    End Sub

    Private Sub menuPlayRandom_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuPlayRandom.Click
        CType(theApp, MainForm).tbPlayer.tbPlayMode = UserPlayMode.random
        SetPlayModeFace(UserPlayMode.random)
    End Sub
#End Region
End Class
End Namespace
