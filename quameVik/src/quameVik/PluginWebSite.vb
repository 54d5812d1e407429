' Website plugin that turns share and navigate calls into events for the host to handle.
Namespace quameVik
Public Class PluginWebSite
    Implements Welmero.Components.IPluginWebSite

#Region "IPluginWebSite Members"

    Public Event ShareApp As EventHandler

    Public ReadOnly Property Name() As String Implements Welmero.Components.IPluginWebSite.Name
        Get
            Return my.res.s253514
        End Get
    End Property

    Public Sub ShareSoft2TonbugTui(ByVal package As Welmero.CoreFoundation.PackageInfo) Implements Welmero.Components.IPluginWebSite.ShareSoft2TonbugTui
        ' The package is passed as the event sender, so handlers cast sender to PackageInfo.
        RaiseEvent ShareApp(package, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' The event has its own signature, so handlers receive only the URL string.
    ''' </summary>
    Public Event NavigateInWeb(ByVal url As String)
    Public Sub NavigateInTonbutui(ByVal url As String) Implements Welmero.Components.IPluginWebSite.NavigateInTonbutui
        RaiseEvent NavigateInWeb(url)
    End Sub

#End Region
End Class
End Namespace
