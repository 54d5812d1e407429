' Player plugin that extends WMPPlayer with state the host and other plugins share: the current
' track and the current track list, both plain settable properties. GoToAllMusicByPath only
' forwards its path through GotoAllMusicEvevt, and GetListeningUrlFromGoogle hands the work to
' MP3Download.ShowGoogleCheckCodeForm together with the host reference.
Option Explicit On 
Option Strict On
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace Welmero.AppUnion
Public Class PluginPlayer
    Inherits WMPPlayer
    Implements IPluginPlayer

#Region "属性方法"
    Private mApplication As Components.IApplication
    Public Sub New(ByVal application As Components.IApplication)
        MyBase.New()
        mApplication = application
    End Sub
    Public ReadOnly Property Application() As Components.IApplication Implements Components.IPlugin.Application
        Get
            Return mApplication
        End Get
    End Property

    Public ReadOnly Property Name() As String Implements Components.IPlugin.Name
        Get
            Return "播放器"
        End Get
    End Property
    ''' <summary>
    ''' Stays Nothing until a caller assigns it, because the class never sets it itself.
    ''' </summary>
    Private mCurrentMp3Info As CoreFoundation.MusicInfo
    Public Property CurrentMp3Info() As CoreFoundation.MusicInfo Implements Components.IPluginPlayer.CurrentMp3Info
        Get
            Return mCurrentMp3Info
        End Get
        Set(ByVal Value As CoreFoundation.MusicInfo)
            mCurrentMp3Info = Value
        End Set
    End Property
    Private mCurrentMp3InfoList As List(Of CoreFoundation.MusicInfo)
    ''' <summary>
    ''' The getter creates an empty list on first read, so it never returns Nothing; the setter
    ''' ignores Nothing, so assigning Nothing keeps the old list and clearing needs Clear or a new
    ''' empty list.
    ''' </summary>
    Public Property CurrentMp3InfoList() As List(Of CoreFoundation.MusicInfo) Implements Components.IPluginPlayer.CurrentMp3InfoList
        Get
            If mCurrentMp3InfoList Is Nothing Then
                mCurrentMp3InfoList = New List(Of CoreFoundation.MusicInfo)
            End If
            Return mCurrentMp3InfoList
        End Get
        Set(ByVal Value As List(Of CoreFoundation.MusicInfo))
            If Not Value Is Nothing Then
                mCurrentMp3InfoList = Value
            End If
        End Set
    End Property

#End Region

#Region "公共事件"
    Public Event GotoAllMusicEvevt As Components.GotoAllMusicHandler Implements Components.IPluginPlayer.GotoAllMusicEvevt
#End Region
#Region "公共方法"
    Public Sub GoToAllMusicByPath(ByVal strPath As String) Implements Components.IPluginPlayer.GoToAllMusicByPath
        ' With no subscribed handlers RaiseEvent does nothing, so the path is dropped.
        RaiseEvent GotoAllMusicEvevt(strPath)
    End Sub
    Public Function GetListeningUrlFromGoogle(ByVal musicID As String) As String Implements Components.IPluginPlayer.GetListeningUrlFromGoogle
        Return MP3Download.ShowGoogleCheckCodeForm(musicID, Application)
    End Function

#End Region
#Region "私有方法"
#End Region
End Class
End Namespace
