' Handles the user commands of a local wallpaper browser: deleting, refreshing, switching the
' wallpaper size list, syncing to connected devices, building context menus, owner-drawing
' thumbnails, opening Explorer and setting the desktop wallpaper. Each list item's Name is a full
' file path and also its key, and its Tag holds the thumbnail image. The size handler stores
' _WallpaperSize, which the draw handler later reads to pick a placeholder image. The selection
' handler is gated by _Refreshing and _IsMosaic. OnSetToDesktop loads imgMenuIcon before calling
' SetWallpaperToDesktop.
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class LocalWallpaperForm
    Inherits Welmero.Components.tbBaseGuiForm

    '设备管理
    Private m_DeviceMgr As IMobileDeviceManager

    '系统右键菜单的分隔符
    Private MenuSysSeperator As ToolStripSeparator

    ''' <summary>
    ''' Loaded from the selected file in OnSetToDesktop, and SetWallpaperToDesktop is only called
    ''' once this is not Nothing.
    ''' </summary>
    Dim imgMenuIcon As Image

    ''' <summary>
    ''' Drawn at the bottom-left of a selected item, inset 1 pixel from the thumbnail backing.
    ''' </summary>
    Dim imgIsSelect As Image   '选择图标
    Dim imgItemBk As Image     '缩略图底图

    '图标背景
    Dim brushBackground As System.Drawing.SolidBrush
    '边框
    Dim penBorder As Pen

    ''' <summary>
    ''' While True, together with _IsMosaic, this keeps OnSelectedIndexChanged from calling
    ''' UpdateSelectionInfo.
    ''' </summary>
    Private _Refreshing As Boolean

    ''' <summary>
    ''' Set by the size button handler; lvw_DrawItem uses it to choose the iPad or iPhone
    ''' placeholder when an item has no thumbnail.
    ''' </summary>
    Private _WallpaperSize As ST_WALLPAPER_SIZE

    Private _IsMosaic As Boolean

    '系统右键菜单

    '删除选中的壁纸
    Private Sub OnDeleteWallpaper(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click, tsmiDelete.Click
        Dim lvw As tbListView = GetCurList()
        If lvw Is Nothing Then
            Return
        End If

        ' AndAlso means the confirmation only appears when something is selected, and Button2 (No)
        ' is the default, so pressing Enter does not delete.
        If lvw.SelectedItems.Count > 0 AndAlso _
           MessageBox.Show(String.Format(Language.GetString("{BC264BD1-699C-4a62-B407-F37C3488FDD0}"), lvw.SelectedItems.Count), _
                           Language.GetString("{unreadable-233086}"), _
                           MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button2) = DialogResult.Yes Then

            ' The paths are copied first because RemoveByKey shrinks SelectedItems, and a
            ' collection cannot be enumerated while it is being changed.
            Dim lstImgName As New List(Of String)
            For Each lvi As System.Windows.Forms.ListViewItem In lvw.SelectedItems

                Dim imgName As String = lvi.Name
                lstImgName.Add(imgName)
            Next

            For Each fileName As String In lstImgName
                ' Each file has its own Try, so a failed delete skips only that file. Its list
                ' item stays, because RemoveByKey runs only after Delete succeeds.
                Try
                    System.IO.File.Delete(fileName)
                    lvw.Items.RemoveByKey(fileName)
                Catch ex As Exception
                End Try
            Next
        End If
    End Sub

    ''' <summary>
    ''' Passes True, whereas the size switch below calls ShowItems(False).
    ''' </summary>
    Private Sub OnRefresh(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRefresh.Click, tsmiRefresh.Click
        ShowItems(True)
    End Sub

    Private Sub btniPad_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles btniPad.CheckedChanged
        ' The sender's properties are read by late binding; if this one is True, the handler
        ' returns without touching the list or the button state.
        If CBool(CallByName(sender, "{unreadable-233112}", CallType.Get)) Then
            Return
        End If

        ' Only when this value exists is it converted to ST_WALLPAPER_SIZE and stored; then the
        ' current list is brought forward and refilled.
        If CallByName(sender, "{unreadable-233130}", CallType.Get) IsNot Nothing Then
            _WallpaperSize = CType(CallByName(sender, "{unreadable-233140}", CallType.Get), ST_WALLPAPER_SIZE)
            GetCurList().BringToFront()
            ShowItems(False)
        End If

        UpdateButtonStatus()
    End Sub

    '添加到设备
    Private Sub OnShowSyncMenu(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSyncToDevice.Click
        Dim lvw As tbListView = GetCurList()
        ' With no selection, only a message appears and no menu is built.
        If lvw.SelectedItems Is Nothing OrElse lvw.SelectedItems.Count = 0 Then
            MessageBox.Show(Language.GetString("{unreadable-233150}"), Language.GetString("{unreadable-233244}"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
            Return
        End If

        menuSyncToDevice.SuspendLayout()
        menuSyncToDevice.Items.Clear()

        ' With several devices, the menu gets an all-devices entry whose Tag is a string marker, a
        ' separator, and one entry per device whose Tag is the device object, all sharing
        ' OnSyncToDevice.
        If mDeviceManager.ConnectedDevices.Count > 1 Then
            If mDeviceManager.ConnectedDevices.Count > 1 Then
                '同步到所有设备
                Dim tsmiAllDevice As New ToolStripMenuItem(Language.GetString("{unreadable-233270}"), Nothing, AddressOf OnSyncToDevice)
                tsmiAllDevice.Tag = "{unreadable-233334}"
                menuSyncToDevice.Items.Add(tsmiAllDevice)
                menuSyncToDevice.Items.Add(New ToolStripSeparator())
            End If

            For Each device As iPhoneDevice In mDeviceManager.ConnectedDevices
                Dim tsmiDevice As New ToolStripMenuItem(Language.GetString("{unreadable-233356}") & "{unreadable-233414}" & device.DeviceName, CType(device, DeviceFunction).FuncDeviceIcon(), AddressOf OnSyncToDevice)
                tsmiDevice.Tag = device
                menuSyncToDevice.Items.AddRange(New ToolStripItem() {tsmiDevice})
            Next
        ElseIf mDeviceManager.ConnectedDevices.Count = 1 Then
            ' With exactly one device, no menu is shown: LoadIoss runs directly and the method
            ' returns before the menu is positioned.
            LoadIoss(mDeviceManager.ConnectedDevices(0))
            Return
        Else
            ' With no device, this entry has no click handler and only informs the user.
            Dim tsmiNoDevice As New ToolStripMenuItem(Language.GetString("{unreadable-233420}"))
            menuSyncToDevice.Items.Add(tsmiNoDevice)
        End If

        menuSyncToDevice.ResumeLayout()
        ' The position is relative to the button, so the menu opens at its left edge, offset down
        ' by the button's Bottom value.
        menuSyncToDevice.Show(btnSyncToDevice, New Point(0, btnSyncToDevice.Bottom))
    End Sub

    Public Sub lvw_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewItemEventArgs)

        Dim bmp As Image

        '缩略图的位置在中心
        Dim itemIconRect As Rectangle
        Dim itemIconBackgroundRect As Rectangle
        Dim itemSelectedRect As Rectangle
        Dim imgRec As Rectangle

        ' A missing thumbnail falls back to a built-in placeholder for the current wallpaper size.
        bmp = e.Item.Tag

        If (bmp Is Nothing) Then
            If (_WallpaperSize = ST_WALLPAPER_SIZE.ST_IPAD) Then
                bmp = My.Resources.wallpaper_default_iPad
            Else
                bmp = My.Resources.wallpaper_default_iPhone
            End If
        End If

        If (bmp IsNot Nothing) Then
            '设置背景图属性
            Dim giScaleBorder As Integer = 7
            Dim giSelectedBorder As Integer = 1
            ' The image is centred in the item bounds; for example, X=10, Width=200 and a
            ' 150-pixel image give X=35. The backing rectangle grows by 7 pixels per side (164
            ' wide), and the selection rectangle by 7 more (178 wide).
            itemIconRect = New Rectangle(e.Bounds.X + (e.Bounds.Width - bmp.Width) \ 2, e.Bounds.Y + (e.Bounds.Height - bmp.Height) \ 2, bmp.Width, bmp.Height)
            itemIconBackgroundRect = New Rectangle(itemIconRect.X - giScaleBorder, itemIconRect.Y - giScaleBorder, itemIconRect.Width + giScaleBorder * 2, itemIconRect.Height + giScaleBorder * 2)
            itemSelectedRect = New Rectangle(itemIconBackgroundRect.X - giScaleBorder, itemIconBackgroundRect.Y - giScaleBorder, itemIconBackgroundRect.Width + giScaleBorder * 2, itemIconBackgroundRect.Height + giScaleBorder * 2)
            ' Only the backing is shifted 1 pixel down; the selection frame and the image stay
            ' where they are.
            itemIconBackgroundRect.Offset(0, 1)

            If (e.Item.Selected) Then

                '背景底图
                e.Graphics.FillRectangle(brushBackground, itemSelectedRect)

                '背景边框
                e.Graphics.DrawRectangle(penBorder, itemSelectedRect)
            End If

            '缩略图底图
            GuiHelper.DrawImage(e.Graphics, itemIconBackgroundRect, New tbSplitStructure(5, 5, 5, 5), imgItemBk)

            '缩略图图片
            imgRec = New Rectangle( _
                itemIconRect.X + (itemIconRect.Width - bmp.Width) \ 2, _
                itemIconRect.Y + (itemIconRect.Height - bmp.Height) \ 2, _
                bmp.Width, _
                bmp.Height)

            ' imgRec has the bitmap's own size and lies centred in itemIconRect, which is the same
            ' size, so the whole source bitmap is drawn 1:1 without scaling.
            e.Graphics.DrawImage(bmp, _
                                imgRec, _
                                New Rectangle(0, 0, bmp.Width, bmp.Height), _
                                System.Drawing.GraphicsUnit.Pixel)

            If (e.Item.Selected) Then
                '选择的行在底部添加一个小图标
                imgRec = New Rectangle( _
                    itemIconBackgroundRect.X + giSelectedBorder, _
                    itemIconBackgroundRect.Bottom - imgIsSelect.Height - giSelectedBorder, _
                    imgIsSelect.Width, imgIsSelect.Height)

                ' This is drawn after the thumbnail so that the mark sits on top of it.
                e.Graphics.DrawImage(imgIsSelect, _
                                    imgRec, _
                                    New Rectangle(0, 0, imgIsSelect.Width, imgIsSelect.Height), _
                                    System.Drawing.GraphicsUnit.Pixel)
            End If

        End If
    End Sub

    '改变设备选择
    Private Sub OnDeviceChanged(ByVal sender As Object, ByVal Force As Boolean)
        ' Any device change rebuilds everything; the Force argument is not read.
        RefreshAll()
    End Sub

    Private Sub OnSelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        If Not _Refreshing And Not _IsMosaic Then
            UpdateSelectionInfo()
        End If
    End Sub

    Private Sub OnListViewActivated(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The cast requires this handler to be attached only to ListView controls.
        ShowListViewInfo(CType(sender, ListView))
    End Sub

    Private Sub OnMenuWallpaperOpening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles menuWallpaper.Opening
        Dim lvw As tbListView = GetCurList()
        ' Cancelling stops the menu from appearing when nothing is selected.
        If lvw.SelectedItems Is Nothing OrElse lvw.SelectedItems.Count = 0 Then
            e.Cancel = True
        End If

        menuWallpaper.SuspendLayout()
        ' The items are cleared and re-added on every opening, so device entries from an earlier
        ' opening do not pile up; the fixed items are the same instances each time.
        menuWallpaper.Items.Clear()
        menuWallpaper.Items.AddRange(New ToolStripItem() {tsmiLook, tssLook, tsmiRefresh, tsmiOpenExplorer, tssOpenExplorer, tsmiDelete, tsmiSetToDesktop, tsmiShareToWeiBo})

        ' Unlike the sync button, this menu has no all-devices entry, only a separator followed by
        ' one entry per connected device.
        If mDeviceManager.ConnectedDevices.Count > 0 Then
            menuWallpaper.Items.AddRange(New ToolStripItem() {MenuSysSeperator})

            For Each device As iPhoneDevice In mDeviceManager.ConnectedDevices
                Dim tsmiDevice As New ToolStripMenuItem(Language.GetString("{unreadable-233502}") & "{unreadable-233560}" & device.DeviceName, CType(device, DeviceFunction).FuncDeviceIcon(), AddressOf OnSyncToDevice)
                tsmiDevice.Tag = device
                menuWallpaper.Items.AddRange(New ToolStripItem() {tsmiDevice})
            Next
        End If

        menuWallpaper.ResumeLayout()
    End Sub

    Private Sub OnViewWallpaper(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiLook.Click
        Dim lvw As tbListView = GetCurList()
        ViewWallpaper(lvw)
    End Sub

    Private Sub OnOpenExplorer(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiOpenExplorer.Click
        Dim lvw As tbListView = GetCurList()
        If lvw.SelectedItems Is Nothing OrElse lvw.SelectedItems.Count = 0 Then
            Return
        End If

        ' Only the first selected item is opened.
        Dim ImgName As String = lvw.SelectedItems(0).Name
        Common.OpenExplorer(ImgName)
    End Sub

    Private Sub OnSetToDesktop(ByVal sender As Object, ByVal e As EventArgs) Handles tsmiSetToDesktop.Click
        Dim lvw As tbListView = GetCurList()
        If lvw Is Nothing Then
            Return
        End If

        ' Case 1 is empty so that execution continues; zero returns silently, and two or more show
        ' a message instead.
        Select Case lvw.SelectedItems.Count
            Case 0
                Return
            Case 1
            Case Else
                MessageBox.Show(Language.GetString("{unreadable-233566}"), Language.GetString("{097C8397-9E13-4da4-A951-5749EFE678BD}"), MessageBoxButtons.OK, MessageBoxIcon.Asterisk)
                Return
        End Select

        imgMenuIcon = Common.ImageFromFile(lvw.SelectedItems(0).Name)
        If imgMenuIcon Is Nothing Then
            Return
        End If

        SetWallpaperToDesktop()
    End Sub

End Class

End Namespace
