' Backs the web-driven parts of the music form: recording web match data for tracks, showing a
' browsable gallery of cover images, and using or sharing a chosen image. ImgLoad_Net parses an
' image list from the embedded browser, opens a viewer, and starts a background thread that
' downloads each image and hands it back to the UI thread. Viewer clicks either set the current
' track's album art or save the image to a temp file for posting through the Sina Weibo plugin.
' The plugin posts only after login, through a callback.
#Region "Imports"

Imports System.Threading
Imports System.Drawing.Imaging
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports System.IO

#End Region

Namespace Welmero.AppUnion
Partial Public Class BaseMusicForm
    Inherits Welmero.Components.tbBaseGuiForm

#Region "Variables"


        ''' <summary>
        ''' 后台线程
        ''' </summary>
        ''' <remarks></remarks>
        Private trd As Thread
        ''' <summary>
        ''' Track the form is working on; its title goes into the share text and it receives any
        ''' chosen album art.
        ''' </summary>
        Private mus As MusicInfo
        Private db As CoreFoundation.MusicDB
        ''' <summary>
        ''' Rebuilt by each ImgLoad_Net call and filled from the download thread through
        ''' SetCacheImage.
        ''' </summary>
        Private imgList As ImageList


        Private tSinaBo As PluginSinaWeiBo

        ''' <summary>
        ''' Holds the image chosen for sharing between the viewer click and the plugin's later
        ''' callback to SendWeiBoImage.
        ''' </summary>
        Private img As Image


