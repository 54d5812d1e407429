' Lets the user jump from a downloads page to the software, music, ringtone, wallpaper and video
' nodes of the main tree view, and shows per-category counts in the button tooltips. SetInterface
' sets the button texts, and the tooltips start out equal to them. InitControls subscribes to the
' package reader's reload event. When the "Downloaded" node becomes selected, a background worker
' counts music, ringtones, wallpapers and videos. A package load is also started, and its
' completion event supplies the software count. Every count reaches the UI through SetButtonCount,
' which moves the tooltip update onto the UI thread.
Imports System.ComponentModel
Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Work.Download
Imports Welmero.Work.Device
Namespace Welmero.AppUnion
Partial Public Class LocalDownloadedForm
    Inherits tbBaseGuiForm
    ''' <summary>
    ''' Host application that supplies services, the main tree view and the download helper. It must
    ''' be set before InitControls runs or any button is clicked.
    ''' </summary>
    Private m_AppInterface As IApplication

    ''' <summary>
    ''' 设置界面上的标签及提示
    ''' </summary>
    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Dim _Split As String
        lblDownloadedTitle.Text = Language.GetString("downloadedandinstallapp.title")
        btnOpenSoft.Text = Language.GetString("downloadedandinstallapp.opensoft")
        btnOpenMusic.Text = Language.GetString("downloadedandinstallapp.openmusic")
        btnOpenRingtone.Text = Language.GetString("downloadedandinstallapp.openringtone")
        btnOpenWallpaper.Text = Language.GetString("downloadedandinstallapp.openwallpaper")
        btnOpenVideo.Text = Language.GetString("downloadedandinstallapp.openvideo")
        _Split = Language.GetString("downloadedandinstallapp.openvideo")
        ' These tooltips are placeholders that SetButtonCount later replaces with counts.
        btnOpenMusic.tbToolTip = btnOpenMusic.Text
        btnOpenSoft.tbToolTip = btnOpenSoft.Text
        btnOpenRingtone.tbToolTip = btnOpenRingtone.Text
        btnOpenWallpaper.tbToolTip = btnOpenWallpaper.Text
        btnOpenVideo.tbToolTip = _Split
    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()
        If CoreDownloadHelper.Instance(m_AppInterface).ShowVideoLocal Then
            btnOpenVideo.Visible = True
        End If
        Dim _phone As IApplePackageReader = DirectCast(m_AppInterface.GetService(GetType(IApplePackageReader)), IApplePackageReader)
        ' Removing before adding keeps a single subscription if InitControls runs more than once,
        ' so each reload updates the tooltip only once.
        RemoveHandler _phone.PackageReloadCompleted, AddressOf pr_PackageReloadCompleted
        AddHandler _phone.PackageReloadCompleted, AddressOf pr_PackageReloadCompleted
        ' If creating the first font throws, the title falls back to Tahoma at the same size.
        Try
            lblDownloadedTitle.Font = New Font("微软雅黑", 16.0!)
        Catch ex As Exception
            lblDownloadedTitle.Font = New Font("Tahoma", 16.0!)
        End Try
    End Sub

    ''' <summary>
    ''' Signature matches SetButtonCount so the call can be re-posted through BeginInvoke.
    ''' </summary>
    Private Delegate Sub MyInvokedelgate(button As tbButton, count As Integer)

    ''' <summary>
    ''' Called from the worker thread and from the reload event. BeginInvoke queues the update
    ''' without blocking the caller. For example, a count of 12 fills the first placeholder of the
    ''' localized tooltip format.
    ''' </summary>
    Private Sub SetButtonCount(button As tbButton, count As Integer)
        If Me.InvokeRequired Then
            Me.BeginInvoke(New MyInvokedelgate(AddressOf SetButtonCount), button, count)
        Else
            button.tbToolTip = String.Format(Language.GetString("downloadedandinstallapp.toolltip"), count)
        End If
    End Sub

    Private Sub btnOpenWallpaper_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenWallpaper.Click
        Dim _Node As tbTreeNode = Nothing
        _Node = m_AppInterface.MainTreeView.Nodes("WALLPAPER_DB")
        If (_Node IsNot Nothing) Then
            m_AppInterface.MainTreeView.SelectedNode = _Node
            ' Parent is assumed non-null, so this node must sit under a parent; the video and
            ' ringtone handlers rely on the same assumption.
            _Node.Parent.Expand()
        End If
    End Sub

    Private Sub btnOpenSoft_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenSoft.Click
        Dim _Node As tbTreeNode = Nothing
        _Node = m_AppInterface.MainTreeView.Nodes("SOFT_DB")
        If (_Node IsNot Nothing) Then
            m_AppInterface.MainTreeView.SelectedNode = _Node
        End If
    End Sub

    Private Sub btnOpenVideo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenVideo.Click
        Dim _Node As tbTreeNode = Nothing
        _Node = m_AppInterface.MainTreeView.Nodes("VIDEO_DB")
        If (_Node IsNot Nothing) Then
            m_AppInterface.MainTreeView.SelectedNode = _Node
            _Node.Parent.Expand()
        End If
    End Sub

    Private Sub btnOpenMusic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenMusic.Click
        Dim _Node As tbTreeNode = Nothing
        _Node = m_AppInterface.MainTreeView.Nodes(BaseMusicForm.ALL_MUSIC_PLAY_LIST)
        If (_Node IsNot Nothing) Then
            m_AppInterface.MainTreeView.SelectedNode = _Node
        End If
    End Sub

    Private Sub btnOpenRingtone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpenRingtone.Click
        Dim _Node As tbTreeNode = Nothing
        _Node = m_AppInterface.MainTreeView.Nodes("RING_DB")
        If (_Node IsNot Nothing) Then
            m_AppInterface.MainTreeView.SelectedNode = _Node
            _Node.Parent.Expand()
        End If
    End Sub

    Private Sub MainTreeView_SelectedIndexChanged(ByVal sender As Object, ByVal e As tbTreeView_SelectedIndexChanged_EventArgs)
        Dim _Node As tbTreeNode
        _Node = CType(sender, tbTreeNode)
        ' Counting starts only when the "Downloaded" node itself is selected. The IsBusy check
        ' avoids the exception that RunWorkerAsync throws while a run is in progress.
        If _Node.Name = "Downloaded" AndAlso _Node.IsSelected Then
            If Not bgGetFilesCount.IsBusy Then
                '需异步加载数量，避免卡UI
                bgGetFilesCount.RunWorkerAsync()
                Dim ph As IApplePackageReader = DirectCast(m_AppInterface.GetService(GetType(IApplePackageReader)), IApplePackageReader)
                ' The form's Name is passed as the caller tag, and the completion event returns it
                ' so pr_PackageReloadCompleted can recognise its own request.
                ph.Load(Me.Name, False)
            End If
        End If
    End Sub

    Private Sub pr_PackageReloadCompleted(ByVal listInfo As System.Collections.Generic.List(Of Welmero.CoreFoundation.PackageInfo), ByVal strName As String)
        ' Case-insensitive match on the tag, so reloads requested by other callers leave the
        ' software tooltip untouched.
        If String.Compare(strName, Me.Name, True) <> 0 Then
            Return
        End If
        SetButtonCount(btnOpenSoft, listInfo.Count)
    End Sub

    Private Sub bgGetFilesCount_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles bgGetFilesCount.DoWork
        ' The steps run in order. A failure logs and skips the remaining counts, while tooltips
        ' already posted keep their new values.
        Try
            Dim _musics_Count As Integer = 0
            Dim _ringtones_Count As Integer = 0
            Dim _wallpaper_Count As Integer = 0
            Dim _video_Count As Integer = 0
            ' If MUSIC_DB or its "downloaded" child is missing, the null-conditional chain yields
            ' Nothing instead of throwing.
            _musics_Count = CInt(Val(m_AppInterface.MainTreeView.Nodes("MUSIC_DB")?.ChildNodes("downloaded")?.NodeCountNumber))
            SetButtonCount(btnOpenMusic, _musics_Count)
            _ringtones_Count = MusicDB.Instance().GetRingTones_Count()
            SetButtonCount(btnOpenRingtone, _ringtones_Count)
            ' Wallpapers count only .jpg files, including subfolders. Videos count every file. A
            ' missing folder makes GetFiles throw, which falls through to the log.
            _wallpaper_Count = Directory.GetFiles(Folder.WallPaperFolder, "*.jpg", SearchOption.AllDirectories).Length
            SetButtonCount(btnOpenWallpaper, _wallpaper_Count)                       '壁纸
            _video_Count = Directory.GetFiles(Folder.VideoFolder, "*.*", SearchOption.AllDirectories).Length
            SetButtonCount(btnOpenVideo, _video_Count)                       '视频
        Catch ex As Exception
            CoreFoundation.Common.Log("获取我的壁纸视频音乐数量出错-->" & ex.ToString())

        End Try

    End Sub
End Class
End Namespace
