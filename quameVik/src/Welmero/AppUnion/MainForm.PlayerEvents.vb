' Connects the tbPlayer control to the player, radio and lyrics plugins, and repairs the shell
' icon registered for .ipa files. Commands raised by tbPlayer (previous, next, play, pause, seek,
' volume, play mode, download) are sent to the radio helpers when tbPlaySource is Radio, and
' otherwise to playerPlugin cast to IWMPControls or IWMPPlayer. Player notifications (media
' changed, play state, position) flow the other way and set tbPlayer's title, artist,
' tbGoogleMusicID, button state and progress bar. RadioDownload then reads tbTitle and
' tbGoogleMusicID, so it relies on tbPlayer_CurrentMediaChanged or LoadOnlineSong having filled
' them first.
Imports Welmero.Components
Imports Welmero.CoreFoundation


Namespace Welmero.AppUnion
Partial Public Class MainForm
  Inherits tbBaseGuiForm
  Implements Welmero.Components.IApplication

#Region "通用组件"
#End Region

#Region "插件管理"


  ''' <summary>
  ''' 当前的歌词插件
  ''' </summary>
  ''' <remarks></remarks>
  Private lyricsPlugin As IPluginLyrics


#End Region

#Region "一种方式修正批量安装的ICON BUG ,必须有管理员权限运行 "
#End Region

  ''' <summary>
  ''' The registry change runs in up to three steps: check that HKCR\ipa exists, change the .ipa
  ''' default from "ipafile" to "iPodMedia.Video", then point that file type's DefaultIcon at the
  ''' path from GetWelmeroPath. Each key is opened writable, and any exception, such as a refused
  ''' write, is swallowed by the empty Catch.
  ''' </summary>
  Public Sub CorrectionIPAIconRegistry()
    Dim SoftPath As String
    Dim RegeditProcess As Microsoft.Win32.RegistryKey = Nothing
    Try
      Dim ifNew As Boolean = False
      Dim fileType As String = ""
      ' This key only acts as a gate. If it is missing the method returns before it writes
      ' anything.
      RegeditProcess = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey("ipa", True)
      If RegeditProcess Is Nothing Then
        Return
      End If
      RegeditProcess.Close()
      RegeditProcess = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(".ipa", True)
      If Not RegeditProcess Is Nothing Then
        ' Example: a default of "ipafile" becomes "iPodMedia.Video". fileType is read after this
        ' write, so the DefaultIcon that gets checked next is the one under iPodMedia.Video.
        If RegeditProcess.GetValue("") = "ipafile" Then
          RegeditProcess.SetValue("", "iPodMedia.Video")
          ifNew = True
        End If
        fileType = Convert.ToString(RegeditProcess.GetValue(""))
        RegeditProcess.Close()
      End If

      ' Clearing the reference stops the check below from picking up the .ipa key that was already
      ' closed when fileType is empty.
      RegeditProcess = Nothing
      If Not String.IsNullOrEmpty(fileType) Then
        RegeditProcess = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(fileType & "\DefaultIcon", True)
      End If
      If Not RegeditProcess Is Nothing Then
        '查询路径
        SoftPath = GetWelmeroPath()
        ' The icon is written only when it differs and SoftPath is not empty, so a failed lookup
        ' never blanks an existing icon.
        If RegeditProcess.GetValue("").ToString() <> SoftPath Then
          If Not String.IsNullOrEmpty(SoftPath) Then
            RegeditProcess.SetValue("", SoftPath)
            ifNew = True
          End If
        End If
      End If
      If Not RegeditProcess Is Nothing Then
        RegeditProcess.Close()
      End If
      If ifNew Then
        ' SHCNE_ASSOCCHANGED tells the shell that file associations changed so it refreshes icons.
        ' It is sent only when one of the two values above was written.
        SHChangeNotify(SHCNE_ASSOCCHANGED, SHCNF_FLUSHNOWAIT, 0, 0)
      End If
    Catch ex As Exception
    Finally
      ' The Finally also closes whichever key was open when an exception cut the normal path
      ' short.
      If Not RegeditProcess Is Nothing Then
        RegeditProcess.Close()
      End If
    End Try
  End Sub

  ''' <summary>
  ''' Walks the subkeys under the HKLM command key and takes the first one whose DisplayName
  ''' matches. It returns that key's default value with ",0" appended, or "" when nothing matches or
  ''' any step throws.
  ''' </summary>
  Private Function GetWelmeroPath() As String
    Dim strIpaPath As String
    Dim strWelmeroPath As String = ""
    Try

      Dim process As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Classes\software\DianYingWelmeRo\Shell\Open\Command", True)

      For Each p As String In process.GetSubKeyNames
        strIpaPath = "Software\Classes\software\DianYingWelmeRo\Shell\Open\Command\" & p
        Dim ipaProcess As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(strIpaPath, True)
        If ipaProcess.GetValue("DisplayName") = "DianYingWelmeRo" Then '判断路径是否存在,存在赋值给strWelmeroPath
          ' DefaultIcon values use the "file,index" form, so a value X becomes "X,0", meaning the
          ' first icon in that file.
          strWelmeroPath = ipaProcess.GetValue("") & ",0"
          ipaProcess.Close()
          Exit For
        End If
        ipaProcess.Close()
      Next
      process.Close()
    Catch ex As Exception
    End Try
    Return strWelmeroPath

  End Function

#Region "歌词监听事件"
  ''' <summary>
  ''' Both branches call OpenLrc with ClickType.Bypass, and nothing happens when no lyrics plugin is
  ''' loaded. tbPlayer_ShowLrc ignores Bypass clicks.
  ''' </summary>
  Private Sub tbPlayer_Lrc(ByVal sender As Object, ByVal e As CheckEventArgs)
    If Me.lyricsPlugin Is Nothing = False Then
      If Me.lyricsPlugin.ShowLrc = True Then
        Me.lyricsPlugin.OpenLrc(New ClickEventArgs(ClickType.Bypass))
      Else
        Me.lyricsPlugin.OpenLrc(New ClickEventArgs(ClickType.Bypass))
      End If
    End If

  End Sub
#End Region

#Region "播放模式改变监听"
  Private Sub tbPlayer_PlayMode(ByVal sender As Object, ByVal e As PlayModeEventArgs)
    If playerPlugin Is Nothing Then Exit Sub

    ' The mode is copied into the player first, and the player's value is then saved through
    ' IniSetting, so the stored setting is whatever the player accepted.
    CType(Me.playerPlugin, IWMPPlayer).PlayMode = Me.tbPlayer.tbPlayMode
    Call IniSetting.SetPlayMode(CType(Me.playerPlugin, IWMPPlayer).PlayMode)
  End Sub

#End Region

#Region "播放与暂停更新进度条监听"
  ''' <summary>
  ''' 播放与进度条毫秒监听
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub tbPlayer_Play(ByVal sender As Object, ByVal e As ProgressEventArgs) Handles tbPlayer.PlayValueChanged
    ' Seeking is applied only while media is buffering, paused or playing. In any other state the
    ' new value is dropped. DoEvents lets queued window messages run while the value changes.
    If CType(Me.playerPlugin, IWMPPlayer).PlayState = WMPPlayState.wmppsBuffering OrElse _
       CType(Me.playerPlugin, IWMPPlayer).PlayState = WMPPlayState.wmppsPaused OrElse _
       CType(Me.playerPlugin, IWMPPlayer).PlayState = WMPPlayState.wmppsPlaying Then
      Me.playerPlugin.tbProgressValue = e.ProgressValue
      System.Windows.Forms.Application.DoEvents()
    End If
  End Sub
#End Region


#Region "音量改变进度"
  ''' <summary>
  ''' 音量改变进度条监听
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub tbPlayer_VoiceChanged(ByVal sender As Object, ByVal e As ProgressEventArgs)
    ' miniForm is created on the first volume change and then reused for later ones.
    If miniForm Is Nothing Then miniForm = New frmMini(Me)
    miniForm.ProgressValue = e.ProgressValue
  End Sub

  ''' <summary>
  ''' Echoes the new volume back into tbPlayer so its volume display matches.
  ''' </summary>
  Private Sub tbPlayer_VoiceValueChanged(ByVal sender As Object, ByVal e As ProgressEventArgs)
    tbPlayer.tbVoiceValue = e.ProgressValue
  End Sub


