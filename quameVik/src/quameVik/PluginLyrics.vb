' Connects the lyrics plugin interface to the application. Opening or closing lyrics first saves
' the show-lyrics flag through IniSetting and then raises LrcClick, so handlers that read ShowLrc
' see the new value. ShowLrc is not cached and reads the stored setting on every access.
' UpdateLrcSetting and ClearLrc only raise their events, and any real work is left to subscribers.
Imports Welmero.Components

Namespace quameVik
Public Class PluginLyrics
    Implements IPluginLyrics

#Region "IPluginLyrics Members"

    Public Event LrcClear As EventHandler Implements Welmero.Components.IPluginLyrics.LrcClear

    Public Event LrcClick As EventHandler(Of ClickEventArgs) Implements Welmero.Components.IPluginLyrics.LrcClick

    Public Event LrcSetting As EventHandler Implements Welmero.Components.IPluginLyrics.LrcSetting

    Public ReadOnly Property Name() As String Implements Welmero.Components.IPluginLyrics.Name
        Get
            Return my.res.s253458
        End Get
    End Property

    Public ReadOnly Property ShowLrc() As Boolean Implements Welmero.Components.IPluginLyrics.ShowLrc
        Get
            Return Me.GetShowLrc()
        End Get
    End Property

    Private Function GetShowLrc() As Boolean
        Return IniSetting.GetShowLyrics()
    End Function

    Private Sub SetShowLrc(ByVal value As Boolean)
        IniSetting.SetShowLyrics(value)
    End Sub

    Public Sub UpdateLrcSetting() Implements Welmero.Components.IPluginLyrics.UpdateLrcSetting
        RaiseEvent LrcSetting(Me, New EventArgs())
    End Sub

    Public Sub OpenLrc(ByVal e As ClickEventArgs) Implements Welmero.Components.IPluginLyrics.OpenLrc
        ' The flag is saved before the event is raised, so subscribers that read ShowLrc get True.
        Me.SetShowLrc(True)
        RaiseEvent LrcClick(Me, e)
    End Sub

    Public Sub CloseLrc(ByVal e As ClickEventArgs) Implements Welmero.Components.IPluginLyrics.CloseLrc
        ' This follows the same order as OpenLrc: it stores False, then passes on the caller's
        ' click arguments.
        Me.SetShowLrc(False)
        RaiseEvent LrcClick(Me, e)
    End Sub

    Public Sub ClearLrc() Implements Welmero.Components.IPluginLyrics.ClearLrc
        RaiseEvent LrcClear(Me, New EventArgs())
    End Sub

#End Region
End Class
End Namespace
