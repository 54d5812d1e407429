' Shows local wallpaper files in two list views, one sized for phone images and one for tablet
' images, and handles their drawing, selection, deletion and import. enumWallType picks the active
' entry in dictWallpaper, and most handlers read the list and its default image from there.
' mDevice decides whether import controls are enabled and whether import items appear on the
' context menu. blnViewChange and blnFormClosed stop size changes from calling BeginAddImage.
' dictWallpaper must already exist when InitWallpapers runs, and the drawing images, brush and pen
' must be set before any item is drawn.
#Region "Option & Imports"

Option Strict On

Imports quameVik.PhoneFactory, Welmero.Device, quameVik.Data, Welmero.Components
Imports System.Runtime.InteropServices
Imports System.IO


#End Region


Namespace quameVik
Partial Public Class frmWallpaperLocal
    Inherits frmDeviceBase

    '菜单分隔条
    Private tssDownload As ToolStripSeparator
    ''' <summary>
    ''' Read by lv_DrawItem, which draws imageBorder on every selected item, so it must not be
    ''' Nothing by then.
    ''' </summary>
    Private imageBorder As Image
    Private imageShadow As Image
    Private brushItemSelected As SolidBrush
    Private penItemSelected As Pen
    ''' <summary>
    ''' While True, lvWallpapers_SizeChanged skips its call to BeginAddImage.
    ''' </summary>
    Private blnViewChange As Boolean '正在改变视图
    ''' <summary>
    ''' Set in BeforeFormClose so that size changes during teardown no longer call BeginAddImage.
    ''' </summary>
    Private blnFormClosed As Boolean
    ''' <summary>
    ''' 当前的列表
    ''' </summary>
    ''' <remarks></remarks>
    Private enumWallType As WallpaperLoaclType
    ''' <summary>
    ''' Only iPhone and iPad are added in InitWallpapers; indexing with any other enumWallType value
    ''' throws KeyNotFoundException.
    ''' </summary>
    Private dictWallpaper As Dictionary(Of WallpaperLoaclType, WallpaperLoaclObject)


    Private Sub InitWallpapers()
        Dim img, imgPhone As Image
        Dim lvType, lvTypePhone As WallpaperLoaclObject
        ' Each item is 21 pixels taller than the phone thumbnail (239 - 218) and 20 pixels taller
        ' than the tablet thumbnail (168 - 148).
        imgPhone = My.Resources.wallpaper_default_iphone.GetThumbnailImage(145, 218, Nothing, IntPtr.Zero)
        img = My.Resources.wallpaper_default_iphone.GetThumbnailImage(145, 148, Nothing, IntPtr.Zero)
        lvTypePhone = New WallpaperLoaclObject(strLookPhoneWallpaper, New Size(145, 239), pnl_Container, imgPhone)
        lvType = New WallpaperLoaclObject(strLookWallpaper, New Size(145, 168), pnl_Container, img)
        InitListViewEvents(lvTypePhone.ListView)
        InitListViewEvents(lvType.ListView)
        ' Dictionary.Add throws on a duplicate key, so this method can only run once per
        ' dictionary.
        dictWallpaper.Add(WallpaperLoaclType.iPhone, lvTypePhone)
        dictWallpaper.Add(WallpaperLoaclType.iPad, lvType)
        pnl_Container.ContextMenuStrip = menuWallpaper
    End Sub

    ''' <summary>
    ''' Each handler is removed before it is added, so repeated calls leave one subscription;
    ''' removing a handler that is not attached does nothing.
    ''' </summary>
    Private Sub InitListViewEvents(ByVal lv As Welmero.Components.tbListView)
        RemoveHandler lv.DoubleClick, AddressOf lvWallpapers_DoubleClick
        AddHandler lv.DoubleClick, AddressOf lvWallpapers_DoubleClick
        RemoveHandler lv.ScrollChanged, AddressOf lvWallpapers_ScrollChanged
        AddHandler lv.ScrollChanged, AddressOf lvWallpapers_ScrollChanged
        RemoveHandler lv.DrawItem, AddressOf lv_DrawItem
        AddHandler lv.DrawItem, AddressOf lv_DrawItem
        RemoveHandler lv.SizeChanged, AddressOf lvWallpapers_SizeChanged
        AddHandler lv.SizeChanged, AddressOf lvWallpapers_SizeChanged
        RemoveHandler lv.SelectedIndexChanged, AddressOf lvWallpapers_SelectedIndexChanged
        AddHandler lv.SelectedIndexChanged, AddressOf lvWallpapers_SelectedIndexChanged
    End Sub


    Private Sub InitFolderWatcher()
        ' The watcher is created only when absent; later calls reconfigure and reuse the same
        ' instance.
        If (frmWallpaperLocal.FileWatcher Is Nothing) Then
            frmWallpaperLocal.FileWatcher = New FileSystemWatcher()
        End If
        FileWatcher.Path = Welmero.CoreFoundation.Folder.WallPaperFolder
        FileWatcher.Filter = strDownloadingIMFileFilter
        FileWatcher.IncludeSubdirectories = True
        FileWatcher.EnableRaisingEvents = True
        ' Remove-then-add keeps each watcher event bound to one handler however often this runs.
        RemoveHandler FileWatcher.Renamed, AddressOf Watcher_Renamed
        AddHandler FileWatcher.Renamed, AddressOf Watcher_Renamed
        RemoveHandler FileWatcher.Created, AddressOf Watcher_Created
        AddHandler FileWatcher.Created, AddressOf Watcher_Created
        RemoveHandler FileWatcher.Deleted, AddressOf Watcher_Deleted
        AddHandler FileWatcher.Deleted, AddressOf Watcher_Deleted
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()
        Me.btnImportTo.SetLanguageText(Language.GetString("itxt_backup_import_to"))
        Me.tsmiOpenExplorer.Text = (Language.GetString("menuItem_open_explorer"))
        Me.tsmiOpenExplorer.Text = Language.GetString("itxt_wallpaper_open_folder")
        Me.tsmiRefresh.Text = Language.GetString("menuItem_refresh")
        Me.Text = Language.GetString("itxt_menugroup_wallpaper")
        Me.tsmiDelete.Text = Language.GetString("itxt_wallpaper_delete")
        Me.lblWallpaperDescription.Text = Language.GetString("label_wallpaper_download")
        Me.lblWallpaperTitle.Text = (Language.GetString("tip_wallpaper_create_directory"))
        Me.lblGetWallpaper.Text = Language.GetString("tip_get_wallpaper")
        Me.btnSelectAll.Text = Language.GetString("menuItem_SelectAll")
    End Sub

    Protected Overrides Sub BeforeFormClose(ByRef pblnCancelClose As Boolean)
        MyBase.BeforeFormClose(pblnCancelClose)
        blnFormClosed = True
    End Sub


    Public Overrides Sub OnConnect(ByVal device As Welmero.Device.iPhoneDevice)
        MyBase.OnConnect(device)

        mDevice = device
        ' On reconnect, import is enabled only if the active list already has a selection;
        ' otherwise the button keeps its current state.
        If (dictWallpaper(enumWallType).ListView.SelectedItems.Count > 0) Then
            btnImportTo.Enabled = True
        End If

    End Sub

    Public Overrides Sub OnDisconnect(ByVal device As Welmero.Device.iPhoneDevice)
        MyBase.OnDisconnect(device)
        btnImportTo.Enabled = False
    End Sub

