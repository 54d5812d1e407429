' Queues plugin and music downloads through the inherited multi-threaded download engine. Both
' plugin methods first search existing resource tasks of their type, in any state, for one with
' the same URL. If one is found it is restarted; otherwise a new task is created and saved to the
' plugins folder. Music downloads are passed to MP3Download together with the stored application
' object.
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Public Class PluginDownloadManager
    Inherits MultiThreadDownload
    Implements IPluginDownloadManager
    ''' <summary>
    ''' Set once in the constructor; read by the Application property and passed on for music
    ''' downloads.
    ''' </summary>
    Private m_application As IApplication

    ''' <summary>The program's download manager (the main window registers it as its download plugin).</summary>
    Public Sub New(ByVal application As IApplication)
        MyBase.New()
        m_application = application
    End Sub
    ReadOnly Property Application() As Welmero.Components.IApplication Implements Welmero.Components.IPluginDownloadManager.Application
        Get
            Return m_application
        End Get
    End Property

    ReadOnly Property Name() As String Implements Welmero.Components.IPluginDownloadManager.Name
        Get
            Return "Plugin"
        End Get
    End Property

    Public Function GoogleMusicDownload(ByVal strCode As String, ByVal strName As String) As Welmero.CoreFoundation.MultiThreadDownloadItemInfo Implements IPluginDownloadManager.GoogleMusicDownload
        ' Returns whatever item info MP3Download builds for this code and name.
        Return MP3Download.DownloadFromGoogle(strCode, strName, m_application)
    End Function

    Public Sub VideoPluginDownload() Implements IPluginDownloadManager.VideoPluginDownload
        Dim itemInfo As MultiThreadDownloadItemInfo

        ' TaskState.All includes tasks in every state, so an earlier finished or paused download
        ' is restarted instead of being duplicated.
        Dim existLst = Me.GetItems(CoreFoundation.ResourceClass.资源, CoreFoundation.ResourceType.VideoDownload, CoreFoundation.TaskState.All)
        For Each item In existLst
            If item.ItemInfo.Url = CoreFoundation.WebUrl.VedioPluginUrl Then
                ' Returning after the first match means at most one existing task is started.
                Me.Start(item)
                Return
            End If
        Next

        itemInfo = New MultiThreadDownloadItemInfo
        itemInfo.Url = CoreFoundation.WebUrl.VedioPluginUrl
        itemInfo.Type = CoreFoundation.ResourceType.VideoDownload
        itemInfo.Class = CoreFoundation.ResourceClass.资源
        itemInfo.Name = "videoplugin.zip"
        itemInfo.SavePath = Welmero.CoreFoundation.Folder.Plugins
        Me.NewTask(itemInfo)
    End Sub

    Public Sub ScreenshotPluginDownload(ByVal strVersion As String) Implements IPluginDownloadManager.ScreenshotPluginDownload
        Dim itemInfo As MultiThreadDownloadItemInfo

        Dim exisitLst = Me.GetItems(CoreFoundation.ResourceClass.资源, CoreFoundation.ResourceType.Screenshot, CoreFoundation.TaskState.All)
        ' The URL depends on the version, so requesting a different version finds no match and
        ' creates a new task.
        Dim strUrl As String = ScreenshotPluginClass.GetInstance().GetScreenshotPluginDownloadUrl(strVersion)

        For Each item In exisitLst
            If item.ItemInfo.Url = strUrl Then
                '满足
                Me.Start(item)
                Return
            End If
        Next

        itemInfo = New MultiThreadDownloadItemInfo
        ' A blank or whitespace-only URL creates no task, even though the search loop above has
        ' already run.
        If String.IsNullOrEmpty(strUrl.Trim) Then
            Return
        End If

        itemInfo.Url = strUrl
        itemInfo.Type = CoreFoundation.ResourceType.Screenshot
        itemInfo.Class = CoreFoundation.ResourceClass.资源
        itemInfo.Name = "截图助手.rar"
        itemInfo.SavePath = Welmero.CoreFoundation.Folder.Plugins
        Me.NewTask(itemInfo)
    End Sub
End Class
End Namespace