#End Region

#Region "上一首歌曲 当前播放器"
  Private Sub tbPlayer_PrevVideo(ByVal sender As Object, ByVal e As System.EventArgs)
    ' This handler and the next, play and pause handlers share one rule: Radio goes to the radio
    ' helper and returns, and every other source goes to playerPlugin.
    If tbPlayer.tbPlaySource = PlaySource.Radio Then

      RadioPrev(radioPlugin)
      Exit Sub
    End If
    CType(playerPlugin, IWMPControls).Previous()

  End Sub

#End Region

#Region "下一首歌曲 当前播放器"
  Private Sub tbPlayer_NextVideo(ByVal sender As Object, ByVal e As EventArgs)
    If tbPlayer.tbPlaySource = PlaySource.Radio Then
      Call RadioNext(radioPlugin)

      Exit Sub
    End If
    CType(playerPlugin, IWMPControls).Next()

  End Sub
#End Region

#Region "播放 当前播放器"
  Private Sub tbPlayer_Play(ByVal sender As Object, ByVal e As EventArgs) Handles tbPlayer.Play
    If tbPlayer.tbPlaySource = PlaySource.Radio Then
      Call RadioPlay(radioPlugin)
      Exit Sub
    End If

    CType(playerPlugin, IWMPControls).Play()
    ' If the player is not yet Playing straight after Play (for example while buffering), the
    ' button is set to Pause. tbPlayer_PlayState switches it once the player reports Playing.
    If CType(playerPlugin, IWMPPlayer).PlayState <> WMPPlayState.wmppsPlaying Then
      tbPlayer.tbButtonState = PlayStatus.Pause
    End If
  End Sub