#Region "ListView Related Events"

    Private Sub lv_DrawItem(ByVal c As Object, ByVal e As DrawListViewItemEventArgs)
        Dim imgWallpaper As Image

        Dim rctLeft As Rectangle
        Dim rctItem As Rectangle

        Dim rctOut As Rectangle
        Dim rctMiddle As Rectangle

        Dim rctImg As Rectangle

        Dim intLostMM As Integer
        Dim intAdd As Integer

        ' Tag holds the item's thumbnail. A missing thumbnail falls back to the default image of
        ' the active list type, which may not be the list raising the event, and the item is
        ' skipped if both are missing.
        imgWallpaper = CType(e.Item.Tag, Image)
        If (imgWallpaper Is Nothing) Then
            imgWallpaper = dictWallpaper(enumWallType).DefaultImage
        End If
        If (imgWallpaper Is Nothing) Then
            Return
        End If

        intLostMM = 7
        intAdd = 1

        ' The image is centred in the item bounds; e.g. bounds (0,0,145,239) with a 145x218 image
        ' give rctItem (0,10,145,218).
        rctItem = New Rectangle(e.Bounds.X + (e.Bounds.Width - imgWallpaper.Width) \ 2, e.Bounds.Y + (e.Bounds.Height - imgWallpaper.Height) \ 2, imgWallpaper.Width, imgWallpaper.Height)


        ' Each frame grows by 7 on every side: from rctItem (0,10,145,218), rctOut is
        ' (-7,3,159,232) and rctMiddle is (-14,-4,173,246).
        rctOut = New Rectangle(rctItem.X - intLostMM, rctItem.Y - intLostMM, rctItem.Width + intLostMM * 2, rctItem.Height + intLostMM * 2)
        rctMiddle = New Rectangle(rctOut.X - intLostMM, rctOut.Y - intLostMM, rctOut.Width + intLostMM * 2, rctOut.Height + intLostMM * 2)

        ' Moves only the shadow frame down one pixel (rctOut becomes (-7,4,159,232)); the
        ' selection rectangle keeps the unshifted coordinates.
        rctOut.Offset(0, 1)

        If (e.Item.Selected) Then
            e.Graphics.FillRectangle(brushItemSelected, rctMiddle)
            e.Graphics.DrawRectangle(penItemSelected, rctMiddle)
        End If

        e.Graphics.DrawShadow(rctOut, New Welmero.Components.tbSplitStructure(5, 5, 5, 5), imageShadow)

        ' Centring the same image inside rctItem, which already has the image's size, gives back
        ' rctItem.
        rctImg = New Rectangle(rctItem.X + (rctItem.Width - imgWallpaper.Width) \ 2, rctItem.Y + (rctItem.Height - imgWallpaper.Height) \ 2, imgWallpaper.Width, imgWallpaper.Height)

        e.Graphics.DrawImage(imgWallpaper, rctImg, New Rectangle(0, 0, imgWallpaper.Width, imgWallpaper.Height), GraphicsUnit.Pixel)

        If (e.Item.Selected) Then
            ' The border image sits in the lower-left corner of rctOut, inset by intAdd (1 pixel)
            ' from the left and bottom edges.
            rctLeft = New Rectangle(rctOut.X + intAdd, rctOut.Bottom - imageBorder.Height - intAdd, imageBorder.Width, imageBorder.Height)
            e.Graphics.DrawImage(imageBorder, rctLeft, New Rectangle(0, 0, imageBorder.Width, imageBorder.Height), GraphicsUnit.Pixel)
        End If

    End Sub

    ''' <summary>
    ''' Every scroll change calls BeginAddImage; the cancel flag is not used.
    ''' </summary>
    Private Sub lvWallpapers_ScrollChanged(ByVal c As Object, ByVal seblnCancelScroll As Boolean)
        BeginAddImage()
    End Sub

    Private Sub lvWallpapers_SizeChanged(ByVal c As Object, ByVal e As System.EventArgs)
        If (blnViewChange Or blnFormClosed) Then
            Return
        End If
        BeginAddImage()
    End Sub

    Private Sub lvWallpapers_DoubleClick(ByVal c As Object, ByVal e As System.EventArgs)
        ShowImageViewer(CType(c, ListView))
    End Sub

    ''' <summary>
    ''' Delete needs only a selection, while import also needs a connected device.
    ''' </summary>
    Private Sub lvWallpapers_SelectedIndexChanged(ByVal c As Object, ByVal e As System.EventArgs)
        If (CType(c, ListView).SelectedItems.Count > 0) Then
            btnDelete.Enabled = True
            If (mDevice IsNot Nothing) Then
                btnImportTo.Enabled = True
            Else
                btnImportTo.Enabled = False
            End If
        Else
            btnImportTo.Enabled = False
            btnDelete.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Item names are copied out first because removing items from SelectedItems during a For Each
    ''' would change the collection being enumerated.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal c As Object, ByVal e As System.EventArgs)
        Dim selectWallpapers As Welmero.Components.tbListView
        Dim listCurrentWallpaper As List(Of String)
        selectWallpapers = listView()
        If (selectWallpapers Is Nothing) Then
            Exit Sub
        End If
        ' The selected count fills the message placeholder, and Button2 makes No the default
        ' answer.
        If (selectWallpapers.SelectedItems.Count > 0 AndAlso tbMessageBox.Show(Me, String.Format(Language.GetString("itxt_wallpaper_ask_for_delete"), selectWallpapers.SelectedItems.Count), Language.GetString("tbmessagebox_default_title"), MessageBoxButtons.YesNo, MessageBoxIcon.Information, MessageBoxDefaultButton.Button2) = System.Windows.Forms.DialogResult.Yes) Then
            listCurrentWallpaper = New List(Of String)
            For Each item As ListViewItem In selectWallpapers.SelectedItems
                listCurrentWallpaper.Add(item.Name)
            Next
            For Each i As String In listCurrentWallpaper
                Try
                    ' The item name serves both as the file path and as the list key. Because
                    ' RemoveByKey comes after File.Delete, an item whose file fails to delete
                    ' stays in the list and the error is discarded.
                    File.Delete(i)
                    selectWallpapers.Items.RemoveByKey(i)
                Catch ex As Exception
                End Try
            Next
            ' Counts are refreshed once, after all deletions.
            dictWallpaper(enumWallType).SetNodeNumber()
            UpdateTotalCount(dictWallpaper(enumWallType))
        End If
    End Sub

#End Region


#Region "Event Triggers"
    Private Sub btnRefresh_Click(ByVal c As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click, tsmiRefresh.Click
        AddPicToList(True)
    End Sub

    Private Sub btnImportTo_Click(ByVal c As Object, ByVal e As System.EventArgs) Handles btnImportTo.Click
        Try
            ' Nothing happens without a connected device, and any exception from the import is
            ' discarded.
            If (mDevice IsNot Nothing) Then
                AddWallpaperToDevice(mDevice)
            End If

        Catch ex As Exception
        End Try
    End Sub

    Private Sub menuWallpaper_Opening(ByVal c As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles menuWallpaper.Opening
        Dim lvt As Welmero.Components.tbListView

        lvt = listView()
        ' An empty or missing selection cancels the menu, but the item list below is still
        ' rebuilt.
        If (lvt.SelectedItems Is Nothing) Then
            e.Cancel = True
        ElseIf (lvt.SelectedItems.Count = 0) Then
            e.Cancel = True
        End If
        menuWallpaper.SuspendLayout()
        ' The menu is rebuilt on every opening so the import section matches the current
        ' connection state.
        menuWallpaper.Items.Clear()
        menuWallpaper.Items.AddRange(New ToolStripItem() {tsmiLook, tssLook, tsmiRefresh, tsmiOpenExplorer, tssOpenExplorer, tsmiDelete})
        If (mDevice IsNot Nothing) Then
            menuWallpaper.Items.AddRange(New ToolStripItem() {tssDownload, tsmiImportTo})
            tsmiImportTo.DropDownItems.Clear()
            ' The submenu always holds a single entry for the connected device; clicking it calls
            ' DoAddToDevice, and its Tag carries Me.Device.
            Dim t As New ToolStripMenuItem(Language.GetString("menuitem_wallpaper_local") + "(" + quameVik.GetOSString(mDevice), Icons.GetOSImage(mDevice), AddressOf DoAddToDevice)
            t.Tag = Me.Device
            tsmiImportTo.DropDownItems.AddRange(New ToolStripItem() {t})
        End If
        menuWallpaper.ResumeLayout()

    End Sub

    Private Sub btnSelectAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelectAll.Click
        Dim selectWallpapers As Welmero.Components.tbListView
        ' Select-all is applied to whichever list listView returns.
        selectWallpapers = listView()
        SelectOrUnselectAllItems(selectWallpapers)
    End Sub

#End Region
End Class
End Namespace
