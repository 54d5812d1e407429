' Builds and runs a photo-management form for a connected device: it prepares four list views,
' each paired with two image lists, and creates extra per-album list views that it names so they
' can be found and removed later. Album tree nodes go under ndAlbumBase_As, and each node and its
' list view carry the same album object in Tag. Photo records, either on the device or on the PC,
' become list items with a file size filled in from a local file. Devices with VersionNumber below
' 500 go through mPhotoDB and the rest through mSqlitePhotoDB, for lookup and rename. On close,
' the form disposes the SQLite database, then aborts the worker threads kept in
' mdicCurrentThreads.
Option Strict On
Option Explicit On

Imports System.IO
Imports System.Threading
Imports SharePodLib.Parsers.Artwork
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class PhotoManage
    Inherits tbBaseGuiForm

    Private Shadows mobjApp As Components.IApplication
    Private mobjPodInfo As Device.iPhoneDevice
    ''' <summary>
    ''' Worker threads keyed by the button that started them; BeforeFormClose aborts any that have
    ''' not stopped and then empties the dictionary.
    ''' </summary>
    Private mdicCurrentThreads As Dictionary(Of ButtonSelect, Thread)

    ''' <summary>
    ''' Each list view below has a pair of image lists, filled by InitImageLists and both handed to
    ''' CreatePhotoListView.
    ''' </summary>
    Private lstAlAr As tbListView
    Private icgAlAr As System.Windows.Forms.ImageList
    Private icgAlAr_dark As System.Windows.Forms.ImageList

    Private lstPht As tbListView
    Private icgPht As System.Windows.Forms.ImageList
    Private icgPht_dark As System.Windows.Forms.ImageList

    Private lstPlp As tbListView
    Private icgPlp As System.Windows.Forms.ImageList
    Private icgPlp_dark As System.Windows.Forms.ImageList

    Private lstLink As tbListView
    Private icgLink As System.Windows.Forms.ImageList
    Private icgLink_dark As System.Windows.Forms.ImageList

    ''' <summary>
    ''' Base folder for local data; InitControls appends the device uuid and creates that folder.
    ''' </summary>
    Private DataSrcPath As String

    Private ndAlbumBase_As As Components.tbTreeNode
    Private tvFotoLib As Components.tbTreeNode
    Private mintVersion As Integer
    Private splitterDragStart As System.Drawing.Point
    Private splitterDragging As Boolean
    Private framewidth As Integer

    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        ' mobjPodInfo must already be assigned when this runs, because its version, uuid and
        ' Identifier are all read here.
        Me.mintVersion = Me.mobjPodInfo.VersionNumber
        Me.lblTotalCount.Text = ""
        Me.lblTransSize.Text = ""
        Me.lblCurrentFile.Text = ""
        Me.btnAbrot.Visible = False
        Me.btnSync.Visible = False

        ' Image lists are set up before the list views that use them are created.
        Me.InitImageLists(Me.icgAlAr, Me.icgAlAr_dark)
        Me.InitImageLists(Me.icgPht, Me.icgPht_dark)
        Me.InitImageLists(Me.icgPlp, Me.icgPlp_dark)
        Me.InitImageLists(Me.icgLink, Me.icgLink_dark)

        lstAlAr = CreatePhotoListView(icgAlAr, icgAlAr_dark)
        lstPht = CreatePhotoListView(icgPht, icgPht_dark)
        lstPlp = CreatePhotoListView(icgPlp, icgPlp_dark)
        lstLink = CreatePhotoListView(icgLink, icgLink_dark)

        Me.pnl_Container.Controls.Add(Me.lstAlAr)
        Me.pnl_Container.Controls.Add(Me.lstPht)
        Me.pnl_Container.Controls.Add(Me.lstPlp)
        Me.pnl_Container.Controls.Add(Me.lstLink)

        ' For example, a base of C:\data becomes C:\data\<uuid>; CreateDirectory does nothing if
        ' the folder already exists.
        DataSrcPath = Path.Combine(DataSrcPath, mobjPodInfo.uuid)
        Directory.CreateDirectory(DataSrcPath)

        ' The button is checked first so that SwitchView sees the checked state.
        Me.btnSwitchView.Checked = True
        Me.SwitchView()
        ' The null-conditional leaves tvFotoLib as Nothing when there is no "iOS_Photo" node.
        tvFotoLib = Me.mobjApp.MainTreeView.Nodes("iOS_Photo")?.ChildNodes(mobjPodInfo.Identifier)
    End Sub

    Private Function CreateSubListView(ByVal LivName As String) As tbListView
        Dim icgLarge As System.Windows.Forms.ImageList = Nothing
        Dim icgSmall As System.Windows.Forms.ImageList = Nothing
        Dim liv As tbListView = Nothing

        ' Each sub list view gets its own new pair of image lists instead of sharing the form's
        ' pairs.
        Me.InitImageLists(icgLarge, icgSmall)
        liv = CreatePhotoListView(icgLarge, icgSmall)

        liv.SetIconSpacing(New Size(99, 110))
        ' The Name is the key RemoveListView uses to find this control in pnl_Container.
        liv.Name = LivName
        Me.pnl_Container.Controls.Add(liv)

        Return liv
    End Function

    Private Sub RemoveListView(ByVal LivName As String)
        Dim lst As tbListView = Nothing
        ' Looks the control up by Name, so the result is Nothing when no list view was created
        ' under LivName.
        lst = CType(Me.pnl_Container.Controls(LivName), tbListView)
        If lst IsNot Nothing Then
            Me.pnl_Container.Controls.Remove(lst)
            CType(lst, System.ComponentModel.Component).Dispose()
            lst = Nothing
        End If
    End Sub

    '检测正在写入中的数据
    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        MyBase.BeforeFormClose(pblnCancelClose)

        ' Try to stop the databases first
        Try
            ' The SQLite database is disposed before the threads are aborted.
            If Me.mSqlitePhotoDB IsNot Nothing Then
                Me.mSqlitePhotoDB.Dispose()
            End If
            ' Only lstAlAr is checked, but lstPht and lstPlp are then reset too; lstLink is left
            ' unchanged.
            If Me.lstAlAr IsNot Nothing Then
                Me.lstAlAr.ResponseIndex = -1
                Me.lstPht.ResponseIndex = -1
                Me.lstPlp.ResponseIndex = -1
            End If
            ' Each thread has its own Try, so a failure on one thread does not stop the loop from
            ' reaching the rest.
            For Each trd As Thread In mdicCurrentThreads.Values
                Try
                    If trd IsNot Nothing AndAlso trd.ThreadState <> System.Threading.ThreadState.Stopped Then
                        trd.Abort()
                    End If
                    ' Lets queued window messages run after each abort.
                    Application.DoEvents()
                Catch ex As Exception

                End Try
            Next
            Me.mdicCurrentThreads.Clear()
        Catch ex As Exception
            Utility.PrintException(ex)
        End Try
    End Sub

    Private Sub Spliter1_MouseMove(ByVal sender As Object, ByVal e As MouseEventArgs)
        ' Only resizes while splitterDragging is True; a left-button MouseUp clears it.
        If splitterDragging Then
            If e.Button = Windows.Forms.MouseButtons.Left Then
                ' Width changes by how far the mouse has moved from splitterDragStart.
                Dim offset As Integer = (e.X - splitterDragStart.X)
                Dim colWidth As Integer = CInt(Me.tlpMain.ColumnStyles(0).Width + offset)
                ' Keeps the left column between framewidth and the table width minus the splitter
                ' minus framewidth; with an 800 px table, 4 px splitter and framewidth 150, a
                ' request of 650 becomes 646.
                If colWidth < framewidth Then
                    colWidth = framewidth
                ElseIf colWidth >= Me.tlpMain.ClientRectangle.Width - Me.Spliter1.ClientRectangle.Width - framewidth Then
                    colWidth = Me.tlpMain.ClientRectangle.Width - Me.Spliter1.ClientRectangle.Width - framewidth
                End If
                Me.tlpMain.ColumnStyles(0).Width = colWidth
            End If
        End If
    End Sub

    Private Sub Spliter1_MouseUp(ByVal sender As Object, ByVal e As MouseEventArgs) Handles Spliter1.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Left Then
            splitterDragging = False
        End If
    End Sub

#Region "多线程，将数据库及相薄缩略图，显示到listview中"

    ''' <summary>
    ''' 多线程，将照片添加到listview中
    ''' </summary>
    ''' <param name="item">传入照片对象</param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AddPhoto2PodWriteListView(ByVal item As IPodImage) As ListViewItem
        ' Returns Nothing when the photo has no thumbnail format or no largest format.
        Dim lvi As ListViewItem

        Dim ipifThm As IPodImageFormat
        Dim ipifLrg As IPodImageFormat

        ipifThm = item.iThumbnailFormat
        ipifLrg = item.GetLargestFormat

        Dim FileName As String = String.Empty
        Dim fiThumb As iPhoneFileInfo = Nothing
        lvi = Nothing

        Dim infoLarge As System.IO.FileInfo

        If ipifThm IsNot Nothing AndAlso ipifLrg IsNot Nothing Then
            '缩略图不存在，先创建====
            If (ipifLrg.Width = 0) AndAlso (ipifLrg.Height = 0) Then

                ' A largest format of 0 by 0 uses that format's device path, and only this branch
                ' passes fiThumb to IsDirectory; otherwise fiThumb reaches CreateListViewItem as
                ' Nothing and the full-resolution path is used.
                FileName = ipifLrg.iThmbPathOnPhone

                Me.mobjPodInfo.IsDirectory(Me.mPhotoDB.MobileAfcHandle, FileName, fiThumb)
            Else
                FileName = CStr(item.FullResolution.iThmbPathOnPhone)
            End If

            lvi = CreateListViewItem(FileName, fiThumb, (Me.mCurrentView = View.LargeIcon), True, False)

            ' The thumbnail format is kept in the first subitem's Tag for later use.
            lvi.SubItems(0).Tag = ipifThm
            SetApplyImage(lvi.SubItems(2), item)

            ' The size is filled in only when CreateListViewItem left no size in Tag and the temp
            ' copy exists on the PC; a 2048-byte file sets Tag to 2048 and Text to
            ' FormatFileSize(2048).
            If String.IsNullOrEmpty(CStr(lvi.SubItems(1).Tag)) AndAlso File.Exists(ipifLrg.iThmbPathOnPcTemp) Then
                infoLarge = New System.IO.FileInfo(ipifLrg.iThmbPathOnPcTemp)

                lvi.SubItems(1).Text = Utility.FormatFileSize(infoLarge.Length)
                lvi.SubItems(1).Tag = infoLarge.Length
            End If
        End If

        Return lvi
    End Function

    ''' <summary>
    ''' 加载多线程，将数据添加到listview中(传入照片对象)
    ''' </summary>
    ''' <param name="item"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function AddPhoto2PcWriteListView(ByVal item As PhotoItem) As ListViewItem
        ' Same size fallback as the device version, but it uses the photo's PC file path.
        Dim retitem As ListViewItem = Me.CreateListViewItem(item, Me.mCurrentView = View.LargeIcon)
        SetApplyImage(retitem.SubItems(2), item)
        If String.IsNullOrEmpty(CStr(retitem.SubItems(1).Tag)) Then
            If File.Exists(item.FilePathOnPC) Then
                Dim It As New FileInfo(item.FilePathOnPC)
                retitem.SubItems(1).Text = Utility.FormatFileSize(It.Length)
                retitem.SubItems(1).Tag = It.Length
            End If
        End If

        Return retitem
    End Function

    ''创建照片相薄节点
    Private Function CreateOrGetSubNode_AlbumC(ByVal item As ImageAlbum) As tbTreeNode
        Dim SubLvi As tbListView = Nothing
        Dim SubNode As tbTreeNode = Nothing

        ' Always adds a new node; nothing here returns an existing one. The node key is the prefix
        ' plus FolderID, and the list view is named by FolderID.
        SubNode = Me.ndAlbumBase_As.ChildNodes.Add("MsgText_SyncData_Direct_ImageAlbum" & CStr(item.FolderID), item.Title, False, False, My.Resources.tvw_photo_sub)

        SubLvi = Me.CreateSubListView(CStr(item.FolderID))

        SubNode.ShowDischargeUseDelMode = True
        SubNode.Tag = item
        SubNode.MenuEnabled = True

        ' Removing the handler before adding it keeps a node from being subscribed twice.
        RemoveHandler SubNode.TreeNodeTextValidating, AddressOf Me.SubNode_TreeNodeTextValidating
        AddHandler SubNode.TreeNodeTextValidating, AddressOf Me.SubNode_TreeNodeTextValidating

        SubLvi.Tag = item   '将相薄信息添加到列表里

        Return SubNode
    End Function

    '创建&相薄节点
    Private Function CreateOrGetSubNode_AlbumA(ByVal item As AlbumItem) As tbTreeNode

        Dim SubLvi As tbListView = Nothing
        Dim SubNode As tbTreeNode = Nothing

        If String.IsNullOrEmpty(item.Title) Then
            If item.Kind = pAlbumKind.PhotoLibrary Then
                item.Title = ""
            ElseIf item.Kind = pAlbumKind.CameraRoll Then
                item.Title = ""
            End If
        End If

        SubNode = Me.ndAlbumBase_As.ChildNodes.Add("&" & CStr(item.ID), item.Title, False, False, My.Resources.tvw_photo_sub)
        ' The node key uses item.ID, while the list view name uses item.ItemID.
        SubLvi = Me.CreateSubListView(CStr(item.ItemID))

        SubNode.Tag = item
        ' Rename and delete actions are never enabled for the photo library or camera roll; other
        ' albums get them only below version 600 or when the album is a synced album.
        If item.Kind <> pAlbumKind.PhotoLibrary AndAlso item.Kind <> pAlbumKind.CameraRoll Then
            If Me.mobjPodInfo.VersionNumber < 600 OrElse item.Kind = pAlbumKind.SyncedAlbum Then
                SubNode.ShowDischargeUseDelMode = True
                SubNode.MenuEnabled = True
            End If
        End If

        RemoveHandler SubNode.TreeNodeTextValidating, AddressOf Me.SubNode_TreeNodeTextValidating
        AddHandler SubNode.TreeNodeTextValidating, AddressOf Me.SubNode_TreeNodeTextValidating

        SubLvi.Tag = item   '将相薄信息添加到列表里

        Return SubNode
    End Function

#End Region

    Public Sub SubNode_TreeNodeTextValidating(ByVal sender As Object, ByVal e As Components.tbTreeNodeCancelEventArgs)
        ' Below 500, the old database renames by the album's current title; newer versions pass
        ' the whole AlbumItem to the SQLite database.
        Select Case Me.mobjPodInfo.VersionNumber
            Case Is < 500
                If Me.mPhotoDB.ContainsFolder(e.NewText) Then
                    Me.mobjApp.ShowMainTipForm(String.Format(Language.GetString("MsgText_PhotoAlbum_Rename_Exist_Prompt"), e.NewText))
                    ' Cancelling rejects the new text after the duplicate-name tip is shown.
                    e.Cancel = True
                Else
                    Dim album As ImageAlbum = CType(CType(sender, Components.tbTreeNode).Tag, ImageAlbum)
                    ' When the node has no album in Tag, the method exits without renaming and
                    ' without setting Cancel.
                    If album Is Nothing Then Exit Sub

                    Me.mPhotoDB.RenameFolder(album.Title, e.NewText)
                End If

            Case Else
                If Me.mSqlitePhotoDB.ContainsFolder(e.NewText) Then
                    Me.mobjApp.ShowMainTipForm(String.Format(Language.GetString("MsgText_PhotoAlbum_Rename_AlreadyExists"), e.NewText))
                    e.Cancel = True
                Else
                    Dim ndSubAlbum As Components.tbTreeNode = CType(sender, Components.tbTreeNode)
                    Dim pbitem As AlbumItem = CType(ndSubAlbum.Tag, AlbumItem)
                    If pbitem Is Nothing Then Exit Sub

                    Me.mSqlitePhotoDB.RenameFolder(pbitem, e.NewText)
                End If
        End Select
    End Sub

    Private Sub addAlAr2view(ByVal fkey As String)
        ' Looks up the album by name in whichever database matches the device version, then builds
        ' its tree node and named list view.
        If Me.mobjPodInfo.VersionNumber < 500 Then
            Dim album As ImageAlbum = CType(Me.mPhotoDB.GetAlbumFolderByName(fkey), ImageAlbum)
            Me.CreateOrGetSubNode_AlbumC(album)
        Else
            Dim pbitem As AlbumItem = CType(Me.mSqlitePhotoDB.GetAlbumFolderByName(fkey), AlbumItem)
            Me.CreateOrGetSubNode_AlbumA(pbitem)
        End If
    End Sub
End Class
End Namespace
