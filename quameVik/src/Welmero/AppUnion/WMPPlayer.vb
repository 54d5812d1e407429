Imports Welmero.Components

Namespace Welmero.AppUnion
''' <summary>
''' The program's wrapper of the media engine (the media player control, ProgId "WMPlayer.OCX",
''' made with CreateObject): it keeps the named play lists, plays the current one by index as the
''' play mode says, and raises the player events the pages follow. The engine raises no events
''' here; a timer reads its state and position while a media is open.
''' </summary>
Public Class WMPPlayer
    Implements IWMPPlayer, IWMPControls

    Public Event PlayStartBefore As EventHandler(Of MediaUrlEventArgs) Implements IWMPPlayer.PlayStartBefore
    Public Event PlayStart As EventHandler(Of MediaUrlEventArgs) Implements IWMPPlayer.PlayStart
    Public Event CurrentMediaChange As EventHandler(Of MediaChangedEventArgs) Implements IWMPPlayer.CurrentMediaChange
    Public Event CurrentPositionChange As EventHandler(Of MediaPlayPositionChangedEventArgs) Implements IWMPPlayer.CurrentPositionChange
    Public Event PlayStateChange As EventHandler(Of MediaPlayStateChangedEventArgs) Implements IWMPPlayer.PlayStateChange
    Public Event PlayMediaTime As EventHandler(Of MediaPlayTimeEventArgs) Implements IWMPPlayer.PlayMediaTime

    ' the engine's play state at the end of a media (its own numbering)
    Private Const EngineMediaEnded As Integer = 8

    Private mEngine As Object
    Private WithEvents mTimer As System.Windows.Forms.Timer
    Private ReadOnly mPlaylists As New Dictionary(Of String, Playlist)
    Private mCurrentList As Playlist
    Private mCurrentIndex As Integer = -1
    Private mCurrentMedia As WMPMedia
    Private mState As WMPPlayState = WMPPlayState.wmppsUndefined
    Private mPlaySource As PlaySource = PlaySource.Undefined
    Private mPlayMode As UserPlayMode = UserPlayMode.OrderPlay
    Private ReadOnly mPlayClock As New Stopwatch()
    Private ReadOnly mRandom As New Random()

    Public Sub New()
        mEngine = CreateObject("WMPlayer.OCX")
        mTimer = New System.Windows.Forms.Timer()
        mTimer.Interval = 250
        mCurrentList = AddUserPlaylist(DefaultPlaylistName)
    End Sub

#Region "play lists"
    Public ReadOnly Property DefaultPlaylistName() As String Implements IWMPPlayer.DefaultPlaylistName
        Get
            Return "Default"
        End Get
    End Property

    Public Function GetUserPlaylist(ByVal name As String) As Playlist Implements IWMPPlayer.GetUserPlaylist
        Dim list As Playlist = Nothing
        If name IsNot Nothing Then mPlaylists.TryGetValue(name, list)
        Return list
    End Function

    Public Function GetPlaylist(ByVal name As String) As Playlist Implements IWMPPlayer.GetPlaylist
        Return GetUserPlaylist(name)
    End Function

    Public Function AddUserPlaylist(ByVal name As String) As Playlist Implements IWMPPlayer.AddUserPlaylist
        Dim list As Playlist = GetUserPlaylist(name)
        If list Is Nothing Then
            list = New Playlist(name)
            mPlaylists.Add(name, list)
        End If
        Return list
    End Function

    Public Sub RemoveUserPlaylist(ByVal name As String) Implements IWMPPlayer.RemoveUserPlaylist
        Dim list As Playlist = GetUserPlaylist(name)
        If list Is Nothing Then Return
        mPlaylists.Remove(name)
        ' the list being played is left for the default list
        If list Is mCurrentList Then
            [Stop]()
            mCurrentList = AddUserPlaylist(DefaultPlaylistName)
            mCurrentIndex = -1
        End If
    End Sub

    Public Sub SetUserPlaylist(ByVal list As Playlist) Implements IWMPPlayer.SetUserPlaylist
        CurrentUserPlaylist = list
    End Sub

    ''' <summary>
    ''' The list played from. A list not yet known under its name is kept as that name's list.
    ''' The playing media goes on; its index is looked up in the new list.
    ''' </summary>
    Public Property CurrentUserPlaylist() As Playlist Implements IWMPPlayer.CurrentUserPlaylist
        Get
            Return mCurrentList
        End Get
        Set(ByVal value As Playlist)
            If value Is Nothing Then Return
            If Not mPlaylists.ContainsKey(value.Name) Then mPlaylists.Add(value.Name, value)
            mCurrentList = value
            mCurrentIndex = If(mCurrentMedia Is Nothing, -1, value.GetIndex(mCurrentMedia.sourceURL))
        End Set
    End Property
