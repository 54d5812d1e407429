' Exposes the inherited MusicManage behaviour to the host as a plugin, adding only the host
' reference and a fixed display name that IPlugin requires.
Imports Welmero.CoreFoundation
Namespace Welmero.AppUnion
Public Class PluginMusicManager
    Inherits MusicManage
    Implements Components.IPluginMusicManager

#Region "属性方法"
    Private mApplication As Components.IApplication
    ''' <summary>
    ''' MusicManage's parameterless constructor runs implicitly before the host is stored.
    ''' </summary>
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
            Return "音乐管理"
        End Get
    End Property
#End Region
End Class
End Namespace
