' A tabbed browser form that keeps one embedded browser per tab in _webs, keyed by page name, and
' turns certain navigations into download tasks. pnlMain_SelectIndexChanged opens the home tab
' once. Further tabs come from pop-up requests caught in webBrowser_NewWindow3. Any navigation or
' pop-up whose URL contains the rewrite keyword is cancelled, and its query parameters become a
' task for the plugin download manager. A background thread then saves the video's thumbnail as a
' JPEG in the cache folder. Toolbar and browser events find the browser for a tab through _webs to
' navigate, refresh, and update progress, titles and the back/forward buttons.
Namespace Welmero.AppUnion
Public Class VideoForm

#Region "constructor"
    Sub New()
        InitializeComponent()
        Me.pnlMain.Dock = DockStyle.Fill
    End Sub
    ''' <summary>
    ''' Runs the base setup first, then sets the home URL, the download keyword and the save folder.
    ''' It resolves the download manager by treating _application as an IServiceProvider.
    ''' NewDownLoad depends on _pluginDownloadManager being set here.
    ''' </summary>
    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        Youku = CoreFoundation.WebUrl.VideoUrl
        _rewritepath = "videodownload"
        ImageVideoPath = CoreFoundation.Folder.VideoFolder
        Me.CanbeMove = False
        _pluginDownloadManager = CType(CType(_application, IServiceProvider).GetService(GetType(Components.IPluginDownloadManager)), Components.IPluginDownloadManager)
    End Sub
#End Region

#Region "name define"

    Private _application As Components.IApplication
    Private _pluginDownloadManager As Components.IPluginDownloadManager
    ' webBrowser, title
    Private _webs As New Dictionary(Of String, Object())
    ''' <summary>
    ''' Stays False until the home tab has been opened, and pnlMain_SelectedIndexChanged ignores tab
    ''' changes until then. Once True it is never reset, so the home tab is opened only once.
    ''' </summary>
    Private _isWorking As Boolean = False
    ''' <summary>
    ''' 优酷页面地址
    ''' </summary>
    ''' <remarks></remarks>
    Private Youku As String
    ''' <summary>
    ''' 下载地址的关键字
    ''' </summary>
    ''' <remarks></remarks>
    Private _rewritepath As String
    ''' <summary>
    ''' 图片保存位置
    ''' </summary>
    ''' <remarks></remarks>
    Private ImageVideoPath As String
    ''' <summary>
    ''' 图片下载线程
    ''' </summary>
    ''' <remarks></remarks>
    Private thrDispatchScheduleImage As Threading.Thread
#End Region

#Region "inner method"

    ''' <summary>
    ''' 打开下载服务
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub NewDownLoad(ByVal url As String)
        If String.IsNullOrEmpty(url) Then Exit Sub
        Dim filename As String = ""
        Dim urls As String = ""
        Dim videoname As String = ""
        Dim line As String = ""
        Dim ti As New CoreFoundation.MultiThreadDownloadItemInfo
        ' All four values are read from the query of the intercepted URL. The fileUrl value can
        ' carry its own query, whose videoImageUrl is used below as the thumbnail address.
        filename = CoreFoundation.Utility.GetParamValueFromQuery("fileName", url)
        urls = CoreFoundation.Utility.GetParamValueFromQuery("fileUrl", url)
        videoname = CoreFoundation.Utility.GetParamValueFromQuery("videoName", url)
        line = CoreFoundation.Utility.GetParamValueFromQuery("ranging", url)
        ' Without a fileName parameter, the name is the last segment of fileUrl. Otherwise the
        ' extension of fileUrl's address (before its query, which holds the thumbnail's) is
        ' appended, so fileName=clip with fileUrl "a.mp4?videoImageUrl=b.jpg" gives "clip.mp4".
        If filename.Length = 0 Then
            filename = System.IO.Path.GetFileName(urls)
        Else
            filename = filename & System.IO.Path.GetExtension(urls.Split("?"c)(0))
        End If
        ' Only the part after the last \, / or : is kept, so a name such as "..\x.mp4" cannot
        ' place the file outside the save folder.
        filename = GetLeafName(filename)

        ti.Url = urls
        ti.Name = filename
        ti.SavePath = ImageVideoPath
        ti.Type = CoreFoundation.ResourceType.Other
        ' The ranging parameter is stored as the task's category.
        ti.Category = line
        ti.Class = CoreFoundation.ResourceClass.Image
        ' The thumbnail URL is read from fileUrl's own query and kept in Description. It is then
        ' passed to StartDownloadImage as its first argument.
        ti.Description = CoreFoundation.Utility.GetParamValueFromQuery("videoImageUrl", urls)
        _pluginDownloadManager.NewTask(ti)
        ' The thumbnail is named after the task's FilePath without its extension, so the image and
        ' the video share a base name.
        StartDownloadImage(ti.Description, System.IO.Path.GetFileNameWithoutExtension(ti.FilePath))
    End Sub

    ''' <summary>
    ''' Returns "" for null or empty input, and also when the leaf is "." or "..". With no
    ''' separator, LastIndexOfAny gives -1, so the whole string is kept. Examples: "a/b\c.mp4" gives
    ''' "c.mp4", "C:" gives "", and "x/.." gives "".
    ''' </summary>
    Private Shared Function GetLeafName(ByVal name As String) As String
        If String.IsNullOrEmpty(name) Then Return ""
        Dim leaf As String = name.Substring(name.LastIndexOfAny(New Char() {"\"c, "/"c, ":"c}) + 1)
        If leaf = "." OrElse leaf = ".." Then Return ""
        Return leaf
    End Function

    ''' <summary>
    ''' Only one thumbnail thread is kept. A previous one that has not stopped is aborted before the
    ''' new one starts, so starting a second download quickly drops the first thumbnail. The thread
    ''' is a background thread, so it does not keep the process alive.
    ''' </summary>
    Private Sub StartDownloadImage(ByVal videoname As String, ByVal filename As String)
        If thrDispatchScheduleImage IsNot Nothing Then
            If thrDispatchScheduleImage.ThreadState <> System.Threading.ThreadState.Stopped Then
                thrDispatchScheduleImage.Abort()
            End If
        End If
        Dim p As New ThreadParaDownLoadPic(videoname, filename)
        thrDispatchScheduleImage = New System.Threading.Thread(AddressOf DispatchScheduleImage)
        thrDispatchScheduleImage.IsBackground = True
        thrDispatchScheduleImage.Start(p)
    End Sub

    ''' <summary>
    ''' Runs on the worker thread. Any exception that reaches the outer Try, from the download or
    ''' the save, is logged and not rethrown.
    ''' </summary>
    Private Sub DispatchScheduleImage(ByVal para As Object)
        Try
            Dim p As ThreadParaDownLoadPic = DirectCast(para, ThreadParaDownLoadPic)
            Dim imageFolder As String = CoreFoundation.Folder.CacheFolder & "\videoImage"
            CoreFoundation.Folder.CheckFolder(imageFolder)
            Dim DownTempImage As Image = Nothing
            If p IsNot Nothing Then
                DownTempImage = CoreFoundation.Common.DownloadImage(p.PicURL)
            End If
            If DownTempImage IsNot Nothing Then
                ' The file goes in the videoImage folder under the cache folder. For example, the
                ' name "clip" becomes ...\videoImage\clip.jpg.
                Dim tempfilename As String = imageFolder & "\" & p.FileName.ToString & ".jpg"
                ' An existing file is deleted first. If the delete fails, the error is ignored and
                ' Save still tries to write the file.
                Try
                    If IO.File.Exists(tempfilename) Then
                        IO.File.Delete(tempfilename)
                    End If
                Catch ex As Exception

                End Try

                Try
                    DownTempImage.Save(tempfilename, System.Drawing.Imaging.ImageFormat.Jpeg)
                Finally
                    ' The downloaded image is disposed even if Save throws.
                    DownTempImage.Dispose()
                End Try
            End If
        Catch ex As Exception
            CoreFoundation.Common.Log("图片" & ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' 新开浏览器窗体
    ''' </summary>
    ''' <param name="url">打开的地址</param>
    ''' <param name="tabTitle">标签的标题</param>
    ''' <param name="force">强制打开新的标签，如果已经有打开的页面，则是新添加一个标签；否则则打开新标签和新浏览窗体</param>
    ''' <remarks></remarks>
    Private Function NewBrowserPage(ByVal url As String, ByVal tabTitle As String, Optional ByVal force As Boolean = False, Optional ByVal isactived As Boolean = True, Optional ByVal showerrorpage As Boolean = True, Optional ByVal pageName As String = "", Optional ByVal NavUrl As Boolean = True, Optional ByVal AddFirst As Boolean = False) As Components.tbWebBrowser
        ' If the page name is already in _webs and its browser is live, the tab is optionally
        ' selected and navigated, and that browser is returned without adding a tab.
        Dim myBrowser As Components.tbWebBrowserEx = Nothing
        Try
            If _webs.ContainsKey(pageName) Then
                myBrowser = _webs(pageName)(0)
                If myBrowser IsNot Nothing AndAlso Not myBrowser.IsDisposed Then
                    If isactived Then
                        Me.pnlMain.SelectedPage = Me.pnlMain.Pages(pageName)
                        Windows.Forms.Application.DoEvents()
                    End If
                    If NavUrl Then
                        myBrowser.Navigate(url)
                    End If
                    Return myBrowser
                Else
                    _webs.Remove(pageName)
                End If
            End If
            If myBrowser Is Nothing Then
                myBrowser = New Components.tbWebBrowserEx
            End If
            ' A browser that gets past the lookup is not navigated here.
            ' pnlMain_SelectedIndexChanged loads its Tag the first time the tab is selected.
            myBrowser.ScriptErrorsSuppressed = True
            myBrowser.ShowLoadingWait = False
            myBrowser.Dock = DockStyle.Fill
            ' Name and Tag both hold the opening URL. CheckSelectedPage matches tabs by Name, and
            ' the home button and first selection navigate to Tag.
            myBrowser.Name = url
            myBrowser.Tag = url
            ' An empty page name is replaced by a new GUID in "n" format, which is 32 hex digits
            ' with no hyphens.
            If pageName.Length = 0 Then
                Dim id As Guid = Guid.NewGuid
                pageName = id.ToString("n")
            End If
            ' The second slot starts as "". pnlMain_SelectedIndexChanged sets it to "1" after the
            ' first load.
            _webs.Add(pageName, {myBrowser, ""})
            If Not AddFirst Then
                Me.pnlMain.Pages.Add(New Components.tbTabPanelPage(pageName, tabTitle, myBrowser, force))
            Else
                ' When AddFirst is True, the tab is inserted at index 0 instead of appended.
                Me.pnlMain.Pages.Add(New Components.tbTabPanelPage(pageName, tabTitle, myBrowser, force), 0)
            End If

            ' Each handler is removed before it is added, so a browser passing through here again
            ' does not get the same handler twice.
            RemoveHandler myBrowser.ProgressChanged, AddressOf webBrowser_ProgressChanged
            AddHandler myBrowser.ProgressChanged, AddressOf webBrowser_ProgressChanged
            RemoveHandler myBrowser.DocumentCompleted, AddressOf webBrowser_DocumentCompleted
            AddHandler myBrowser.DocumentCompleted, AddressOf webBrowser_DocumentCompleted
            RemoveHandler myBrowser.Navigating, AddressOf webBrowser_Navigating
            AddHandler myBrowser.Navigating, AddressOf webBrowser_Navigating
            RemoveHandler myBrowser.Navigated, AddressOf webBrowser_Navigated
            AddHandler myBrowser.Navigated, AddressOf webBrowser_Navigated
            RemoveHandler myBrowser.NewWindow3, AddressOf webBrowser_NewWindow3
            AddHandler myBrowser.NewWindow3, AddressOf webBrowser_NewWindow3
            myBrowser.ShowNavigateErrorPage = showerrorpage
            Try
                ' With AddFirst the new tab is always selected, whatever isactived says. DoEvents
                ' lets the tab switch be processed before returning. Selection errors are ignored.
                If AddFirst Then
                    Me.pnlMain.SelectedPage = Me.pnlMain.Pages(pageName)
                    Windows.Forms.Application.DoEvents()
                Else
                    If isactived Then
                        Me.pnlMain.SelectedPage = Me.pnlMain.Pages(pageName)
                        Windows.Forms.Application.DoEvents()
                    End If
                End If
            Catch
            End Try


        Catch ex As Exception

        End Try
        ' The outer Try swallows every error, so callers may receive Nothing or a browser without
        ' a tab.
        Return myBrowser
    End Function

    ''' <summary>
    ''' Matches the browser's Name, its opening URL, against each entry in _webs. The first match
    ''' wins. If no browser matches, Nothing is returned.
    ''' </summary>
    Private Function CheckSelectedPage(ByVal web As Components.tbWebBrowserEx) As Components.tbTabPanelPage
        Dim pageName As String = ""
        Dim tp As Components.tbTabPanelPage = Nothing
        If _webs Is Nothing Then Return tp
        For Each key In _webs.Keys
            If _webs(key)(0).Name = web.Name Then
                pageName = key
                Exit For
            End If
        Next
        If pageName.Length > 0 Then
            tp = Me.pnlMain.Pages(pageName)
        End If
        Return tp
    End Function

    ''' <summary>
    ''' Copies the browser's history state to the toolbar's next and previous buttons. Nothing
    ''' happens when web is Nothing.
    ''' </summary>
    Private Sub EnablePrevOrNext(ByVal web As Components.tbWebBrowserEx)
        If web Is Nothing Then Exit Sub
        If web.CanGoForward Then
            pnlMain.tbBarWebButtonsNextEnable = True
        Else
            pnlMain.tbBarWebButtonsNextEnable = False
        End If
        If web.CanGoBack Then
            pnlMain.tbBarWebButtonsPreviousEnable = True
        Else
            pnlMain.tbBarWebButtonsPreviousEnable = False
        End If

    End Sub

#End Region

#Region "method"
    ''' <summary>
    ''' 刷新
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub refreshWebBrowser()
        ' Re-navigates to the current Url and then calls Refresh. A tab whose browser has no Url
        ' yet is left alone.
        Dim selectedName As String = pnlMain.SelectedPage.Name
        Dim webb As Components.tbWebBrowserEx

        If _webs.ContainsKey(selectedName) AndAlso _webs(selectedName)(0).Url IsNot Nothing Then
            webb = _webs(selectedName)(0)
            webb.Navigate(webb.Url.ToString)
            webb.Refresh()
            webb = Nothing
        End If
    End Sub

#End Region

#Region "event"
    Private Sub pnlMain_SelectIndexChanged(ByVal sender As Object, ByVal e As Components.tbTreeView_SelectedIndexChanged_EventArgs)
        ' Acts only for a checked node when the main tree's selected node carries this form's
        ' name. The home URL doubles as the page name.
        If Not e.Node.Checked Then Exit Sub
        If _application.MainTreeView.SelectedNode.Name <> Me.Name Then Exit Sub
        If Not _isWorking Then
            _isWorking = True

            NewBrowserPage(Youku, Language.GetString("mainTitle"), False, True, True, Youku, True, False)

        End If
    End Sub
    ''' <summary>
    ''' 刷新主页面
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub pnlMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles pnlMain.SelectIndexChanged
        Dim pageName As String
        Dim url As String
        Dim v As Components.tbWebBrowserEx
        ' Tab changes are ignored until the home tab exists, and when no tab is selected.
        If Not _isWorking OrElse pnlMain.SelectedPage Is Nothing Then Exit Sub
        pageName = pnlMain.SelectedPage.Name
        If _webs.ContainsKey(pageName) Then
            v = _webs(pageName)(0)
            url = _webs(pnlMain.SelectedPage.Name)(1)
            ' An empty flag means the tab has never been loaded. It is marked "1" first, so later
            ' selections keep the current page instead of reloading Tag.
            If url = "" Then
                _webs(pnlMain.SelectedPage.Name)(1) = "1"
                v.Navigate(v.Tag)
            End If
            EnablePrevOrNext(v)
        End If
    End Sub
    ''' <summary>
    ''' 点击主页
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tbWebHome_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pnlMain.WebHome
        Dim pageName As String
        Dim myBrowser As Components.tbWebBrowserEx = Nothing
        ' Sends the selected tab back to its opening URL, then switches to the first tab whenever
        ' any tab exists.
        pageName = pnlMain.SelectedPage.Name
        If _webs.ContainsKey(pageName) Then
            myBrowser = _webs(pageName)(0)
            If myBrowser IsNot Nothing AndAlso myBrowser.Tag IsNot Nothing Then
                myBrowser.Navigate(myBrowser.Tag.ToString)
            End If
        End If
        If pnlMain.Pages.Count > 0 Then
            Me.pnlMain.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' 点击下一页
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tbWebNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pnlMain.WebNext
        Dim pageName As String
        pageName = pnlMain.SelectedPage.Name
        If _webs.ContainsKey(pageName) Then
            ' Moves the selected tab forward in its history. webBrowser_Navigated then updates the
            ' buttons.
            _webs(pageName)(0).GoForward()
        End If
    End Sub
    ''' <summary>
    ''' 点击上一页
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tbWebPrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pnlMain.WebPrevious
        Dim pageName As String
        pageName = pnlMain.SelectedPage.Name
        If _webs.ContainsKey(pageName) Then
            _webs(pageName)(0).GoBack()
        End If
    End Sub
    ''' <summary>
    ''' 刷新
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub tbWebRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles pnlMain.WebRefresh
        Me.refreshWebBrowser()
    End Sub


    ''' <summary>
    ''' Shows progress as a percentage. For example, 300 of 1200 gives CInt(25.0) = 25. A maximum of
    ''' 0 or less shows -1, and a negative current value leaves the last value in place.
    ''' </summary>
    Private Sub webBrowser_ProgressChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserProgressChangedEventArgs)
        Dim tp As Components.tbTabPanelPage = CheckSelectedPage(sender)

        If tp IsNot Nothing Then
            If e.MaximumProgress > 0 Then
                If e.CurrentProgress < 0 Then
                    Exit Sub
                End If
                tp.ProgressValue = CInt(e.CurrentProgress / e.MaximumProgress * 100)
            Else
                tp.ProgressValue = -1
            End If
        End If
    End Sub
    ''' <summary>
    ''' Sets the tab text only for closable tabs. An empty document title falls back to the
    ''' mainTitle string, and other titles pass through StringFormat with 30 and True. Progress is
    ''' reset to -1 even when the title update fails.
    ''' </summary>
    Private Sub webBrowser_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs)
        Dim tp = CheckSelectedPage(sender)

        If tp Is Nothing Then Exit Sub
        Try
            Dim web As Components.tbWebBrowser = DirectCast(sender, Components.tbWebBrowserEx)
            If web.Document IsNot Nothing AndAlso tp.CanClose Then
                If String.IsNullOrEmpty(web.Document.Title) Then
                    tp.Text = Language.GetString("mainTitle")
                Else
                    tp.Text = CoreFoundation.Common.StringFormat(web.Document.Title, 30, True)
                End If
            End If
        Catch ex As Exception

        End Try

        tp.ProgressValue = -1
    End Sub

    Private Sub webBrowser_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs)
        Dim web As Components.tbWebBrowserEx = DirectCast(sender, Components.tbWebBrowserEx)
        EnablePrevOrNext(web)
    End Sub

    ''' <summary>
    ''' Every pop-up is cancelled. The URL is lowercased before the keyword test, so the match
    ''' ignores case. Other URLs open in a tab keyed by the lowercased URL, so repeating a URL
    ''' reuses its tab, which is navigated again without the error page.
    ''' </summary>
    Private Sub webBrowser_NewWindow3(ByVal sender As Components.tbWebBrowserEx, ByRef pDisp As Object, ByRef Cancel As Boolean, ByVal dwFlags As UInt32, ByVal bstrUrlContext As String, ByVal bstrUrl As String)
        Dim strLowerUrl As String
        strLowerUrl = bstrUrl.ToLower
        If strLowerUrl.IndexOf(_rewritepath) >= 0 Then
            NewDownLoad(bstrUrl)
        Else
            NewBrowserPage(bstrUrl, Language.GetString("mainTitle"), True, True, False, strLowerUrl, True, False)
        End If
        Cancel = True
    End Sub

    Private Sub webBrowser_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs)
        Dim navUrl As String
        navUrl = e.Url.ToString

        ' Unlike NewWindow3, this match is case-sensitive. Cancelling keeps the browser on its
        ' current page while the download is queued.
        If navUrl.IndexOf(_rewritepath) >= 0 Then
            NewDownLoad(navUrl)
            e.Cancel = True
        End If
    End Sub

#End Region

End Class
End Namespace