#End Region

#Region "state"
    Public ReadOnly Property CurrentMedia() As WMPMedia Implements IWMPPlayer.CurrentMedia
        Get
            Return mCurrentMedia
        End Get
    End Property

    Public ReadOnly Property CurrentMediaIndex() As Integer Implements IWMPPlayer.CurrentMediaIndex
        Get
            Return mCurrentIndex
        End Get
    End Property

    Public ReadOnly Property CurrentIndex() As Integer Implements IWMPPlayer.CurrentIndex
        Get
            Return mCurrentIndex
        End Get
    End Property

    Public ReadOnly Property PlayState() As WMPPlayState Implements IWMPPlayer.PlayState
        Get
            Return mState
        End Get
    End Property

    Public Property PlaySource() As PlaySource Implements IWMPPlayer.PlaySource
        Get
            Return mPlaySource
        End Get
        Set(ByVal value As PlaySource)
            mPlaySource = value
        End Set
    End Property

    Public Property PlayMode() As UserPlayMode Implements IWMPPlayer.PlayMode
        Get
            Return mPlayMode
        End Get
        Set(ByVal value As UserPlayMode)
            mPlayMode = value
        End Set
    End Property

    ''' <summary>The program's sound level (VolumeControl), which the engine plays at.</summary>
    Public Property Volume() As Integer Implements IWMPPlayer.Volume
        Get
            Return CInt(mEngine.settings.volume)
        End Get
        Set(ByVal value As Integer)
            VolumeControl.SetVolume(value)
            mEngine.settings.volume = VolumeControl.Volume
        End Set
    End Property

    Public Property CurrentPosition() As Double Implements IWMPControls.CurrentPosition
        Get
            If mCurrentMedia Is Nothing Then Return 0
            Return CDbl(mEngine.controls.currentPosition)
        End Get
        Set(ByVal value As Double)
            If mCurrentMedia Is Nothing Then Return
            mEngine.controls.currentPosition = value
            RaisePosition()
        End Set
    End Property

    Public ReadOnly Property CurrentPositionString() As String Implements IWMPControls.CurrentPositionString
        Get
            Return WMPMedia.FormatTime(CurrentPosition)
        End Get
    End Property

    Public Property tbProgressValue() As Integer Implements IWMPPlayer.tbProgressValue
        Get
            Return CInt(Math.Floor(CurrentPosition))
        End Get
        Set(ByVal value As Integer)
            CurrentPosition = value
        End Set
    End Property

    Private Sub SetState(ByVal state As WMPPlayState)
        If state = mState Then Return
        Dim old As WMPPlayState = mState
        mState = state
        If state = WMPPlayState.wmppsPlaying Then
            mPlayClock.Start()
        Else
            mPlayClock.Stop()
        End If
        mTimer.Enabled = (state = WMPPlayState.wmppsPlaying)
        RaiseEvent PlayStateChange(Me, New MediaPlayStateChangedEventArgs(old, state))
    End Sub

    Private Sub RaisePosition()
        If mCurrentMedia Is Nothing Then Return
        RaiseEvent CurrentPositionChange(Me, New MediaPlayPositionChangedEventArgs(CDbl(mEngine.controls.currentPosition), mCurrentMedia.duration))
    End Sub

    ''' <summary>The media leaves: how long it was played goes to PlayMediaTime.</summary>
    Private Sub EndMedia()
        If mCurrentMedia Is Nothing Then Return
        Dim played As Double = mPlayClock.Elapsed.TotalSeconds
        mPlayClock.Reset()
        If played > 0 Then RaiseEvent PlayMediaTime(Me, New MediaPlayTimeEventArgs(mCurrentMedia.sourceURL, played))
    End Sub
#End Region

