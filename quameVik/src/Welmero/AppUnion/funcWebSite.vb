' Builds the download section of the main tree view and keeps its download-manager node in step
' with a shared multi-thread download service. The constructor calls InitControls, which
' subscribes to the service's task events, adds the fixed child nodes and the site and
' family-sharing nodes read from IniSetting, and registers one form per node key with the main
' container. The event handlers may run off the UI thread, so the tree-updating helpers re-invoke
' themselves on the tree view's thread before touching nodes. The count badge and sync flag are
' always re-read from the service rather than tracked locally.
Imports System.Drawing
Imports System.Threading
Imports System.Windows.Forms
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace Welmero.AppUnion
Public Class funcWebSite
    Private app As IApplication = Nothing
    ''' <summary>
    ''' Download service resolved from the application's service provider in InitControls; every
    ''' handler and both node-update helpers read counts from it, so InitControls must run before
    ''' any event arrives.
    ''' </summary>
    Private mtd As IMultiThreadDownload
    Private bOnlyGetTotalCount As Boolean = False
    Private lang As LanguageInterface

    Private Const _SOFT_SITE_VALUE_NAME As String = "SoftwareSite"
    Private Const _TASK_FOLDER As String = "Downloading"
    Private Const _LOCAL_UPDATE_FOLDER As String = "localUpdate"

    Public Sub New(ByVal application As IApplication)
        Me.app = application
        lang = app.Language
        InitControls()
    End Sub

    Protected Sub InitControls()

        mtd = CType(CType(app, IServiceProvider).GetService(GetType(IMultiThreadDownload)), IMultiThreadDownload)
        ' Each handler is removed before it is added, so a repeated InitControls leaves one
        ' subscription per event instead of duplicate callbacks.
        RemoveHandler mtd.TaskExist, AddressOf OnTaskExist
        AddHandler mtd.TaskExist, AddressOf OnTaskExist

        RemoveHandler mtd.TaskStart, AddressOf OnTaskStart
        AddHandler mtd.TaskStart, AddressOf OnTaskStart
        RemoveHandler mtd.TaskAdd, AddressOf OnTaskAdd
        AddHandler mtd.TaskAdd, AddressOf OnTaskAdd
        RemoveHandler mtd.TaskDelete, AddressOf OnTaskDeleted
        AddHandler mtd.TaskDelete, AddressOf OnTaskDeleted

        RemoveHandler mtd.DownloadItemCompleted, AddressOf OnDownloaded
        AddHandler mtd.DownloadItemCompleted, AddressOf OnDownloaded

        Dim tvweb As tbTreeNode = app.MainTreeView.Nodes.Add("Download", lang.GetString("SourceSinkFunc"), True)

        tvweb.ChildNodes.Add("Search", lang.GetString("AllSearchFunc"), False, False, My.Resources.TreeNode_softmanager)
        ' Site nodes are loaded here, so they sit between the Search node and the music, ringtone
        ' and wallpaper nodes.
        LoadDynamicNodes(False)

        tvweb.ChildNodes.Add("AllMusicSite", lang.GetString("AllMusicSiteFunc"), False, False, My.Resources.TreeNode_allmusic)
        tvweb.ChildNodes.Add("Tone", lang.GetString("Ring"), False, False, My.Resources.TreeNode_ringtone)
        tvweb.ChildNodes.Add("Wallpaper", lang.GetString("Wallpaper"), False, False, My.Resources.tvw_wallpaper)

        If CoreDownloadHelper.Instance(app).ShowVideoLocal Then tvweb.ChildNodes.Add("Video", lang.GetString("VideoFunc"), False, False, My.Resources.tvw_vedio)

        app.AddForm2MainContainer(New MyRadio(app, FunctionKey.Search))

        tvweb.ChildNodes.Add("FamilySharing", lang.GetString("FamilySharing"), False, False, My.Resources.TreeNode_FamilySharing)
        LoadDynamicNodes(True)

        'Download Manage
        tvweb.ChildNodes.Add("downloadmgr", lang.GetString("downloadmgr"), False, False, My.Resources.TreeNode_Download)
        ' Sets the initial badge, since tasks may already be queued in the service before any task
        ' event fires.
        UpdateDLMgrNode()

        app.AddForm2MainContainer(New SoftwareForm(app, FunctionKey.Com, "Search", True, False))
        app.AddForm2MainContainer(New SoftwareForm(app, FunctionKey.SoftUpdate, "SoftwareUpdate", False, True))
        app.AddForm2MainContainer(New MusicSearchForm(app, FunctionKey.MusicSearch, "AllMusicSite"))
        app.AddForm2MainContainer(New RingToneForm(app, FunctionKey.MusicRingtone, "Tone"))
        app.AddForm2MainContainer(New WallpaperForm(app, FunctionKey.WBSitePictureDownload, "Wallpaper"))
        app.AddForm2MainContainer(New VideoForm(app, FunctionKey.VideoSite, "Video"))
        app.AddForm2MainContainer(New PageDownload(app, FunctionKey.AllPageDownload, "downloadmgr"))

    End Sub

    ''' <summary>
    ''' Asks the user what to do with a task that already exists and reports the choice through the
    ''' ByRef action. Yes maps to ReDown, No to ContinueDown and Cancel to Cancel; an OK result
    ''' leaves action as the caller passed it.
    ''' </summary>
    Public Sub OnTaskExist(ByVal item As MultiThreadDownloadItem, ByRef action As DownloadAction)
        Dim msg As String = lang.GetString("DownloadExistMessage")

        Dim fDownloadExist As New MessageInfoForm(app, MessageInfoType.Download, lang.GetString("MessTitle"), String.Format(msg, item.ItemInfo.Name))
        fDownloadExist.cbxRememberChoice.Visible = False
        fDownloadExist.StartPosition = FormStartPosition.CenterScreen
        ' Re-downloading is only offered while the existing task has not finished.
        fDownloadExist.YesButtonEnabled = (item.ItemInfo.Status <> TaskState.Finished)

        fDownloadExist.ShowDialog()

        Select Case fDownloadExist.Result
            Case MessageInfoResult.Yes
                action = DownloadAction.ReDown
            Case MessageInfoResult.No
                action = DownloadAction.ContinueDown
            Case MessageInfoResult.Cancel
                action = DownloadAction.Cancel
            Case MessageInfoResult.OK
        End Select
        fDownloadExist.Dispose()
    End Sub

    Private Sub OnTaskStart(ByVal e As MultiThreadDownloadItem)
        UpdateDLMgrNode()
        UpdateDLMgrSyncState()
    End Sub

    Private Sub OnTaskAdd(ByVal e As MultiThreadDownloadItem)
        ' Music tasks get no badge refresh or notice here; OnDownloaded handles their completion
        ' message instead.
        If e.ItemInfo.Class = ResourceClass.Music Then Exit Sub

        UpdateDLMgrNode()

        Dim fname As String = System.IO.Path.GetFileNameWithoutExtension(e.ItemInfo.Name)
        Dim f As MainForm = CType(app, MainForm)

        ' When the main window is on screen the notice is a tooltip on a tree node; when it is
        ' minimised or hidden it goes to the tray balloon.
        If f.WindowState <> FormWindowState.Minimized AndAlso f.Visible Then
            DisplayDLInfo(lang.GetString("Comet. Downloading files in background..."))
        Else
            If fname.Length > 0 Then
                ' A non-empty name gets the suffix; an empty name leaves the balloon with only the
                ' localized text.
                fname &= "More"
            End If
            app.SetMainBalloonTipText(fname & lang.GetString("DownloadingbyBrowser"), 0, True)
        End If
    End Sub

    Private Sub OnTaskDeleted(ByVal e As MultiThreadDownloadItem)
        UpdateDLMgrNode()
        UpdateDLMgrSyncState()
    End Sub

    Public Sub OnDownloaded(ByVal sender As Object, ByVal e As MultiThreadDownloadCompletedEventArgs)
        Dim item As MultiThreadDownloadItem
        Dim msg As String

        UpdateDLMgrNode()
        UpdateDLMgrSyncState()

        ' Score is only added when the size is known and fully received; a ResourceSize of 0 never
        ' scores. The extension is upper-cased, so ".mp3" and ".Mp3" both earn the MP3 score.
        If e.ResourceSize > 0 AndAlso e.ReceiveSize >= e.ResourceSize Then
            Dim ls = CType(CType(app, IServiceProvider).GetService(GetType(IPluginLogin)), IPluginLogin)
            Dim s = IO.Path.GetExtension(e.FilePath).ToUpper
            ls.AddScore(CInt(IIf(s = ".MP3", ScoreAction.newdownloadMp3, ScoreAction.newdownloadFile)), "Download file")
        End If

        item = CType(sender, MultiThreadDownloadItem)
        ' A completion message is shown only for music-class items whose file is on disk, and only
        ' for the ringtone and wallpaper types.
        If item IsNot Nothing AndAlso item.ItemInfo.Class = ResourceClass.Music AndAlso IO.File.Exists(e.FilePath) Then
            msg = lang.GetString("DownloadSuccessful")

            If item.ItemInfo.Type = ResourceType.rt_ringTune Then
                app.ShowMainTipForm(String.Format(msg, lang.GetString("RingTone")))
            ElseIf item.ItemInfo.Type = ResourceType.rt_wallpaper Then
                app.ShowMainTipForm(String.Format(msg, lang.GetString("Wallpaper")))
            End If
        End If
    End Sub

    Private Sub DisplayDLInfo(ByVal e As String)
        Dim tv As tbTreeNode
        ' The tooltip is shown only if a root node with this key exists; otherwise the call does
        ' nothing.
        tv = app.MainTreeView.Nodes("SinkFunc")
        If Not (tv Is Nothing) Then
            RecurDisplayDLInfo(tv, e)
        End If
    End Sub

    ''' <summary>
    ''' Shows the tooltip 10 pixels in from the node's right edge at half its height for 3000 ms.
    ''' Off the UI thread it calls itself through Invoke with the same arguments, so the tooltip is
    ''' always drawn on the node's own thread.
    ''' </summary>
    Private Sub RecurDisplayDLInfo(ByVal node As tbTreeNode, ByVal text As String)
        If Not node.InvokeRequired Then
            node.ShowToolTip(text, node.Width - 10, CInt(node.Height / 2), 3000)
        Else
            Dim displayHandler As New DisplayDLInfoHandler(AddressOf RecurDisplayDLInfo)
            node.Invoke(displayHandler, New Object() {node, text})
            Exit Sub
        End If
    End Sub


    ''' <summary>
    ''' Refreshes the download-manager badge with the service's task count, marshalling itself onto
    ''' the tree view's thread first.
    ''' </summary>
    Private Sub UpdateDLMgrNode()
        Dim n As Integer
        Dim t As tbTreeNode

        If app.MainTreeView.InvokeRequired() Then
            app.MainTreeView.Invoke(New ThreadStart(AddressOf UpdateDLMgrNode))
            Exit Sub
        Else
            n = mtd.GetCount()
            t = app.MainTreeView.Nodes("Download").ChildNodes("downloadmgr")
            ' A count of 0 gives an empty badge instead of "0"; for example, 3 tasks show "3".
            t.NodeCountNumber = CStr(IIf(n > 0, n, ""))
            Exit Sub
        End If
    End Sub

    Private Sub UpdateDLMgrSyncState()
        Dim f As Boolean

        ' After Invoke the caller exits, so the assignment below only runs on the UI thread,
        ' inside the re-invoked call.
        If app.MainTreeView.InvokeRequired() Then
            app.MainTreeView.Invoke(New ThreadStart(AddressOf UpdateDLMgrSyncState))
            Exit Sub
        Else
            ' The node shows as syncing whenever at least one task is actively downloading.
            f = (mtd.GetDownloadingCount() <> 0)
        End If

        app.MainTreeView.Nodes("Download").ChildNodes("downloadmgr").InSync = f
    End Sub

    ''' <summary>
    ''' Adds one child node and one SoftwareForm for each stored entry: family-sharing entries under
    ''' the FamilySharing node when e is True, website entries under the Download node otherwise. A
    ''' null or empty key list adds nothing.
    ''' </summary>
    Private Sub LoadDynamicNodes(ByVal e As Boolean)
        Dim nodeHelper As DynamicLoadTreeNodeHelper
        Dim iconUrls As Dictionary(Of String, String)
        Dim tvDLMgrNode As tbTreeNode = Nothing
        Dim sFolderList() As String = Nothing

        If e Then
            sFolderList = IniSetting.GetAllFamilySharingKey()
            tvDLMgrNode = app.MainTreeView.Nodes("FamilySharing")
        Else
            sFolderList = IniSetting.GetAllWebSiteKey()
            tvDLMgrNode = app.MainTreeView.Nodes("Download")
        End If

        If sFolderList Is Nothing Then Exit Sub
        If sFolderList.Length = 0 Then Exit Sub

        iconUrls = New Dictionary(Of String, String)
        nodeHelper = New DynamicLoadTreeNodeHelper(app)

        Dim w As WebPagePara
        Dim allwebsite As String
        Dim iconUrl As String

        For Each SFId As String In sFolderList
            If SFId.Length = 0 Then Continue For

            ' The expander is turned on only once a non-empty entry is found, so a parent with
            ' only empty keys stays collapsed.
            If Not tvDLMgrNode.ShowPlusMinus Then
                tvDLMgrNode.ShowPlusMinus = True
            End If

            allwebsite = IniSetting.GetWebSiteValue(SFId)
            If e Then
                allwebsite = IniSetting.GetFamilySharingValue(SFId)
            End If

            Dim sThumbFile As String
            Dim pwd As String = ""

            Try
                ' Stored values are Base64 of UTF-8 text. A value that fails to decode becomes an
                ' empty string, which yields one empty line, so the entry keeps default fields.
                pwd = System.Text.Encoding.UTF8.GetString(System.Convert.FromBase64String(allwebsite))
            Catch
                pwd = ""
            End Try

            ' Fields are separated by the character with code 1, and each line is a "name=value"
            ' pair.
            Dim lines() As String = pwd.Split(ChrW(1))

            w = New WebPagePara
            iconUrl = ""

            For Each line As String In lines
                Try
                    If line.StartsWith("title=") Then
                        ' Mid is 1-based, so starting at the prefix length plus one returns the
                        ' text after the prefix; for "title=News" that is Mid(line, 7) = "News".
                        w.Title = Mid(line, "title=".Length + 1)
                    ElseIf line.StartsWith("key2=") Then
                        w.URL = Mid(line, "key2=".Length + 1)
                    ElseIf line.StartsWith("target=") Then
                        w.Target = Mid(line, "target=".Length + 1)
                    ElseIf line.StartsWith("key1=") Then
                        w.PageKey = Mid(line, "key1=".Length + 1)
                    ElseIf line.StartsWith("select=") Then
                        w.IsSelect = CBool(Mid(line, "select=".Length + 1))
                    ElseIf line.StartsWith("canclose=") Then
                        w.CanClose = CBool(Mid(line, "canclose=".Length + 1))
                    ElseIf line.StartsWith("IsFamilySharing=") Then
                        w.IsFamilySharing = CBool(Mid(line, "IsFamilySharing=".Length + 1))
                    ElseIf line.StartsWith("icon=") Then
                        iconUrl = Mid(line, "icon=".Length + 1)
                    ElseIf line.StartsWith("deviceid=") Then
                        w.DeviceId = Mid(line, "deviceid=".Length + 1)
                    End If
                Catch ex As Exception

                End Try
            Next

            ' -1 is not a named FunctionKey value; it is passed to FormatDynamicNodeText and then
            ' used as the key of the SoftwareForm below.
            Dim fmgr As FunctionKey = CType(-1, FunctionKey)
            w.Title = nodeHelper.FormatDynamicNodeText(w.PageKey, w.Title, fmgr)

            Dim mIcon As Image = Nothing
            ' A cached thumbnail named after the entry id takes priority; without one the entry
            ' gets a placeholder icon, and its icon URL is queued for download.
            sThumbFile = Folder.AlbumThumbsFolder & String.Format("{0}.png", SFId)
            If IO.File.Exists(sThumbFile) Then
                mIcon = Common.ImageFromFile(sThumbFile)
            Else
                ' Only the first icon URL seen for a given page key is kept.
                If Not iconUrls.ContainsKey(w.PageKey) Then
                    iconUrls.Add(w.PageKey, iconUrl)
                End If
                If Not e Then
                    mIcon = My.Resources.TreeNode_unknow
                Else
                    mIcon = My.Resources.TreeNode_FamilysubSharing
                End If
            End If

            ' An existing child with the same page key is reused, and its Tag is overwritten with
            ' this entry's data.
            Dim tv As tbTreeNode = tvDLMgrNode.ChildNodes(w.PageKey)
            If tv Is Nothing Then
                tv = tvDLMgrNode.ChildNodes.Add(w.PageKey, w.Title, False, False, mIcon)
            End If

            tv.Tag = w

            ' A form is registered for every entry, even when its node already existed.
            app.AddForm2MainContainer(New SoftwareForm(app, fmgr, w.PageKey, False, False))
        Next

        If Not e Then
            ' Queued icons are fetched only for website entries; family-sharing entries keep their
            ' placeholder.
            nodeHelper.DownloadDynamicIconThread(iconUrls)
        End If
    End Sub

    ''' <summary>
    ''' Delegate matching RecurDisplayDLInfo's signature, used to re-invoke it on the node's thread.
    ''' </summary>
    Private Delegate Sub DisplayDLInfoHandler(ByVal node As tbTreeNode, ByVal text As String)

End Class
End Namespace