#End Region


    Private Sub ImgLoad_Web(ByVal url As String)
        Dim mDna As String = ""
        Dim mMp3 As String
        Dim mlist As List(Of String)
        Dim webMatchInfo As Welmero.CoreFoundation.WebMatchInfo

        ' Web match records are written only when this parameter is blank after trimming.
        mMp3 = Me.GetUrlParam("", url)
        If Trim(mMp3.ToLower()) = "" Then
            mDna = System.Web.HttpUtility.UrlDecode(Me.GetUrlParam("", url))
            If Len(mDna) > 0 Then
                ' Every file path that matches the decoded value gets its own record with the same
                ' music, singer and album ids.
                mlist = Me.db.Get_MusicInfo_FilePath_byDNA(mDna)
                If mlist.Count > 0 Then
                    For Each musicPath As String In mlist
                        If musicPath.Length > 0 Then
                            webMatchInfo = New Welmero.CoreFoundation.WebMatchInfo()
                            With webMatchInfo
                                .MusicId = Common.ParseLong(Me.GetUrlParam("", url))
                                .SingerId = Common.ParseLong(Me.GetUrlParam("", url))
                                .AlbumId = Common.ParseLong(Me.GetUrlParam("", url))
                                .FilePath = musicPath
                            End With
                            Me.db.Add_MusicInfo(webMatchInfo)
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    Private Sub ImgLoad_Net(ByVal url As String)
        Dim frm As Welmero.Components.tbImageViewForm
        Dim mlist As List(Of String)
        Dim strUrl As String
        Dim strSelect As String
        Dim strImageUrl As String
        Dim lvi As ListViewItem

        strSelect = Common.GetSubString(url, "", "").Replace("", "")
        strUrl = ""
        ' Each call starts a fresh image list, so images from an earlier gallery are not reused.
        Me.imgList = New ImageList()
        Me.imgList.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.imgList.ImageSize = New System.Drawing.Size(75, 75)
        With Me.imgList
            .ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
            .ImageSize = New System.Drawing.Size(75, 75)
            .Images.Add("NoPicture", My.Resources.ResourceManager.GetObject("NoPicture"))
        End With

        If Me.wbMusic IsNot Nothing Then
            ' The element's attribute holds the delimited entry string that HttpImgLoad turns into
            ' image URLs.
            strUrl = Me.wbMusic.Document.GetElementById("").GetAttribute("")
        End If

        mlist = Me.HttpImgLoad(strUrl)
        frm = New Welmero.Components.tbImageViewForm(Me.mApplication)
        frm.ListView.SuspendLayout()
        For Each strImageUrl In mlist
            lvi = New ListViewItem()
            ' The item name is the full image URL, which the download thread reads back to fetch
            ' the image.
            lvi.Name = strImageUrl
            lvi.ImageKey = ""
            lvi.Tag = New ImageEventArgs(strImageUrl, True)
            frm.ListView.Items.Add(lvi)
        Next
        frm.ListView.ResumeLayout()
        frm.ViewType = ViewType.LargeIcon
        frm.ShowPath = False
        frm.ListView.LargeImageList = Me.imgList
        frm.MainButtonType = MainButtonType.Cover
        ' Removing before adding keeps one handler attached even if the same viewer raises the
        ' event again.
        RemoveHandler frm.MainClick, AddressOf Me.wbImageView_Click
        AddHandler frm.MainClick, AddressOf Me.wbImageView_Click
        RemoveHandler frm.WeiboClick, AddressOf Me.wbImageView_WeiboClick
        AddHandler frm.WeiboClick, AddressOf Me.wbImageView_WeiboClick
        ' Downloads begin before the form is shown, so icons fill in as each image arrives.
        Me.StartCacheData(frm.ListView)
        frm.SelectItemName = strSelect
        frm.Show()
    End Sub

    Private Sub wbImageView_WeiboClick(ByVal sender As Object, ByVal e As ImageEventArgs)
        Me.img = e.Image
        If Me.img IsNot Nothing Then
            Me.ShareToSinaWeiBo()
        End If
    End Sub

    Private Sub ShareToSinaWeiBo()
        If Me.tSinaBo Is Nothing Then
            Me.tSinaBo = CType(Me.mApplication.GetService(GetType(PluginSinaWeiBo)), PluginSinaWeiBo)
        End If
        ' Login is asynchronous from this form's view: the callback registered here does the
        ' actual post once the plugin calls it.
        Me.tSinaBo.SetTextImgHander(New SinaWeiBoHandler(AddressOf Me.SendWeiBoImage))
        Me.tSinaBo.LoginSinaWeiBo()
    End Sub

    Private Delegate Sub SendWeiBoHandler()

    Private Sub SendWeiBoImage()
        Dim strFile As String
        Dim strText As String
        If Me.InvokeRequired Then
            ' The plugin may call back on another thread, so the work is re-run on the UI thread
            ' before touching the form's state.
            Me.Invoke(New SendWeiBoHandler(AddressOf Me.SendWeiBoImage))
        Else
            Try
                If Me.img IsNot Nothing Then
                    ' A new GUID name for each share keeps one post from overwriting another's
                    ' temp file.
                    strFile = Path.GetTempPath() & Guid.NewGuid().ToString("")
                    strText = String.Format(Language.GetString(""), Me.mus.Title)
                    Me.img.Save(strFile, ImageFormat.Jpeg)
                    Me.tSinaBo.SendTextImg(strText, strFile, ScoreAction.ShareMusicToWeiBo, "")
                End If
            Catch ex As Exception
                Common.Log("SendWeiBoImage 失败" & ex.ToString)
            End Try
        End If
    End Sub

    Private Sub wbImageView_Click(ByVal sender As Object, ByVal e As ImageEventArgs)
        If e.Image IsNot Nothing Then
            Me.UseAsAlbumImage(e.Image, True, Me.mus, True)
        End If
    End Sub

    Private Sub StartCacheData(ByVal lv As Welmero.Components.tbListView)
        Try
            ' Only one download thread runs at a time; a still-running earlier thread is aborted,
            ' and any error from that is ignored.
            If Me.trd IsNot Nothing AndAlso Me.trd.ThreadState <> System.Threading.ThreadState.Stopped Then
                Me.trd.Abort()
            End If
        Catch ex As Exception
        End Try
        Me.trd = New Thread(New ParameterizedThreadStart(AddressOf Me.BindAsncIMg))
        ' Marked as a background thread so it does not keep the process alive after the form
        ' closes.
        Me.trd.IsBackground = True
        Me.trd.Start(lv)
    End Sub


    Private Sub BindAsncIMg(ByVal e As Object)
        Dim lv As tbListView
        Dim img As Image
        Dim l As ListViewItem
        Dim strImageKey As String
        Try
            lv = CType(e, tbListView)
            For Each l In lv.Items
                ' The key is the last path segment of the URL. For example, ".../img/123.jpg" gets
                ' the key "123.jpg".
                strImageKey = System.IO.Path.GetFileName(l.Name)
                img = Common.DownloadImage(l.Name + "")
                ' A failed download leaves the item with its initial image key. Any exception ends
                ' the whole loop, so later items are not fetched.
                If img IsNot Nothing Then
                    Me.SetCacheImage(l, img, strImageKey)
                End If
            Next
        Catch ex As Exception
            Common.Log("BindAsncIMg 失败" & ex.ToString)
        End Try
    End Sub

    Private Sub SetCacheImage(ByVal item As ListViewItem, ByVal image As Image, ByVal key As String)
        If Me.InvokeRequired Then
            ' Re-enters on the UI thread because the image list and list items belong to the
            ' form's controls.
            Me.Invoke(New UpdateListViewHandler(AddressOf Me.SetCacheImage), item, image, key)
        Else
            Me.imgList.Images.Add(key, image)
            item.ImageKey = key
        End If
    End Sub

    Private Function HttpImgLoad(ByVal strEntries As String) As List(Of String)
        Dim mList As List(Of String)
        Dim imageUrl As String
        Dim fields() As String

        mList = New List(Of String)()
        ' Entries are '|'-separated and fields '@'-separated. An entry needs at least three
        ' fields, and only the second is used: "a@b@c|d@e" gives one URL, ParaMainShowImageDetail
        ' + "b", because "d@e" has two fields. An empty input gives an empty list.
        Dim strArray As String() = strEntries.Split(New Char() {"|"c})
        For Each entry As String In strArray
            fields = entry.Split(New Char() {"@"c})
            If Not fields Is Nothing AndAlso fields.Length > 2 Then
                imageUrl = Welmero.CoreFoundation.WebUrl.ParaMainShowImageDetail + fields(1)
                mList.Add(imageUrl)
            End If
        Next
        Return mList
    End Function


    Private Sub LoadToPlugin()
        Dim mPlugin As Components.IPluginMusicManager
        If mus IsNot Nothing Then
            mPlugin = CType(mApplication.GetService(GetType(Components.IPluginMusicManager)), Components.IPluginMusicManager)
            ' Assumes the current track is an Mp3Info; the cast fails for any other MusicInfo
            ' type.
            mPlugin.LoadMusicByPath(CType(Me.mus, Welmero.CoreFoundation.Mp3Info).FilePath)
        End If
    End Sub

End Class
End Namespace
