' Lyrics plugin that keeps the show-lyrics flag in IniSetting and turns host calls into events.
' ShowLrc holds no cached copy and reads the setting on every access. OpenLrc and CloseLrc write
' the flag first and then raise LrcClick, so a handler that reads ShowLrc sees the new value.
' UpdateLrcSetting and ClearLrc change no state and only raise their events with empty arguments.
Imports Welmero.CoreFoundation
Namespace Welmero.AppUnion
Public Class PluginLyrics
    Implements Components.IPluginLyrics

    Public Event LrcClear As System.EventHandler Implements Components.IPluginLyrics.LrcClear
    Public Event LrcClick As System.EventHandler(Of Welmero.Components.ClickEventArgs) Implements Components.IPluginLyrics.LrcClick
    Public Event LrcSetting As System.EventHandler Implements Components.IPluginLyrics.LrcSetting
#Region "属性方法"
    Private mApplication As Components.IApplication
    Public Sub New(ByVal application As Components.IApplication)
        mApplication = application
    End Sub
    Public ReadOnly Property Application() As Components.IApplication Implements Components.IPlugin.Application
        Get
            Return mApplication
        End Get
    End Property
    Public ReadOnly Property Name() As String Implements Components.IPlugin.Name
        Get
            Return "歌词"
        End Get
    End Property
    ''' <summary>
    ''' Reads IniSetting through GetShowLyrics on each call, so changes written elsewhere through
    ''' IniSetting show up here.
    ''' </summary>
    Public ReadOnly Property ShowLrc() As Boolean Implements Components.IPluginLyrics.ShowLrc
        Get
            Return GetShowLyrics()
        End Get
    End Property
#End Region
#Region "公共方法"
    Public Sub UpdateLrcSetting() Implements Components.IPluginLyrics.UpdateLrcSetting
        RaiseEvent LrcSetting(Me, New System.EventArgs)
    End Sub
    Public Sub OpenLrc(ByVal e As Welmero.Components.ClickEventArgs) Implements Components.IPluginLyrics.OpenLrc
        SetShowLyrics(True)
        RaiseEvent LrcClick(Me, e)
    End Sub
    ''' <summary>
    ''' Raises the same LrcClick as OpenLrc, so handlers tell the two apart by ShowLrc, which is
    ''' already False by the time the event fires.
    ''' </summary>
    Public Sub CloseLrc(ByVal e As Welmero.Components.ClickEventArgs) Implements Components.IPluginLyrics.CloseLrc
        SetShowLyrics(False)
        RaiseEvent LrcClick(Me, e)
    End Sub
    Public Sub ClearLrc() Implements Components.IPluginLyrics.ClearLrc
        RaiseEvent LrcClear(Me, New System.EventArgs)
    End Sub
#End Region
#Region "私有方法"
    Private Function GetShowLyrics() As Boolean
        Return IniSetting.GetShowLyrics()
    End Function
    Private Sub SetShowLyrics(ByVal blnShowLrc As Boolean)
        IniSetting.SetShowLyrics(blnShowLrc)
    End Sub
#End Region
End Class
End Namespace
