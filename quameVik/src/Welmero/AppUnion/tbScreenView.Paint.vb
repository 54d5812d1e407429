' Renders a device home-screen preview onto a control: a wallpaper cropped to fill the client
' area, a device cover and bottom bar chosen by page type, the page and dock icons, page indicator
' dots, and, while a folder is open, a dimmed overlay with the folder panel and its contents.
' OnPaint drives the whole drawing and calls DrawIcon for each occupied slot in the page, dock and
' folder lists. DrawIcon paints an app as one image and a folder as a background with a grid of up
' to nine child thumbnails. Painting relies on the layout fields (rectangles, slot lists, dot
' rectangles, folder images) being filled beforehand, and mIsFolderOpen switches the background
' icons into bare mode.
Imports System.Drawing.Drawing2D
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion

Partial Public Class tbScreenView
    Inherits Control

    ''' <summary>
    ''' Supplies the page type and the folder thumbnail grid metrics; when Nothing, OnPaint skips
    ''' the cover and bottom bar.
    ''' </summary>
    Private mScreenInfo As tbScreenInfo
    ''' <summary>
    ''' Target rectangle shared by the cropped wallpaper and the cover image.
    ''' </summary>
    Private mBackgroundRect As Rectangle
    Private mFolderPanelRect As Rectangle
    Private mFolderArrowRect As Rectangle
    Private mShownPage As IconPage
    Private mWallpaper As Image
    ''' <summary>
    ''' Each slot carries its item and its icon, border, text and drop rectangles; slots whose Item
    ''' is Nothing are skipped when painting.
    ''' </summary>
    Private mPageSlots As List(Of tbIconInfo)
    Private mDockSlots As List(Of tbIconInfo)
    Private mFolderItemSlots As List(Of tbIconInfo)
    ''' <summary>
    ''' One rectangle per page dot; a dot's position in this list is compared with the shown page's
    ''' index.
    ''' </summary>
    Private mPageDots As List(Of Rectangle)
    Private mDotColor As Color
    Private mCurrentDotColor As Color
    Private mDragForm As PNGForm
    ''' <summary>
    ''' Slot of the folder being shown; mFolderSlotIndex locates its slot in the dock or page list.
    ''' </summary>
    Private mFolderSlot As tbIconInfo
    Private mIsFolderOpen As Boolean
    Private mFolderSlotIndex As Integer
    Private mFolderButtonRect As Rectangle
    Private mFolderNameRect As Rectangle
    Private mFolderButtonImage As Image
    Private mFolderNameImage As Image
    ''' <summary>
    ''' Passed with mFolderNameImage to GuiHelper.DrawImage so the name background stretches to the
    ''' label width.
    ''' </summary>
    Private mFolderNameSplit As tbSplitStructure

    ''' <summary>
    ''' bareIcon draws only the bare icon, without shadow, selection mark or label. keepColour keeps a
    ''' disabled icon in colour.
    ''' </summary>
    Private Sub DrawIcon(g As Graphics, icon As IconBase, slot As tbIconInfo, Optional bareIcon As Boolean = False, Optional keepColour As Boolean = False)
        ' A Nothing icon draws nothing at all, not even its label or drop mark.
        If icon Is Nothing Then Exit Sub
        ' Any exception abandons the rest of this icon silently, so one bad image does not stop
        ' OnPaint from drawing the other slots.
        Try
            Dim img As Image = icon.Icon
            If TypeOf icon Is IconItem Then
                If img Is Nothing Then img = My.Resources.icon_app_blank
                If Not slot.Enabled AndAlso Not keepColour Then
                    ' Disabled slots are greyed unless keepColour is set, as it is for the
                    ' folder's own icon redrawn above the overlay.
                    img = GrayPicture(img)
                End If
                g.DrawImage(img, slot.RectIcon)

                ' The shadow appears only for icons with a negative PageIndex, or while mIsFolderOpen
                ' is set and bareIcon is False.
                If NeedAddShadow(slot) AndAlso Not bareIcon AndAlso (slot.PageIndex < 0 OrElse mIsFolderOpen) Then
                    g.DrawImage(GetShadow(), slot.RectBorder)

                    ' The rebuild mark is only checked inside the shadow condition, so it never
                    ' appears on a bare icon.
                    Dim t As ApplicationType = GetAppType(DirectCast(icon, IconItem))
                    If t = ApplicationType.Rebuild Then
                        g.DrawImage(GetRebuildMark(), GetRebuildMarkRectF(slot))
                    End If
                End If
            Else
                ' Folder branch: its shadow is drawn first so the folder image covers it.
                If Not bareIcon Then
                    Dim img_s As Image = GetFolderShadow()
                    ' Every page type other than SizeiPhone uses the iPad shadow image.
                    If mScreenInfo.PageType <> iPageType.SizeiPhone Then
                        img_s = My.Resources.icon_shadow_ipad
                    End If
                    Dim rect As Rectangle = GetRectBorder(slot)
                    ' Centres the shadow horizontally on the icon: with an icon 60 wide and a
                    ' shadow 70 wide the offset is -5, so it overhangs 5 px on each side, starting
                    ' 5 px below the icon top.
                    Dim rect_xs As New Rectangle(rect.Left + (slot.RectIcon.Width - img_s.Width) \ 2,
                                                 slot.RectIcon.Top + 5,
                                                 img_s.Width,
                                                 img_s.Height)
                    g.DrawImage(img_s, rect_xs, New Rectangle(0, 0, img_s.Width, img_s.Height), GraphicsUnit.Pixel)
                End If
                ' Web lists get a news background; every other list gets the folder background.
                If DirectCast(icon, IconList).ListType = iListType.web Then
                    img = My.Resources.icon_news
                Else
                    img = My.Resources.icon_folder
                End If
                g.DrawImage(img, GetRectBorder(slot))
                Dim count As Integer = 0

                For Each child As IconItem In DirectCast(icon, IconList).Items
                    ' Lays the children in a three-column grid: count 4 gives column 4 Mod 3 = 1
                    ' and row Floor(4 / 3) = 1, so it sits one sub-icon plus gap right of and
                    ' below the first thumbnail, inside IconPaddingSub.
                    Dim childRect As New Rectangle(slot.RectIcon.Left + mScreenInfo.IconPaddingSub.Left + (count Mod 3) * (mScreenInfo.IconSizeSub.Width + mScreenInfo.IconHorizontalSub), CInt(slot.RectIcon.Top + mScreenInfo.IconPaddingSub.Top + Math.Floor(count / 3) * (mScreenInfo.IconSizeSub.Height + mScreenInfo.IconVerticalSub)), mScreenInfo.IconSizeSub.Width, mScreenInfo.IconSizeSub.Height)
                    Dim childImg As Image = child.Icon
                    If childImg Is Nothing Then childImg = My.Resources.icon_app_blank
                    If Not slot.Enabled AndAlso Not keepColour Then
                        childImg = GrayPicture(childImg)
                    End If
                    g.DrawImage(childImg, childRect)
                    count += 1
                    ' Only the first nine children are shown; later items are not drawn in the
                    ' thumbnail.
                    If count >= 9 Then Exit For
                Next

                ' Selection marks are drawn here for folders only; app slots get none.
                If slot.Selected AndAlso Not bareIcon Then
                    If slot.PageIndex < 0 OrElse mIsFolderOpen Then
                        g.DrawImage(My.Resources.icon_select, slot.RectBorder)
                    End If
                End If
            End If

            If Not bareIcon Then
                GuiHelper.DrawText(g, icon.DisplayName, Font, slot.RectText, Color.White, GetLabelFont(), ContentAlignment.MiddleCenter, slot.Enabled, True)
            End If
            ' The drop indicator is drawn even in bare mode, so a drop target stays visible under
            ' the overlay.
            If DiscernDropIcon(slot) Then
                g.DrawImage(My.Resources.icon_folder_drop, slot.RectDrop)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Protected Overrides Sub Dispose(disposing As Boolean)
        MyBase.Dispose(disposing)
        If disposing Then
            ' Errors while stopping the timer or closing the drag form are swallowed.
            Try
                DisposedTimer()
                If mDragForm IsNot Nothing Then
                    mDragForm.Close()
                    mDragForm.Dispose()
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    Protected Overrides Sub OnPaint(e As PaintEventArgs)
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        ' High-quality scaling matters because the wallpaper, cover and icons are all drawn scaled
        ' into their rectangles.
        g.InterpolationMode = InterpolationMode.HighQualityBicubic
        g.SmoothingMode = SmoothingMode.AntiAlias

        If mWallpaper IsNot Nothing Then
            Dim srcX As Integer = 0
            Dim srcY As Integer = 0
            Dim srcWidth As Integer = mWallpaper.Width
            Dim srcHeight As Integer = mWallpaper.Height
            Dim image As Image = mWallpaper
            Dim size As Size = ClientSize
            ' Crops the wallpaper to the client aspect ratio: a 640x1136 image (0.563) in a
            ' 320x480 client (0.667) is narrower, so srcHeight = 640 / 320 * 480 = 960 and srcY =
            ' (1136 - 960) \ 2 = 88, keeping the centre band.
            If (image.Width / image.Height) < (size.Width / size.Height) Then
                srcWidth = image.Width
                srcHeight = CInt(srcWidth / size.Width * size.Height)
                srcY = (image.Height - srcHeight) \ 2
            Else
                srcHeight = image.Height
                srcWidth = CInt(srcHeight / size.Height * size.Width)
                srcX = (image.Width - srcWidth) \ 2
            End If

            g.DrawImage(mWallpaper, mBackgroundRect, New Rectangle(srcX, srcY, srcWidth, srcHeight), GraphicsUnit.Pixel)
        End If

        If mScreenInfo IsNot Nothing Then
            ' iPhone images are the default; only Size5S and SizeiPad replace them.
            Dim bottomImage As Image = GetIPhoneBottomImage()
            Dim imgCover As Image = My.Resources.icon_cover_iphone
            Select Case mScreenInfo.PageType
                Case iPageType.Size5S
                    bottomImage = GetIPhone5BottomImage()
                    imgCover = GetIPhone5CoverImage()
                Case iPageType.SizeiPad
                    bottomImage = My.Resources.icon_ipad_bottom_H
                    imgCover = My.Resources.icon_cover_ipad_H
            End Select

            g.DrawImage(imgCover, mBackgroundRect, New Rectangle(0, 0, imgCover.Width, imgCover.Height), GraphicsUnit.Pixel)
            ' The bottom bar is stretched to the full control width along the bottom edge.
            Dim rect_handle As New Rectangle(0, Height - bottomImage.Height, Width, bottomImage.Height)
            g.DrawImage(bottomImage, rect_handle, New Rectangle(0, 0, bottomImage.Width, bottomImage.Height), GraphicsUnit.Pixel)
        End If

        ' Page icons are drawn before dock icons, and both before the folder overlay so it covers
        ' them.
        For Each item As tbIconInfo In mPageSlots
            If item.Item IsNot Nothing Then
                ' Passing mIsFolderOpen as bareIcon suppresses shadows, selection marks and labels on
                ' background icons while the overlay is shown.
                DrawIcon(g, item.Item, item, mIsFolderOpen, False)
            End If
        Next
        For Each item2 As tbIconInfo In mDockSlots
            If item2.Item IsNot Nothing Then
                DrawIcon(g, item2.Item, item2, mIsFolderOpen, False)
            End If
        Next

        Dim i As Integer = 0
        For Each rectDot As Rectangle In mPageDots
            ' The page index is one-based while i is zero-based, so Index 2 fills the second dot
            ' with the mCurrentDotColor colour.
            If i = mShownPage.Index - 1 Then
                ' Each dot is outlined and filled with the same colour.
                g.DrawEllipse(GuiHelper.GetCachePen(mCurrentDotColor), rectDot)
                g.FillEllipse(GuiHelper.GetCacheBrush(mCurrentDotColor), rectDot)
            Else
                g.DrawEllipse(GuiHelper.GetCachePen(mDotColor), rectDot)
                g.FillEllipse(GuiHelper.GetCacheBrush(mDotColor), rectDot)
            End If
            i += 1
        Next

        ' Overlay order matters: dim the screen, redraw the folder's source icon above the
        ' dimming, then panel, arrow, name, button and the folder items on top.
        If mIsFolderOpen Then
            ' Alpha 200 of 255 lets the background icons show faintly through the grey.
            Dim brush As New SolidBrush(Color.FromArgb(200, 113, 113, 113))
            g.FillRectangle(brush, ClientRectangle)
            brush.Dispose()

            If mFolderSlot IsNot Nothing Then
                If mFolderSlot.IsMain Then
                    ' mFolderSlotIndex indexes mDockSlots when the dragged icon is main and mPageSlots
                    ' otherwise, so it must be within range of that list.
                    DrawIcon(g, GetAppInfo(mFolderSlot), mDockSlots(mFolderSlotIndex), True, True)
                Else
                    ' Drawn bare and in colour so the source icon stands out above the dimming
                    ' without a label.
                    DrawIcon(g, mFolderSlot.Item, mPageSlots(mFolderSlotIndex), True, True)
                End If
            End If
            GuiHelper.DrawImage(g, mFolderPanelRect, New tbSplitStructure(5, 20, 5, 20), GetDragShadowImage())

            Dim img As Image = GetDragHandleImage()
            ' Relies on mFolderSlot being set whenever mIsFolderOpen is True.
            If mFolderSlot.IsMain Then
                img = My.Resources.icon_triangle_bottom
            End If
            ' Dock (IsMain) slots get icon_triangle_bottom in place of the drag handle image.
            g.DrawImage(img, mFolderArrowRect, New Rectangle(0, 0, img.Width, img.Height), GraphicsUnit.Pixel)
            ' Centres mFolderNameImage vertically in mFolderNameRect: with a height of 40 and an image 24 high, it
            ' starts 8 px below the top.
            Dim labelrectdraw2 As New Rectangle(mFolderNameRect.Left, mFolderNameRect.Top + (mFolderNameRect.Height - mFolderNameImage.Height) \ 2, mFolderNameRect.Width, mFolderNameImage.Height)
            GuiHelper.DrawImage(g, labelrectdraw2, mFolderNameSplit, mFolderNameImage)
            g.DrawImage(mFolderButtonImage, mFolderButtonRect, New Rectangle(0, 0, mFolderButtonImage.Width, mFolderButtonImage.Height), GraphicsUnit.Pixel)

            ' Folder items are drawn with bareIcon False, and since mIsFolderOpen is set they get
            ' shadows, selection marks and labels.
            For Each item3 As tbIconInfo In mFolderItemSlots
                If item3.Item IsNot Nothing Then
                    DrawIcon(g, item3.Item, item3, False, False)
                End If
            Next
        End If
    End Sub
End Class

End Namespace
