' Website plugin that holds the host reference and turns two calls into events:
' ShareSoft2TonbugTui raises ShareApp and NavigateInTonbutui raises NavigateInWeb with the URL
' unchanged. NavigateInWeb implements no interface member, so only code holding the class type can
' handle it.
Option Explicit On 
Option Strict Off
Imports Welmero.CoreFoundation
Imports Welmero.Components
Namespace Welmero.AppUnion
Public Class PluginWebSite
    Implements IPluginWebSite

#Region "属性方法"
    Private mApplication As Components.IApplication
    Public ReadOnly Property Application() As Components.IApplication Implements Components.IPlugin.Application
        Get
            Return mApplication
        End Get
    End Property

    Public ReadOnly Property Name() As String Implements Components.IPlugin.Name
        Get
            Return "PC私人空间"
        End Get
    End Property
#End Region

#Region "公共事件"
    Public Event ShareApp As System.EventHandler Implements IPluginWebSite.ShareSoft2TonbugTuiNoHandler
    Public Event NavigateInWeb(ByVal url As String)
#End Region

#Region "公共方法"
    Public Sub New(ByVal application As Components.IApplication)
        mApplication = application
    End Sub

    Public Sub ShareSoft2TonbugTui(ByVal package As PackageInfo) Implements IPluginWebSite.ShareSoft2TonbugTui
        ' The package travels in the sender slot with empty arguments, so handlers must cast
        ' sender to PackageInfo to reach it.
        RaiseEvent ShareApp(package, EventArgs.Empty)
    End Sub

    Public Sub NavigateInTonbutui(ByVal url As String) Implements IPluginWebSite.NavigateInTonbutui
        RaiseEvent NavigateInWeb(url)
    End Sub
#End Region

#Region "私有方法"
#End Region

End Class
End Namespace