#End Region

#Region "暂停 当前播放器"
  Private Sub tbPlayer_Pause(ByVal sender As Object, ByVal e As EventArgs) Handles tbPlayer.Pause
    If tbPlayer.tbPlaySource = PlaySource.Radio Then
      Call PauseRadio(radioPlugin)
      Exit Sub
    End If
    CType(playerPlugin, IWMPControls).Pause()

  End Sub
#End Region


#Region "当前事件接收-锁定"
  ''' <summary>
  ''' 下载埋点
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub tbPlayer_Download(ByVal sender As Object, ByVal e As RadioEventArgs) Handles tbPlayer.DownloadClick
    RadioDownload()

  End Sub

  ''' <summary>
  ''' The file name is tbTitle plus ".mp3", so "Song" becomes "Song.mp3". A non-empty
  ''' tbGoogleMusicID wins. Otherwise the current media's sourceURL is downloaded, but only for the
  ''' LocalPlayer and OnlinePlay sources. When no item is built, no task is queued.
  ''' </summary>
  Public Sub RadioDownload()
    Dim downConn As Welmero.Components.IPluginDownloadManager
    Dim filename As String
    Dim singleDi As MultiThreadDownloadItemInfo
    Dim nowPlay As IPluginPlayer
    downConn = CType(Me.GetService(GetType(Welmero.Components.IPluginDownloadManager)), Welmero.Components.IPluginDownloadManager)
    filename = tbPlayer.tbTitle & ".mp3"
    singleDi = Nothing
    '区分是在线还是本地
    If Not String.IsNullOrEmpty(Me.tbPlayer.tbGoogleMusicID) Then
      singleDi = downConn.GoogleMusicDownload(Me.tbPlayer.tbGoogleMusicID, filename)

    Else
      ' The player comes from GetService here, not from the playerPlugin field.
      nowPlay = CType(Me.GetService(GetType(IPluginPlayer)), IPluginPlayer)
      If CType(nowPlay, IWMPPlayer).CurrentMedia Is Nothing = False Then
        If CType(nowPlay, IWMPPlayer).PlaySource = PlaySource.LocalPlayer OrElse CType(nowPlay, IWMPPlayer).PlaySource = PlaySource.OnlinePlay Then
          singleDi = MP3Download.Download(CType(CType(nowPlay, IWMPPlayer).CurrentMedia, WMPMedia).sourceURL, filename, "")
          ' OnlinePlay items are refiled as ringtones: category, resource class and save folder
          ' are all replaced.
          If CType(nowPlay, IWMPPlayer).PlaySource = PlaySource.OnlinePlay Then
            singleDi.Category = "Ringtone"
            singleDi.ResourceClass = ResourceClass.Ringtone
            singleDi.SavePath = Folder.RingtoneFolder
          End If
        End If

      End If

    End If
    If Not singleDi Is Nothing Then
      CType(downConn, IMultiThreadDownload).NewTask(singleDi)
    End If


  End Sub


#End Region

#Region "找到当前播放的文件显示这边"
  Private Sub tbPlayer_ShowLrc(ByVal sender As Object, ByVal e As ClickEventArgs)
    ' Only clicks other than Bypass copy the plugin's ShowLrc into tbShowLRC.
    If e.ClickValue <> ClickType.Bypass Then
      tbPlayer.tbShowLRC = Me.lyricsPlugin.ShowLrc
    End If
  End Sub
#End Region

#Region "音乐信息修改"
  ''' <summary>
  ''' 音乐信息修改,用于通知歌词更新
  ''' </summary>
  ''' <param name="sender"></param>
  ''' <param name="e"></param>
  ''' <remarks></remarks>
  Private Sub tbPlayer_CurrentMediaChanged(ByVal sender As Object, ByVal e As MediaChangedEventArgs)
    ' CurrentMp3Info is used first. When it is Nothing, the entry at CurrentMediaIndex in
    ' CurrentMp3InfoList is used instead.
    Dim objMp3Info As MusicInfo

    '歌词改变,需要传递艺术家和歌曲名
    objMp3Info = playerPlugin.CurrentMp3Info
    If objMp3Info Is Nothing = False Then
      tbPlayer.tbArtist = DirectCast(objMp3Info, Mp3Info).Artist
      tbPlayer.tbTitle = DirectCast(objMp3Info, Mp3Info).Title
      tbPlayer.tbGoogleMusicID = objMp3Info.GoogleMusicID
    Else '搜索是否有正在建立的
      ' The fallback takes artist, title and tbGoogleMusicID from the list entry.
      If playerPlugin.CurrentMp3InfoList.Count > 0 Then
        ' Example: with Count 3 and index 3 the lookup is skipped, and tbPlayer keeps the artist,
        ' title and ID from the previous media.
        If CType(playerPlugin, IWMPPlayer).CurrentMediaIndex < playerPlugin.CurrentMp3InfoList.Count Then
          objMp3Info = playerPlugin.CurrentMp3InfoList(CType(playerPlugin, IWMPPlayer).CurrentMediaIndex)
          If objMp3Info Is Nothing = False Then
            tbPlayer.tbArtist = DirectCast(objMp3Info, Mp3Info).Artist
            tbPlayer.tbTitle = DirectCast(objMp3Info, Mp3Info).Title
            tbPlayer.tbGoogleMusicID = objMp3Info.GoogleMusicID
          End If
        End If
      End If
    End If
    ' The play source is refreshed even when no media info was found.
    tbPlayer.ChangePlaySource(CType(playerPlugin, IWMPPlayer).PlaySource)
  End Sub
#End Region

#Region "正在播放的时候按钮的状态"
  Private Sub tbPlayer_PlayState(ByVal sender As Object, ByVal e As MediaPlayStateChangedEventArgs)
    ' Every state except Playing, including buffering, paused and stopped, shows the Pause button
    ' state.
    Select Case e.State
      Case WMPPlayState.wmppsPlaying '播放中音乐
        tbPlayer.tbButtonState = PlayStatus.Playing
      Case Else
        tbPlayer.tbButtonState = PlayStatus.Pause
    End Select

  End Sub
#End Region

#Region "播放进度改变+当前播放歌曲总时间显示"
  Private Sub tbPlayer_PlayPositionChanged(ByVal sender As Object, ByVal e As MediaPlayPositionChangedEventArgs)
    ' With no media, a "00:00" duration, or a stopped or ready player, the bar resets to a 0..100
    ' range at 0 with an empty time text.
    If CType(playerPlugin, IWMPPlayer).CurrentMedia Is Nothing OrElse _
       CType(CType(playerPlugin, IWMPPlayer).CurrentMedia, WMPMedia).durationString = "00:00" OrElse _
       CType(playerPlugin, IWMPPlayer).PlayState = WMPPlayState.wmppsStopped OrElse _
       CType(playerPlugin, IWMPPlayer).PlayState = WMPPlayState.wmppsReady Then
      tbPlayer.tbPlayMax = 100
      tbPlayer.tbPlayMin = 0
      tbPlayer.tbPlayValue = 0
      tbPlayer.tbPlayTime = ""
    Else
      '取歌曲时间
      tbPlayer.tbPlayMax = CInt(CType(CType(playerPlugin, IWMPPlayer).CurrentMedia, WMPMedia).duration)
      tbPlayer.tbPlayMin = 0
      ' CInt rounds both the duration and the position (183.6 becomes 184), so the maximum and the
      ' value stay on the same whole-number scale.
      tbPlayer.tbPlayValue = CInt(CType(playerPlugin, IWMPControls).CurrentPosition)
      tbPlayer.tbPlayTime = CType(playerPlugin, IWMPControls).CurrentPositionString
    End If

  End Sub
#End Region


#Region "原有的基本属性都需要去掉-逐一上面定义,这里不在扩展,只为传递"
#Region "通用属性//事件"
  Private Sub ShowAlbumImage(ByVal albumImage As System.Drawing.Image)


  End Sub

  ''' <summary>
  ''' 加载歌词的时候需要
  ''' </summary>
  ''' <param name="GoogleMusicID"></param>
  ''' <param name="Title"></param>
  ''' <param name="Artist"></param>
  ''' <param name="Album"></param>
  ''' <remarks></remarks>
  Private Sub LoadOnlineSong( _
                  ByVal GoogleMusicID As String, _
                  ByVal Title As String, _
                  ByVal Artist As String, _
                  ByVal Album As String)

    ' Clears the old lyrics before tbPlayer is refilled for the new song. The button is forced to
    ' Playing.
    Me.lyricsPlugin.ClearLrc()

    Call tbNopause(tbPlayer, Album)
    Me.tbPlayer.tbArtist = Artist
    Me.tbPlayer.tbGoogleMusicID = GoogleMusicID
    Me.tbPlayer.tbButtonState = PlayStatus.Playing
    ' ChangePlaySource is skipped when the source is already Radio.
    If tbPlayer.tbPlaySource = PlaySource.Radio Then
      Exit Sub
    End If
    Me.tbPlayer.ChangePlaySource(PlaySource.Radio)
  End Sub


#End Region

#End Region

End Class
End Namespace
