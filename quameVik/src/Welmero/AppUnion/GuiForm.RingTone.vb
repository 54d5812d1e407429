' Hosts a ringtone web page in an embedded browser and turns clicks on its special listen and
' download links into player and download actions. The page is set up once, when the matching tree
' node is first selected. After that, the browser's Navigating handler spots links carrying the
' listen or download marker, parses their song lists with GetMusicList, and cancels the
' navigation. Listen links refill the MyMusic playlist and start playback. Download links queue
' one task per song through the plugin download manager, which InitControls must fetch before any
' download runs.
Imports System
Imports System.Collections.Generic
Imports System.Text
Imports System.Windows.Forms
Imports System.Web
Imports PkgInstaller
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.CoreFoundation.Events

Namespace Welmero.AppUnion
Public Class RingToneForm
    Inherits Welmero.Components.tbBaseGuiForm

    Dim m_Application As IApplication
    Dim m_pmdm As IPluginDownloadManager
    ''' <summary>
    ''' Set once the ringtone page has been built, so later selections of the node do not add a
    ''' second page.
    ''' </summary>
    Dim m_bisRingtoneOpen As Boolean
    ''' <summary>
    ''' Created with the form and reused for every navigation; it is also the control shown inside
    ''' the tab page.
    ''' </summary>
    Private fRingTone As tbWebBrowserEx = New tbWebBrowserEx()

    Public Sub New(ByVal application As IApplication, ByVal FunctionMappingKey As CoreFoundation.FunctionKey, ByVal frmName As String)
        MyBase.New()
        InitializeComponent()
        m_Application = application
        Me.FunctionMappingKey = FunctionMappingKey
        Me.Name = frmName
        Me.Language = m_Application.Language
        m_bisRingtoneOpen = False
        ' Removing before adding keeps exactly one subscription even if the handler was already
        ' attached.
        RemoveHandler m_Application.MainTreeView.SelectedIndexChanged, AddressOf Me.FolderNode_Click
        AddHandler m_Application.MainTreeView.SelectedIndexChanged, AddressOf Me.FolderNode_Click
    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        Me.CanbeMove = False
        Me.Language = m_Application.Language
        ' Downloads depend on this service reference, so DownMusicList works only after
        ' InitControls has run.
        m_pmdm = m_Application.GetService(GetType(IPluginDownloadManager))
    End Sub

    Private Sub FolderNode_Click(ByVal sender As Object, ByVal e As tbTreeView_SelectedIndexChanged_EventArgs)
        '第一次打开才会初始化，程序第二次打开，该窗体先创建，然后在打开！就会再次打开窗体，
        '所以加判断
        If CType(e.Node, System.Windows.Forms.RadioButton).Checked AndAlso m_Application.MainTreeView.SelectedNode.Name = Me.Name AndAlso Not Me.m_bisRingtoneOpen Then
            Me.m_bisRingtoneOpen = True
            Me.fRingTone.ScriptErrorsSuppressed = True
            Me.fRingTone.ShowLoadingWait = False
            Me.fRingTone.Dock = DockStyle.Fill
            ' The browser's Name is set to the same string the tab page is created with, so the
            ' lookup by name below finds this page.
            Me.fRingTone.Name = WebUrl.RingtoneUrl
            Me.fRingTone.ShowNavigateErrorPage = True
            Me.fRingTone.Navigate(WebUrl.RingtoneUrl)
            ' The remove/add pairs keep each browser event wired only once.
            RemoveHandler Me.fRingTone.Navigating, AddressOf Me.fRingTone_Navigating
            AddHandler Me.fRingTone.Navigating, AddressOf Me.fRingTone_Navigating
            RemoveHandler Me.fRingTone.Navigated, AddressOf Me.fRingTone_Navigated
            AddHandler Me.fRingTone.Navigated, AddressOf Me.fRingTone_Navigated
            Me.pnlMain.Pages.Add(New tbTabPanelPage(WebUrl.RingtoneUrl, Language.GetString(StringPromptKey.MultiRingtoneTitle), Me.fRingTone, False))
            Me.pnlMain.SelectedPage = Me.pnlMain.Pages.Item(Me.fRingTone.Name)
        End If
    End Sub

    Private Sub fRingTone_Navigating(ByVal sender As Object, ByVal e As WebBrowserNavigatingEventArgs)
        ' The escaped form keeps the "%7C" that GetMusicList splits the entries at.
        Dim strTarget As String = e.Url.AbsoluteUri
        If strTarget.IndexOf(WebUrl.ParaRingtoneListen) >= 0 Then
            Dim dictMusicList As Dictionary(Of String, String) = GetMusicList(strTarget, True)
            SaveMusicList(dictMusicList)
            dictMusicList.Clear()
            dictMusicList = Nothing
            ' Cancelling stops the browser from loading the marker URL, so the current page stays
            ' displayed.
            e.Cancel = True
        ElseIf strTarget.IndexOf(WebUrl.ParaRingtoneDownload) >= 0 Then
            Dim dDict As Dictionary(Of String, String) = GetMusicList(strTarget, False)
            DownMusicList(dDict)
            dDict.Clear()
            dDict = Nothing
            e.Cancel = True
        End If
    End Sub

    Private Sub fRingTone_Navigated(ByVal sender As Object, ByVal e As WebBrowserNavigatedEventArgs)
        ' Keeps the toolbar's forward and back buttons in step with the browser history after each
        ' page load.
        Me.pnlMain.tbBarWebButtonsNextEnable = Me.fRingTone.CanGoForward
        Me.pnlMain.tbBarWebButtonsPreviousEnable = Me.fRingTone.CanGoBack
    End Sub

    Private Function GetMusicList(ByVal url As String, ByVal bIsListen As Boolean) As Dictionary(Of String, String)
        Dim dictMusicList As New Dictionary(Of String, String)

        Dim tempKey As String = ""
        If bIsListen Then
            tempKey = WebUrl.ParaRingtoneListen
        Else
            tempKey = WebUrl.ParaRingtoneDownload
        End If
        Dim keyIndex As Integer = url.IndexOf(tempKey)
        ' Everything after the first occurrence of the marker is taken as the list, and entries
        ' are separated by five escaped pipe characters.
        Dim strParas As String = url.Substring(keyIndex + tempKey.Length)
        Dim datalist() As String = strParas.Split(New String() {"%7C%7C%7C%7C%7C"}, StringSplitOptions.RemoveEmptyEntries)

        For Each data As String In datalist
            ' Each entry is expected to be in the form "songurl=X&soucename=Y". Splitting it gives
            ' "songurl=X", from which the key X is taken, and "soucename=Y", which supplies the
            ' URL-decoded title.
            Dim musicArray() As String = data.Split(New Char() {"&"}, StringSplitOptions.RemoveEmptyEntries)
            Dim strURL As String = ""
            Dim strName As String = ""
            strURL = musicArray(0).Replace("songurl=", "")
            strName = HttpUtility.UrlDecode(Utility.GetParamValueFromQuery("soucename", musicArray(1)))
            ' The song URL is the dictionary key, so a repeated URL in one list makes Add throw.
            dictMusicList.Add(strURL, strName)
        Next

        Return dictMusicList
    End Function

    Private Sub SaveMusicList(ByVal dictMusicList As Dictionary(Of String, String))
        Dim wmp As IPluginPlayer = m_Application.GetService(GetType(IPluginPlayer))
        Dim playList As Playlist = wmp.GetUserPlaylist(CoreFoundation.PlaylistName.MyMusic)
        If Not playList Is Nothing Then
            ' The playlist is emptied even when the parsed list is empty; in that case it is made
            ' current but nothing plays.
            playList.Clear()
        Else
            playList = wmp.AddUserPlaylist(CoreFoundation.PlaylistName.MyMusic)
        End If

        If wmp.CurrentUserPlaylist.Name <> CoreFoundation.PlaylistName.MyMusic Then
            wmp.CurrentUserPlaylist = playList
        End If
        If dictMusicList IsNot Nothing AndAlso dictMusicList.Count > 0 Then
            m_Application.StopWebRadio()
            If wmp.CurrentMp3InfoList IsNot Nothing Then
                wmp.CurrentMp3InfoList.Clear()
            End If
            ' Each URL goes into the playlist and a MusicInfo with its title goes into
            ' CurrentMp3InfoList, so the two lists grow in step.
            For Each strKey As String In dictMusicList.Keys
                playList.Add(strKey)
                Dim mi As New MusicInfo()
                mi.Title = dictMusicList(strKey)
                wmp.CurrentMp3InfoList.Add(mi)
            Next
            wmp.CurrentUserPlaylist = playList
            wmp.PlaySource = PlaySource.MyMusic
            ' Playback starts at position 0 after the playlist and the MyMusic source are set.
            wmp.Play(0)
        End If
    End Sub

    Private Sub DownMusicList(ByVal dictMusicList As Dictionary(Of String, String))
        If Not dictMusicList Is Nothing AndAlso dictMusicList.Count > 0 Then
            For Each strKey As String In dictMusicList.Keys
                ' The first argument is the song URL with ParaRingtoneDownload20 appended; the
                ' second is the track name.
                Dim strUrl As String = strKey & WebUrl.ParaRingtoneDownload20
                Dim task As MultiThreadDownloadItemInfo = MP3Download.Download(strUrl, dictMusicList(strKey), "")
                If Not task Is Nothing Then
                    ' The tone keeps the extension of its file (a .m4r stays .m4r).
                    Dim strExt As String = IO.Path.GetExtension(strKey.Split("?"c)(0))
                    If strExt <> "" Then task.Name = dictMusicList(strKey) & strExt
                    task.Category = Constants.KEY_STRINGPROPERTY_MP3
                    task.Class = CoreFoundation.ResourceClass.AudioMp3
                    task.SavePath = Folder.RingtoneFolder
                    ' The task is handed to the download manager only after its category, class
                    ' and save folder are filled in.
                    m_pmdm.NewTask(task)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Replaces the MyResource playlist with the single source and plays it with the given track
    ''' info, stopping web radio first.
    ''' </summary>
    Private Sub PlaySingleSource(ByVal source As String, ByVal musicInfo As Mp3Info)
        Dim wmp As IPluginPlayer = m_Application.GetService(GetType(IPluginPlayer))
        Dim pl As Playlist = wmp.GetUserPlaylist(CoreFoundation.PlaylistName.MyResource)
        If Not pl Is Nothing Then
            pl.Clear()
        Else
            pl = wmp.AddUserPlaylist(CoreFoundation.PlaylistName.MyResource)
        End If
        pl.Add(source)

        wmp.CurrentUserPlaylist = pl
        m_Application.StopWebRadio()
        wmp.PlaySource = PlaySource.MyResource
        wmp.CurrentMp3Info = musicInfo
        wmp.Play()
    End Sub

    Private Sub pnlMain_WebHome(ByVal sender As Object, ByVal e As EventArgs) Handles pnlMain.WebHome
        Me.fRingTone.Navigate(WebUrl.RingtoneUrl)
    End Sub

    Private Sub pnlMain_WebNext(ByVal sender As Object, ByVal e As EventArgs) Handles pnlMain.WebNext
        Me.fRingTone.GoForward()
    End Sub

    Private Sub pnlMain_WebPrevious(ByVal sender As Object, ByVal e As EventArgs) Handles pnlMain.WebPrevious
        Me.fRingTone.GoBack()
    End Sub

    Private Sub pnlMain_WebRefresh(ByVal sender As Object, ByVal e As EventArgs) Handles pnlMain.WebRefresh
        ' Reloads the current page rather than returning to the start URL, which the home button
        ' does.
        Me.fRingTone.Refresh()
    End Sub

End Class
End Namespace
