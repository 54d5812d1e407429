Imports System.Web
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
''' <summary>
''' The music sites page of the resource center (funcWebSite): the song search of the music
''' service in a tab; a song's file link becomes a download into the music folder, and the
''' finished song joins the music library (PageDownload).
''' </summary>
Public Class MusicSearchForm
    Inherits tbBaseGuiForm

    Private ReadOnly mApplication As IApplication
    Private WithEvents pnlMain As tbTabPanel
    Private ReadOnly mBrowser As New tbWebBrowserEx()
    Private mIsOpen As Boolean

    Public Sub New(ByVal application As IApplication, ByVal key As FunctionKey, ByVal name As String)
        mApplication = application
        Me.Name = name
        Me.FunctionMappingKey = key
        Me.Language = application.Language
        Me.FormBorderStyle = FormBorderStyle.None
        Me.CanbeMove = False
        pnlMain = New tbTabPanel()
        pnlMain.Dock = DockStyle.Fill
        pnlMain.tbBarShowWebButtons = True
        Controls.Add(pnlMain)
        AddHandler application.MainTreeView.SelectedIndexChanged, AddressOf FolderNode_Click
    End Sub

    Private Sub FolderNode_Click(ByVal sender As Object, ByVal e As tbTreeView_SelectedIndexChanged_EventArgs)
        If Not e.Node.Checked OrElse mApplication.MainTreeView.SelectedNode.Name <> Me.Name OrElse mIsOpen Then Return
        mIsOpen = True
        Dim url As String = String.Format(WebUrl.MusicSearchUrl, "")
        mBrowser.Dock = DockStyle.Fill
        mBrowser.Name = url
        AddHandler mBrowser.Navigating, AddressOf Browser_Navigating
        pnlMain.Pages.Add(New tbTabPanelPage(url, Language.GetString("AllMusicSiteFunc"), mBrowser, False))
        pnlMain.SelectedPage = pnlMain.Pages(url)
        mBrowser.Navigate(url)
    End Sub

    ''' <summary>A link to a song file is not followed: it becomes a download task of the music library.</summary>
    Private Sub Browser_Navigating(ByVal sender As Object, ByVal e As WebBrowserNavigatingEventArgs)
        Dim url As String = e.Url.ToString()
        If IO.Path.GetExtension(e.Url.AbsolutePath).ToLower() <> ".mp3" Then Return
        e.Cancel = True
        Dim name As String = IO.Path.GetFileNameWithoutExtension(HttpUtility.UrlDecode(e.Url.AbsolutePath))
        Dim task As MultiThreadDownloadItemInfo = MP3Download.Download(url, name, "")
        If task Is Nothing Then Return
        task.Class = ResourceClass.Music
        CType(CType(mApplication, IServiceProvider).GetService(GetType(IPluginDownloadManager)), IPluginDownloadManager).NewTask(task)
    End Sub

    Private Sub pnlMain_WebHome(ByVal sender As Object, ByVal e As EventArgs) Handles pnlMain.WebHome
        mBrowser.Navigate(String.Format(WebUrl.MusicSearchUrl, ""))
    End Sub

    Private Sub pnlMain_WebRefresh(ByVal sender As Object, ByVal e As EventArgs) Handles pnlMain.WebRefresh
        mBrowser.Refresh()
    End Sub
End Class
End Namespace
