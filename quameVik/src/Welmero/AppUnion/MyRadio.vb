Imports System.Web
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
''' <summary>
''' The listening page of the resource center (funcWebSite): the music service's songs in a tab;
''' a song's file link is played in the player (the MyResource list) instead of being followed.
''' </summary>
Public Class MyRadio
    Inherits tbBaseGuiForm

    Private ReadOnly mApplication As IApplication
    Private WithEvents pnlMain As tbTabPanel
    Private ReadOnly mBrowser As New tbWebBrowserEx()
    Private mIsOpen As Boolean

    Public Sub New(ByVal application As IApplication, ByVal key As FunctionKey)
        mApplication = application
        Me.Name = "MyRadio"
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
        pnlMain.Pages.Add(New tbTabPanelPage(url, Language.GetString("mainTitle"), mBrowser, False))
        pnlMain.SelectedPage = pnlMain.Pages(url)
        mBrowser.Navigate(url)
    End Sub

    ''' <summary>A link to a song file plays the song.</summary>
    Private Sub Browser_Navigating(ByVal sender As Object, ByVal e As WebBrowserNavigatingEventArgs)
        If IO.Path.GetExtension(e.Url.AbsolutePath).ToLower() <> ".mp3" Then Return
        e.Cancel = True
        Dim wmp As IPluginPlayer = CType(CType(mApplication, IServiceProvider).GetService(GetType(IPluginPlayer)), IPluginPlayer)
        If wmp Is Nothing Then Return
        Dim list As Playlist = wmp.GetUserPlaylist(PlaylistName.MyResource)
        If list Is Nothing Then
            list = wmp.AddUserPlaylist(PlaylistName.MyResource)
        Else
            list.Clear()
        End If
        list.Add(e.Url.ToString())
        Dim info As New MusicInfo()
        info.Title = IO.Path.GetFileNameWithoutExtension(HttpUtility.UrlDecode(e.Url.AbsolutePath))
        mApplication.StopWebRadio()
        wmp.CurrentUserPlaylist = list
        wmp.PlaySource = PlaySource.MyResource
        wmp.CurrentMp3Info = info
        wmp.Play()
    End Sub

    Private Sub pnlMain_WebHome(ByVal sender As Object, ByVal e As EventArgs) Handles pnlMain.WebHome
        mBrowser.Navigate(String.Format(WebUrl.MusicSearchUrl, ""))
    End Sub
End Class
End Namespace
