Imports Welmero.Components

Namespace Welmero.AppUnion
''' <summary>
''' The web radio of the player bar. Its channels are a service of the maker that cannot be had
''' here, so the radio has no song to play: it keeps whether it plays or is paused and which
''' song of the channel it is at, and tells the window and the mini player when that changes.
''' </summary>
Public Class PluginRadio
    Implements IPluginRadio

    Private ReadOnly mApplication As IApplication
    Private mIsPlaying As Boolean
    Private mSongIndex As Integer

    Public Event PlayMediaChanged As RadioPlayMediaChangedHandler Implements IPluginRadio.PlayMediaChanged
    Public Event PlayStatusChanged As RadioPlayStatusChangedHandler Implements IPluginRadio.PlayStatusChanged
    Public Event DownLoadStatusChanged As RadioDownLoadStatusChangedHandler Implements IPluginRadio.DownLoadStatusChanged
    Public Event AlbumImageChanged As EventHandler Implements IPluginRadio.AlbumImageChanged

    Public Sub New(ByVal application As IApplication)
        mApplication = application
    End Sub

    Public ReadOnly Property Application() As IApplication Implements IPlugin.Application
        Get
            Return mApplication
        End Get
    End Property

    Public ReadOnly Property Name() As String Implements IPlugin.Name
        Get
            Return "PluginRadio"
        End Get
    End Property

    Public Sub Play() Implements IPluginRadio.Play
        If mIsPlaying Then
            Return
        End If
        ' The local player and the radio do not play at once.
        If mApplication IsNot Nothing Then
            mApplication.StopLocalPlayer()
        End If
        mIsPlaying = True
        RaiseEvent PlayStatusChanged(WMPPlayState.wmppsPlaying)
    End Sub

    Public Sub Pause() Implements IPluginRadio.Pause
        If Not mIsPlaying Then
            Return
        End If
        mIsPlaying = False
        RaiseEvent PlayStatusChanged(WMPPlayState.wmppsPaused)
    End Sub

    Public Sub Prev() Implements IPluginRadio.Prev
        If mSongIndex > 0 Then
            mSongIndex -= 1
            OnSongChanged()
        End If
    End Sub

    Public Sub [Next]() Implements IPluginRadio.Next
        mSongIndex += 1
        OnSongChanged()
    End Sub

    ''' <summary>A song of the channel has no address, album, singer or title here, and nothing to download.</summary>
    Private Sub OnSongChanged()
        RaiseEvent PlayMediaChanged("", "", "", "")
        RaiseEvent DownLoadStatusChanged(False)
    End Sub
End Class
End Namespace