#Region "controls"
    ''' <summary>Resumes a paused media; otherwise plays the current index (or the first) of the current list.</summary>
    Public Sub Play() Implements IWMPControls.Play
        If mCurrentMedia IsNot Nothing AndAlso mState = WMPPlayState.wmppsPaused Then
            mEngine.controls.play()
            SetState(WMPPlayState.wmppsPlaying)
            Return
        End If
        If mCurrentMedia IsNot Nothing AndAlso mState = WMPPlayState.wmppsPlaying Then Return
        If mCurrentList Is Nothing OrElse mCurrentList.Count = 0 Then Return
        Play(If(mCurrentIndex >= 0 AndAlso mCurrentIndex < mCurrentList.Count, mCurrentIndex, 0))
    End Sub

    Public Sub Play(ByVal index As Integer) Implements IWMPControls.Play
        If mCurrentList Is Nothing OrElse index < 0 OrElse index >= mCurrentList.Count Then Return
        Dim url As String = mCurrentList.Urls(index)
        Dim before As New MediaUrlEventArgs(url)
        RaiseEvent PlayStartBefore(Me, before)
        If before.Cancel Then Return
        EndMedia()
        mEngine.URL = url
        mEngine.settings.volume = VolumeControl.Volume
        mCurrentIndex = index
        mCurrentMedia = New WMPMedia(url, CDbl(mEngine.currentMedia.duration))
        RaiseEvent CurrentMediaChange(Me, New MediaChangedEventArgs(mCurrentMedia, index))
        mEngine.controls.play()
        SetState(WMPPlayState.wmppsPlaying)
        RaiseEvent PlayStart(Me, New MediaUrlEventArgs(url))
        RaisePosition()
    End Sub

    Public Sub Pause() Implements IWMPControls.Pause
        If mState <> WMPPlayState.wmppsPlaying Then Return
        mEngine.controls.pause()
        SetState(WMPPlayState.wmppsPaused)
    End Sub

    Public Sub [Stop]() Implements IWMPControls.Stop
        If mCurrentMedia Is Nothing Then Return
        mEngine.controls.stop()
        EndMedia()
        SetState(WMPPlayState.wmppsStopped)
        RaisePosition()
    End Sub

    Public Sub [Next]() Implements IWMPControls.Next
        Dim index As Integer = NextIndex(1, False)
        If index >= 0 Then Play(index)
    End Sub

    Public Sub Previous() Implements IWMPControls.Previous
        Dim index As Integer = NextIndex(-1, False)
        If index >= 0 Then Play(index)
    End Sub

    ''' <summary>
    ''' The index to play after the current one, going by step (1 or -1), or -1 for none. At the
    ''' end of a media (atEnd): order play stops after the last, list loop wraps, single cycle
    ''' repeats the media, random picks any other. Asked by the user, the list wraps in every mode
    ''' but random.
    ''' </summary>
    Private Function NextIndex(ByVal stepBy As Integer, ByVal atEnd As Boolean) As Integer
        If mCurrentList Is Nothing OrElse mCurrentList.Count = 0 Then Return -1
        Dim count As Integer = mCurrentList.Count
        Dim current As Integer = mCurrentIndex
        If current < 0 OrElse current >= count Then Return If(stepBy > 0, 0, count - 1)
        Select Case mPlayMode
            Case UserPlayMode.RandomPlay
                If count = 1 Then Return 0
                Dim pick As Integer = mRandom.Next(count - 1)
                Return If(pick >= current, pick + 1, pick)
            Case UserPlayMode.SingleCycle
                If atEnd Then Return current
            Case UserPlayMode.LoopPlay
            Case Else
                If atEnd AndAlso current + stepBy >= count Then Return -1
        End Select
        Return (current + stepBy + count) Mod count
    End Function

    ''' <summary>Reads the engine while playing: the position, and the end of the media.</summary>
    Private Sub mTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles mTimer.Tick
        If mCurrentMedia Is Nothing Then Return
        Dim engineState As Integer = CInt(mEngine.playState)
        ' the volume bars set the program's sound level
        mEngine.settings.volume = VolumeControl.Volume
        RaisePosition()
        If engineState <> EngineMediaEnded Then Return
        EndMedia()
        Dim index As Integer = NextIndex(1, True)
        If index >= 0 Then
            Play(index)
        Else
            mEngine.controls.stop()
            SetState(WMPPlayState.wmppsStopped)
        End If
    End Sub
#End Region

End Class
End Namespace
