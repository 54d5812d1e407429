' Player plugin built on WMPPlayer that exposes the current track and a track list to the host.
' The list is created in the constructor and recreated in the getter if it is missing. The setter
' ignores Nothing, so CurrentMp3InfoList never returns Nothing. Navigation requests are forwarded
' as the GotoAllMusicEvevt event, and listening-URL lookups are handed to MP3Download.
Imports System.Collections.Generic
Imports Welmero.Components

Namespace quameVik
Public Class PluginPlayer : Inherits WMPPlayer : Implements IPluginPlayer

    Public Sub New()
        Me.dgNewUrlMp3InfoList = New List(Of Welmero.CoreFoundation.MusicInfo)()
    End Sub

#Region "IPluginPlayer Members"

    Public ReadOnly Property Name() As String Implements Welmero.Components.IPluginPlayer.Name
        Get
            Return my.res.s253488
        End Get
    End Property

    Private _currentMp3Info As Welmero.CoreFoundation.MusicInfo
    Public Property CurrentMp3Info() As Welmero.CoreFoundation.MusicInfo Implements Welmero.Components.IPluginPlayer.CurrentMp3Info
        Get
            Return _currentMp3Info
        End Get
        Set(ByVal value As Welmero.CoreFoundation.MusicInfo)
            _currentMp3Info = value
        End Set
    End Property

    Private dgNewUrlMp3InfoList As List(Of Welmero.CoreFoundation.MusicInfo)
    Public Property CurrentMp3InfoList() As List(Of Welmero.CoreFoundation.MusicInfo) Implements Welmero.Components.IPluginPlayer.CurrentMp3InfoList
        Get
            If dgNewUrlMp3InfoList Is Nothing Then
                dgNewUrlMp3InfoList = New List(Of Welmero.CoreFoundation.MusicInfo)()
            End If
            Return dgNewUrlMp3InfoList
        End Get
        Set(ByVal value As List(Of Welmero.CoreFoundation.MusicInfo))
            ' Assigning Nothing is silently ignored and the previous list is kept, so callers
            ' cannot clear the list this way.
            If value IsNot Nothing Then
                dgNewUrlMp3InfoList = value
            End If
        End Set
    End Property


    Public Event GotoAllMusicEvevt As GotoAllMusicHandler Implements Welmero.Components.IPluginPlayer.GotoAllMusicEvevt
    Public Sub GoToAllMusicByPath(ByVal strPath As String) Implements Welmero.Components.IPluginPlayer.GoToAllMusicByPath
        ' This only raises the event, so the call has no effect when nothing is subscribed.
        RaiseEvent GotoAllMusicEvevt(strPath)
    End Sub

    Public Function GetListeningUrlFromGoogle(ByVal musicID As String) As String Implements Welmero.Components.IPluginPlayer.GetListeningUrlFromGoogle
        ' The result comes straight from the MP3Download form for the given music ID.
        Return MP3Download.ShowGoogleCheckCodeForm(musicID)
    End Function

#End Region
End Class
End Namespace
