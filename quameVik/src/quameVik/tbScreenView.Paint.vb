' Paints the screen view. OnPaint crops the wallpaper to the control's aspect ratio and lays the
' device cover and bottom strip over it. It then draws the dock icons, the page icons and the page
' dots, sending every icon through DrawIconBase. DrawIconBase renders either one app icon or a
' folder that shows at most nine of its items in a three-column grid, and it passes disabled icons
' through LoadBufferWallPaper unless [single] is set. While a folder is open, OnPaint greys the
' page, redraws the icon at _Page_Draging_Index, then draws the folder panel, its triangle, the
' menu bar and the folder's own icons on top.
Imports Welmero.Device
Imports System.Drawing.Drawing2D
Imports Welmero.Components

Namespace quameVik

Partial Public Class tbScreenView
    Inherits Control

#Region "Icon Size"


    ''' <summary>
    ''' Destination rectangle for both the cropped wallpaper and the device cover image.
    ''' </summary>
    Private rectDockSource As Rectangle
    ''' <summary>
    ''' Area of the open folder's panel, drawn with the folder cover image.
    ''' </summary>
    Private rectClip As Rectangle
    ''' <summary>
    ''' Where the open folder's triangle is drawn.
    ''' </summary>
    Private rectIconStatus As Rectangle
    ''' <summary>
    ''' mForeColor colours icon labels and the dots of the other pages, and penBorder fills the
    ''' current page's dot.
    ''' </summary>
    Private mForeColor As Color,
            penBorder As Color
    ''' <summary>
    ''' Index into _CurrentMainList or _CurrentDockList, chosen by dropInfo.IsMain, of the icon
    ''' redrawn above the grey layer while a folder is open.
    ''' </summary>
    Private _Page_Draging_Index As Integer
    Private rectHome As Rectangle,
            rectMenu As Rectangle
    ''' <summary>
    ''' MenuSplit is drawn into rectHome, and menuContent is drawn with splitStruc into the vertical
    ''' middle of rectMenu.
    ''' </summary>
    Private MenuSplit As Image,
           menuContent As Image
    Private splitStruc As tbSplitStructure


#End Region

#Region "Drop icons Method"

    ''' <summary>
    ''' Draws one tbIconInfo slot for an IconItem or an IconList. dragFrom suppresses the shadow,
    ''' selection frame and label, and [single] keeps disabled icons from going through
    ''' LoadBufferWallPaper. Any exception is swallowed, so a failed icon leaves its slot partly
    ''' drawn and painting goes on.
    ''' </summary>
    Private Sub DrawIconBase(ByVal c As Graphics,
                             ByVal e As Welmero.Device.IconBase,
                             ByVal d As tbIconInfo,
                             Optional ByVal dragFrom As Boolean = False,
                             Optional ByVal [single] As Boolean = False)
        If e Is Nothing Then Return
        Try
            ' Any type other than IconItem is cast to IconList in the Else branch.
            Dim ico As Image = e.Icon
            If TypeOf e Is IconItem Then
                '准备icon
                If ico Is Nothing Then ico = My.Resources.icon_app_blank
                If Not d.Enabled AndAlso Not [single] Then
                    ico = LoadBufferWallPaper(ico)
                End If
                '开始绘制
                c.DrawImage(ico, d.RectIcon)
                ' A selection frame appears only when this is not the drag source, and the icon is
                ' off-page (PageIndex < 0) or a folder is open.
                If d.Selected AndAlso Not dragFrom AndAlso (d.PageIndex < 0 OrElse _isFolderOpen) Then
                    c.DrawImage(My.Resources.icon_select, d.RectBorder)
                    If DirectCast(e, IconItem).AppType = Welmero.CoreFoundation.ApplicationType.WebClip Then
                        c.DrawImage(My.Resources.shortcut.ToBitmap, GetWebClipRect(d))
                    End If
                End If
            Else
                If Not dragFrom Then
                    '阴影
                    Dim rect As Rectangle
                    Dim shadow As Image = My.Resources.icon_shadow_iphone
                    ' The iPhone shadow is used only for iPhoneType, and both iPad layouts use the
                    ' iPad shadow.
                    If _ScreenInfo.PageType <> iPageType.iPhoneType Then
                        shadow = My.Resources.icon_shadow_ipad
                    End If
                    ' Centres the shadow horizontally under the icon, 5 pixels below its top edge.
                    rect = New Rectangle((d.RectIcon.Left + (d.RectIcon.Width - shadow.Width) \ 2),
                                         d.RectIcon.Top + 5, shadow.Width, shadow.Height)
                    c.DrawImage(shadow, rect, New Rectangle(0, 0, shadow.Width, shadow.Height),
                                     GraphicsUnit.Pixel)
                End If
                ' Normal folders get the folder background, and other list types get the app-store
                ' background.
                If DirectCast(e, IconList).ListType = iListType.Normal Then
                    ico = My.Resources.icon_folder_blank
                Else
                    ico = My.Resources.icon_app_store_blank
                End If
                c.DrawImage(ico, d.RectIcon)
                '图标
                Dim i As Integer = 0
                For Each it As IconItem In DirectCast(e, IconList).Items
                    ' Places item i in a three-column grid inside the icon, with column i Mod 3
                    ' and row Floor(i / 3). For example, i = 4 gives column 1 and row 1, one
                    ' sub-icon step right and one down from the padding origin.
                    Dim rectIcIcon As New Rectangle(d.RectIcon.Left + _ScreenInfo.IconPaddingSub.Left + (i Mod 3) * (_ScreenInfo.IconSizeSub.Width + _ScreenInfo.IconHorizontalSub), d.RectIcon.Top + _ScreenInfo.IconPaddingSub.Top + Math.Floor(i / 3) * (_ScreenInfo.IconSizeSub.Width + _ScreenInfo.IconVerticalSub), _ScreenInfo.IconSizeSub.Width, _ScreenInfo.IconSizeSub.Height)
                    ico = it.Icon
                    If ico Is Nothing Then
                        ico = My.Resources.icon_app_blank
                    End If
                    If Not d.Enabled AndAlso Not [single] Then
                        ico = LoadBufferWallPaper(ico)
                    End If
                    c.DrawImage(ico, rectIcIcon)
                    '九个是上限
                    i += 1
                    ' Only the first nine items are drawn, which fills the 3x3 grid.
                    If i >= 9 Then
                        Exit For
                    End If
                Next
                If d.Selected AndAlso Not dragFrom Then
                    If d.PageIndex < 0 OrElse _isFolderOpen Then
                        c.DrawImage(My.Resources.icon_select, d.RectBorder)
                    End If
                End If
            End If
            If Not dragFrom Then GuiHelper.DrawText(c, e.DisplayName, Font, d.RectText, mForeColor, BackColor, ContentAlignment.MiddleCenter, d.Enabled, True)
            ' DropEnter marks this slot as the current drop target, so the drop image goes into
            ' RectDrop even for a drag source.
            If d.DropEnter Then
                c.DrawImage(My.Resources.icon_folder_drop, d.RectDrop)
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Events Protected"

    ''' <summary>
    ''' The base class disposes first. Then ReleaseResources runs and _ACMDeviceView is closed and
    ''' disposed, and errors from either are ignored.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
        If disposing Then
            Try
                ReleaseResources()
                If Not _ACMDeviceView Is Nothing Then
                    _ACMDeviceView.Close()
                    _ACMDeviceView.Dispose()
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        Dim grp As Graphics
        Dim ico As Image
        Dim index As Integer
        Dim spaceSize As Size
        Dim x, y, w, h As Integer
        Dim icoBottom As Image
        Dim icoCover As Image
        Dim icoTriangle As Image
        Dim rect1 As Rectangle

        MyBase.OnPaint(e)
        grp = e.Graphics
        grp.InterpolationMode = InterpolationMode.HighQualityBicubic
        grp.SmoothingMode = SmoothingMode.AntiAlias

        If _ImageWallpaper IsNot Nothing Then '绘制桌面墙纸 背景墙纸
            x = 0
            y = 0
            w = _ImageWallpaper.Width
            h = _ImageWallpaper.Height
            ico = _ImageWallpaper
            spaceSize = ClientSize
            ' Crops the wallpaper to the client's aspect ratio and keeps it centred. For example,
            ' a 1000x500 image in a 400x400 client has ratio 2, which is not below 1. So h = 500,
            ' w = 500 / 400 * 400 = 500 and x = 250, and the source becomes (250, 0, 500, 500).
            If ico.Width / ico.Height < spaceSize.Width / spaceSize.Height Then
                w = ico.Width
                h = CInt(w / spaceSize.Width * spaceSize.Height)
                y = (ico.Height - h) \ 2
            Else
                h = ico.Height
                w = CInt(h / spaceSize.Height * spaceSize.Width)
                x = (ico.Width - w) \ 2
            End If
            grp.DrawImage(_ImageWallpaper, rectDockSource, New Rectangle(x, y, w, h), GraphicsUnit.Pixel)
        End If

        If _ScreenInfo IsNot Nothing Then
            icoBottom = My.Resources.icon_iphone_bottom
            icoCover = My.Resources.icon_cover_iphone
            ' The iPhone images are the default, and only the two iPad page types replace them.
            Select Case _ScreenInfo.PageType
                Case iPageType.iPadType_V
                    icoBottom = My.Resources.icon_ipad_bottom_V
                    icoCover = My.Resources.icon_cover_ipad_V
                Case iPageType.iPadType_H
                    icoBottom = My.Resources.icon_ipad_bottom_H
                    icoCover = My.Resources.icon_cover_ipad_H
            End Select
            grp.DrawImage(icoCover, rectDockSource, New Rectangle(0, 0, icoCover.Width, icoCover.Height), GraphicsUnit.Pixel)
            ' The bottom strip is pinned to the control's bottom edge and stretched to its full
            ' width.
            rect1 = New Rectangle(0, Height - icoBottom.Height, Width, icoBottom.Height)
            grp.DrawImage(icoBottom, rect1, New Rectangle(0, 0, icoBottom.Width, icoBottom.Height), GraphicsUnit.Pixel)
        End If

        ' While a folder is open, these icons pass dragFrom = True, so they get no label, shadow or
        ' selection frame before the page is dimmed.
        For Each icon As tbIconInfo In _CurrentDockList
            If Not icon.Item Is Nothing Then
                DrawIconBase(grp, icon.Item, icon, _isFolderOpen, False)
            End If
        Next
        For Each icon As tbIconInfo In _CurrentMainList
            If Not icon.Item Is Nothing Then
                DrawIconBase(grp, icon.Item, icon, _isFolderOpen, False)
            End If
        Next

        index = 0
        For Each rect As Rectangle In _PageControlList
            ' _PageDetail.Index is 1-based and the dot index is 0-based, so the current page's dot
            ' uses penBorder.
            If index = _PageDetail.Index - 1 Then
                grp.DrawEllipse(GuiHelper.GetCachePen(penBorder), rect)
                grp.FillEllipse(GuiHelper.GetCacheBrush(penBorder), rect)
            Else
                grp.DrawEllipse(GuiHelper.GetCachePen(mForeColor), rect)
                grp.FillEllipse(GuiHelper.GetCacheBrush(mForeColor), rect)
            End If
            index += 1
        Next

        ' Everything below is the open folder's overlay. It is drawn only while a folder is open.
        If Not _isFolderOpen Then Return

        ' Alpha 200 grey over the whole client area dims everything drawn so far beneath the
        ' folder.
        Dim brush As New SolidBrush(Color.FromArgb(200, 113, 113, 113))
        grp.FillRectangle(brush, ClientRectangle)
        brush.Dispose()

        If dropInfo IsNot Nothing Then
            If dropInfo.IsMain Then
                ' [single] = True keeps the source icon undimmed even when disabled, and dragFrom
                ' = True drops its label and shadow.
                DrawIconBase(grp, dropInfo.Item, _CurrentMainList(_Page_Draging_Index), True, True)
            Else
                DrawIconBase(grp, dropInfo.Item, _CurrentDockList(_Page_Draging_Index), True, True)
            End If
        End If

        ' The fixed split values 5, 20, 5, 20 are handed to GuiHelper.DrawImage with the folder
        ' cover image for rectClip.
        GuiHelper.DrawImage(grp, rectClip, New tbSplitStructure(5, 20, 5, 20), My.Resources.icon_folder_cover)

        icoTriangle = My.Resources.icon_triangle_top
        ' Dragging from _CurrentMainList (IsMain) uses the bottom triangle, otherwise the top one.
        If dropInfo.IsMain Then
            icoTriangle = My.Resources.icon_triangle_bottom
        End If
        grp.DrawImage(icoTriangle, rectIconStatus, New Rectangle(0, 0, icoTriangle.Width, icoTriangle.Height), GraphicsUnit.Pixel)

        ' Centres menuContent vertically in rectMenu. For example, a menu height of 60 and an
        ' image height of 40 give a top offset of 10.
        rect1 = New Rectangle(rectMenu.Left, rectMenu.Top + (rectMenu.Height - menuContent.Height) \ 2, rectMenu.Width, menuContent.Height)
        GuiHelper.DrawImage(grp, rect1, splitStruc, menuContent)
        grp.DrawImage(MenuSplit, rectHome, New Rectangle(0, 0, MenuSplit.Width, MenuSplit.Height), GraphicsUnit.Pixel)

        ' _NoPagaMainList is drawn last so the folder's icons sit above the panel, with labels and
        ' effects.
        For Each iconInfo As tbIconInfo In _NoPagaMainList
            If Not iconInfo.Item Is Nothing Then
                DrawIconBase(grp, iconInfo.Item, iconInfo, False, False)
            End If
        Next
    End Sub

#End Region

End Class

End Namespace
