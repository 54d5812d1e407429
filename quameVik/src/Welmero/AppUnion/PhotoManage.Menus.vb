' The partial form class runs the photo manager's menus and toolbar buttons. It fills the "add to
' photo library" submenu when the context menu opens, adds selected photos to an album or removes
' them from one, creates folders and starts a Sina Weibo share. Each list row keeps its photo
' object in the Tag of sub-item 2. The selected tree node's Tag holds the current album. Each
' generated submenu item stores its target album in its Tag, and uploadPhotoToAlbum reads it back
' from the sender.
Imports Welmero.Components
Imports Welmero.Device
Imports SharePodLib.Parsers.Artwork
Imports PkgInstaller

Namespace Welmero.AppUnion
Partial Public Class PhotoManage
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' Fetched from mainApp the first time ShareSinaWeibo runs, then reused on later shares.
    ''' </summary>
    Private weiBoPlugin As PluginSinaWeiBo
    ''' <summary>
    ''' Compared by reference, not by value, with the selected tree node when the context menu
    ''' opens.
    ''' </summary>
    Private albumRootNode As tbTreeNode

#Region "菜单弹出"
    ''' <summary>
    ''' Runs on each opening and needs a selected tree node. The node's Tag is read late-bound, so
    ''' FolderID or ID is resolved at runtime against whichever album type the device uses.
    ''' </summary>
    Private Sub munOperate_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs)
        Dim item As Object = Me.tvwDevice.SelectedNode.Tag

        munOperate.SuspendLayout()
        '移动到照片图库
        tsmiAddToPhotoLib.DropDownItems.Clear()
        If mCurrentSelect = ButtonSelect.PhotoLib Then
            tsmiAddToPhotoLib.Enabled = True
            ' Removing is disabled only when the node albumRootNode is selected.
            If Me.tvwDevice.SelectedNode Is albumRootNode Then
                tsmiRemoveFromPhotoLib.Enabled = False
            Else
                tsmiRemoveFromPhotoLib.Enabled = True
            End If

            ' Devices below version 500 use the legacy PhotoDB (mPhotoDB); all others use
            ' ISqlitePhotoDB (mSqlitePhotoDB). The same split decides the branch in adding, removing
            ' and creating folders.
            If photoDevice.VersionNumber < 500 Then
                For Each band As ImageAlbum In mPhotoDB.PhotoAlbumList.Albums
                    If band.IsMaster Then
                        Continue For
                    End If
                    ' The current album is left out. For example, with albums Master, A and B and
                    ' A selected, the submenu lists only B.
                    If item.FolderID <> band.FolderID Then
                        Dim albMenu As New ToolStripMenuItem(band.FolderID, Nothing, AddressOf uploadPhotoToAlbum)
                        albMenu.Tag = band
                        tsmiAddToPhotoLib.DropDownItems.AddRange(New ToolStripItem() {albMenu})
                    End If
                Next
            Else
                Dim alb As AlbumItem = CType(Me.tvwDevice.SelectedNode.Tag, AlbumItem)
                ' When the current album is a user album, this branch adds nothing, so the submenu
                ' stays empty.
                If alb.Kind <> pAlbumKind.User Then
                    For Each band As AlbumItem In mSqlitePhotoDB.Albums
                        ' Albums with an empty name are skipped because the name becomes the menu
                        ' text.
                        If band.IsMaster OrElse band.Name.Length <= 0 Then
                            Continue For
                        End If
                        If item.ID <> band.ID Then
                            ' For example, on version 650 with a user album X and a non-user album
                            ' Y, only Y is offered.
                            If band.Kind = pAlbumKind.User AndAlso photoDevice.VersionNumber >= 600 Then
                                '6.0.0以上版本不可添加照片到照片图库,但可以从照片库删除
                                Continue For
                            End If
                            Dim albMenu As New ToolStripMenuItem(band.Name, Nothing, AddressOf uploadPhotoToAlbum)
                            albMenu.Tag = band
                            tsmiAddToPhotoLib.DropDownItems.AddRange(New ToolStripItem() {albMenu})
                        End If
                    Next
                End If
            End If
        Else
            tsmiAddToPhotoLib.Enabled = False
            tsmiRemoveFromPhotoLib.Enabled = False
        End If
        ' Pairs with the SuspendLayout above so the submenu is laid out once after all items are
        ' added.
        munOperate.ResumeLayout()
    End Sub

#End Region

#Region "顶部菜单"
    '添加
    Private Sub btnAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The point is in the button's own coordinates, with the Y value taken from its Bottom.
        Me.munUpload.Show(Me.btnAdd, New Point(0, Me.btnAdd.Bottom))
    End Sub

    '上传
    Private Sub btnUpload_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.munUpload.Show(Me.btnUpload, New Point(0, Me.btnUpload.Bottom))
    End Sub

    '刷新
    Private Sub btnRefresh_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        DoRefresh()
    End Sub

    '删除
    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        DoDelete()
    End Sub

    '新建文件夹
    Private Sub tsmiNewFolder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DoNewFolder()
    End Sub

#End Region

#Region "加入照片图库"
    ''' <summary>
    ''' Shared click handler for every generated submenu item. The Tag cast must match the version
    ''' branch that built the item: ImageAlbum below 500, AlbumItem otherwise.
    ''' </summary>
    Private Sub uploadPhotoToAlbum(ByVal sender As Object, ByVal e As EventArgs)
        Dim sItem As Object = sender.Tag

        For Each item As ListViewItem In Me.GetListView().SelectedItems
            Dim photo As Object = item.SubItems(2).Tag
            If photoDevice.VersionNumber < 500 Then
                mPhotoDB.AddPhotoToLib(CType(sItem, ImageAlbum), CType(photo, IPodImage))
            Else
                mSqlitePhotoDB.AddPhotoToLib(CType(sItem, AlbumItem), CType(photo, PhotoItem))
            End If
        Next
    End Sub

    '从图片库中删除
    Private Sub removeFromPhotoAlbum(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Nothing is removed unless CheckOperate allows the Remove operation.
        If Not CheckOperate(OperateType.Remove) Then
            Return
        End If

        Dim sItem As Object = Me.tvwDevice.SelectedNode.Tag
        Dim removeItems As New List(Of ListViewItem)
        Dim lvw As tbListView = Me.GetListView()

        For Each item As ListViewItem In lvw.SelectedItems
            Dim photo As Object = item.SubItems(2).Tag
            If photoDevice.VersionNumber < 500 Then
                mPhotoDB.RemovePhotoFromLib(CType(sItem, ImageAlbum), CType(photo, IPodImage))
            Else
                mSqlitePhotoDB.RemovePhotoFromLib(CType(sItem, AlbumItem), CType(photo, PhotoItem))
            End If
            ' Rows are gathered first and removed after the loop, because removing rows from Items
            ' while enumerating SelectedItems would change the collection being walked.
            removeItems.Add(item)
        Next

        ' Layout is suspended so that several removals cause a single relayout.
        lvw.SuspendLayout()
        For Each item As ListViewItem In removeItems
            lvw.Items.Remove(item)
        Next
        lvw.ResumeLayout()
    End Sub
#End Region

#Region "选择工具"
    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SelectAll()
    End Sub

    Private Sub btnSelectNone_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectNone.Click
        UnSelectAll()
    End Sub

#End Region

    Private Sub btnNewCategory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewCategory.Click
        Dim band As ImageAlbum
        Dim folderName As String
        If Not CheckOperate(OperateType.NewFolder) Then
            Return
        End If

        ' The new folder's node is then selected and focused so the user lands in it.
        folderName = CStr(Me.showNewFloderInputBox())
        If photoDevice.VersionNumber < 500 Then
            band = mPhotoDB.AddBelt(folderName)
            Me.tvwDevice.SelectedNode = CreateOrGetSubNode_AlbumC(band)
        Else
            Dim alb As AlbumItem = mSqlitePhotoDB.AddFolder(folderName)
            Me.tvwDevice.SelectedNode = CreateOrGetSubNode_AlbumA(alb)
        End If
        Me.tvwDevice.SelectedNode.Focus()
    End Sub

    Private Sub tsmiCancelSendWeiBo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Passes False to PhotoSinaWeiBoSend.
        PhotoSinaWeiBoSend(Me, False)
    End Sub

    ''' <summary>
    ''' Allows sharing only when something is selected. Camera and PhotoLib views allow at most 3
    ''' items and the Wallpaper view allows 1. Any other view returns False without a message. For
    ''' example, 4 selected photos in the Camera view show a message and return False.
    ''' </summary>
    Private Function IsShareSinaWeiBoEnabled() As Boolean
        Dim lvw As tbListView = Me.GetListView()
        If lvw.SelectedItems.Count = 0 Then
            Return False
        End If

        If mCurrentSelect = ButtonSelect.Camera OrElse mCurrentSelect = ButtonSelect.PhotoLib Then
            If lvw.SelectedItems.Count > 3 Then
                MessageBox.Show(Language.GetString(""))
                Return False
            End If
            Return True
        ElseIf mCurrentSelect = ButtonSelect.Wallpaper Then
            If lvw.SelectedItems.Count > 1 Then
                MessageBox.Show(Language.GetString(""))
                Return False
            End If
            Return True
        End If

        Return False
    End Function

    '添加到新浪微博
    Private Sub btnAddToSinaWeibo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If IsShareSinaWeiBoEnabled() Then
            ShareSinaWeibo()
        End If
    End Sub

    '发送按钮
    Private Sub tsbtnSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If IsShareSinaWeiBoEnabled() Then
            ShareSinaWeibo()
        End If
    End Sub

    Private Sub ShareSinaWeibo()
        If weiBoPlugin Is Nothing Then
            weiBoPlugin = CType(mainApp.GetPlugin(GetType(PluginSinaWeiBo)), PluginSinaWeiBo)
        End If

        ' The handler is attached before the login starts, so it is already listening when the
        ' plugin raises ShareSinaWeiboHandle.
        AddHandler weiBoPlugin.ShareSinaWeiboHandle, AddressOf BgSendDataToSinaWebo
        weiBoPlugin.LoginSinaWeiBo()
    End Sub

End Class
End Namespace
