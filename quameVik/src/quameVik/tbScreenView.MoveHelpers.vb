' Drives the drag-and-drop preview for a simulated home screen. __MouseMove tracks the pointer
' over page or main-row slots, and __MouseMove2 tracks it over an open folder's slots. Each one
' either marks a folder drop target or picks an insertion slot, then rebuilds the slot preview
' through __MoveMain or __MovePModel. Shared fields carry the drag: _IconHot is the origin slot,
' _IconTmp the current page or main-row insertion slot, dropInfo the slot that would take the icon
' as a folder drop, and IconListDown/IconListInsert the origin and insertion slots inside a
' folder. __IconDrop removes a user app once the UninstallClick handler agrees, and the remaining
' helpers release cached images, render one icon to a bitmap, cancel a long-press selection and
' move the floating device view.
Imports Welmero.Components
Imports Welmero.Components.Properties
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Drawing.Drawing2D
Imports System.Collections.Concurrent
Imports System.Windows.Forms

Namespace quameVik
    Partial Public Class tbScreenView
        Inherits Control

#Region "字段"

        ''' <summary>
        ''' 显示在上面的信息
        ''' </summary>


        ''' <summary>
        ''' 当前页数据源
        ''' </summary>

        ''' <summary>
        ''' 主屏数据源
        ''' </summary>






        ''' <summary>
        ''' 拖拽的原位置
        ''' </summary>

        ''' <summary>
        ''' 拖拽移动到的位置
        ''' </summary>

        Private hoverInfo As tbIconInfo

        ''' <summary>
        ''' 文件夹内拖拽的原位置
        ''' </summary>

        ''' <summary>
        ''' 文件夹内移动到的位置
        ''' </summary>

        ''' <summary>
        ''' 打开的文件夹
        ''' </summary>

        ''' <summary>
        ''' 拖入的目标
        ''' </summary>
        Private dropInfo As tbIconInfo

        ''' <summary>
        ''' 悬停计时器
        ''' </summary>
        Private hoverTimer As System.Windows.Forms.Timer

        ''' <summary>
        ''' Only checked in __LongClicked: while it is False, cancelling a long press also clears
        ''' the drop highlight on every main and dock slot.
        ''' </summary>
        Private showMain As Boolean
        ''' <summary>
        ''' Set in __MoveMain when the main row gains a slot for an icon dragged in from another
        ''' page.
        ''' </summary>
        Private isdragNote As Boolean
        ''' <summary>
        ''' Cleared just before UninstallClick is raised in __IconDrop, whether or not the handler
        ''' then cancels.
        ''' </summary>
        Private isUniEnabled As Boolean
#End Region

#Region "属性"

        ''' <summary>
        ''' While False, the drag's own origin slot (_IconHot or IconListDown) is skipped by the hit
        ''' tests in __MouseMove and __MouseMove2, so hovering where the icon started does nothing;
        ''' __MovePModel sets it.
        ''' </summary>
        Private hoverTime As Boolean
#End Region

#Region "文件夹内移动"
        ''' <summary>
        ''' 文件夹内图标移动
        ''' </summary>
        Private Sub __MovePModel()
            hoverTime = True
            Dim dropItem As IconBase = dropInfo.Item
            ' The origin slot loses its selection highlight while its icon is shown elsewhere in
            ' the preview.
            IconListDown.Selected = False
            Dim minIndex As Integer = 0
            ' Rebuilds every folder slot from _IconList.Items as if the dragged icon already sat
            ' at IconListInsert. With items A B C D, IconListDown at 1 and IconListInsert at 3 the
            ' slots show A C D and a blank; with IconListDown at 3 and IconListInsert at 1 they
            ' show A, a blank, then B C.
            For index As Integer = minIndex To _NoPagaMainList.Count - 1
                ' The insertion slot is left blank to show the gap, and slots past the folder's
                ' item count are blank because no item exists for them.
                If index = IconListInsert.Index OrElse index >= _IconList.Items.Count Then
                    '移动到的位置
                    _NoPagaMainList(index).Item = Nothing
                    _NoPagaMainList(index).Selected = False
                ElseIf IconListInsert.Index < IconListDown.Index Then
                    ' Insertion before the origin: slots from the insertion index up to the origin
                    ' take the item one place to the left, so that span shifts right by one.
                    If index < IconListInsert.Index Then
                        _NoPagaMainList(index).Item = _IconList.Items(index)
                    ElseIf index > IconListDown.Index Then
                        _NoPagaMainList(index).Item = _IconList.Items(index)
                    Else
                        '移动载荷往后移
                        _NoPagaMainList(index).Item = _IconList.Items(index - 1)
                    End If
                ElseIf index < IconListDown.Index Then
                    ' From here the insertion lies after the origin: slots outside the
                    ' origin-to-insertion span keep their own item, and those inside take the next
                    ' item, shifting left by one.
                    _NoPagaMainList(index).Item = _IconList.Items(index)
                ElseIf index > IconListInsert.Index Then
                    _NoPagaMainList(index).Item = _IconList.Items(index)
                ElseIf index + 1 < _IconList.Items.Count Then
                    '移动载荷往前移
                    _NoPagaMainList(index).Item = _IconList.Items(index + 1)
                Else
                    ' When that shift would read past the last item, the slot stays blank.
                    _NoPagaMainList(index).Item = Nothing
                End If
            Next
            ' Only repaints; the order of _IconList.Items is not changed here.
            Invalidate()
        End Sub
#End Region

#Region "主屏移动"
        ''' <summary>
        ''' 主屏图标移动
        ''' </summary>
        Private Sub __MoveMain(Optional addIndex As Boolean = False)
            ' moveIndex is the slot _IconTmp will point at on return; __MouseMove passes addIndex
            ' True when the pointer is right of a slot's icon, meaning insert after it.
            Dim moveIndex As Integer = _IconTmp.Index
            Dim oldCount As Integer
            If _IconHot.IsMain Then
                oldCount = _CurrentMainList.Count
                ' The drag started in the main row, so HitTest rebuilds _CurrentMainList with as
                ' many slots as there are main icons before the preview is filled.
                HitTest(_PageMain.ListIcons.Count, -1, -1, -1)
                ' If the target was the last slot and the rebuild produced more slots than before,
                ' inserting after it moves the target onto the first new slot, index oldCount.
                If addIndex AndAlso oldCount - 1 = _IconTmp.Index Then
                    If oldCount < _CurrentMainList.Count Then
                        moveIndex = oldCount
                    End If
                End If
                Dim minIndex As Integer = 0
                Dim maxIndex As Integer = _CurrentMainList.Count - 1
                ' Same shift as the folder preview: with main icons A B C D, dragging from slot 0
                ' (_IconHot) to slot 2 (_IconTmp) shows B C, a blank, D; dragging from 3 to 1
                ' shows A, a blank, B C.
                For index As Integer = minIndex To maxIndex
                    Dim rectInfo As tbIconInfo = _CurrentMainList(index)
                    If rectInfo.Index = _IconTmp.Index Then
                        '移动到的位置
                        rectInfo.Item = Nothing
                    ElseIf _IconHot.Index > _IconTmp.Index Then
                        If index < _IconTmp.Index Then
                            rectInfo.Item = _PageMain.ListIcons(index)
                        ElseIf index <= _IconHot.Index Then
                            '移动载荷往后移
                            rectInfo.Item = _PageMain.ListIcons(index - 1)
                        Else
                            rectInfo.Item = _PageMain.ListIcons(index)
                        End If
                    ElseIf index < _IconHot.Index Then
                        rectInfo.Item = _PageMain.ListIcons(index)
                    ElseIf index > _IconTmp.Index Then
                        rectInfo.Item = _PageMain.ListIcons(index)
                    Else
                        '移动载荷往前移
                        rectInfo.Item = _PageMain.ListIcons(index + 1)
                    End If
                Next
            ElseIf _CurrentMainList.Count < _ScreenInfo.IconMainCount Then
                '有增加
                If addIndex Then
                    ' The icon comes from another page and the main row has room: insert after the
                    ' hovered slot when addIndex is set, then HitTest lays out one more slot than
                    ' there are main icons so a gap opens at moveIndex.
                    moveIndex += 1
                End If
                HitTest(_PageMain.ListIcons.Count + 1, -1, moveIndex, moveIndex)
                isdragNote = True
            End If
            ' Clamps to the last slot when moveIndex ran past the end, e.g. moveIndex 4 with four
            ' slots becomes 3; an empty list is not clamped.
            If Not (moveIndex < _CurrentMainList.Count OrElse _CurrentMainList.Count <= 0) Then
                moveIndex = _CurrentMainList.Count - 1
            End If
            ' _IconTmp is re-read from the rebuilt list so it refers to a slot object in the
            ' current _CurrentMainList.
            _IconTmp = _CurrentMainList(moveIndex)
            Invalidate()
        End Sub
#End Region

#Region "跟随和放置移动"
        ''' <summary>
        ''' isDraged is shared with the caller: once any slot contains the pointer it becomes True,
        ''' and every later slot only has DropEnter cleared. dragItem may be Nothing; it is then
        ''' looked up from _iPhoneIcon when first needed.
        ''' </summary>
        Private Sub __MouseMove(listRect As List(Of tbIconInfo), p As Point, ByRef isDraged As Boolean, dragItem As IconBase)
            Dim minIndex As Integer = 0
            Dim addPage As IconPage = _PageDetail
            ' The dock slot list is recognised by its first entry being IsMain, and dock hits then
            ' resolve against _PageMain instead of the current page.
            If listRect.Count > 0 AndAlso listRect(0).IsMain Then
                addPage = _PageMain
            End If
            For Each item As tbIconInfo In listRect
                item.DropEnter = False
                If isDraged Then Continue For

                Dim page As IconPage
                Dim dropItem As IconBase
                ' A slot is hit-tested normally unless it is the first or last main slot of a row
                ' shorter than ColumnCount and the pointer, inside _MainRect's vertical band, lies
                ' left of the first slot or right of the last; those positions go straight to the
                ' insertion logic below so the row can be extended at either end.
                If Not item.IsMain OrElse listRect.Count >= _ScreenInfo.ColumnCount OrElse p.Y <= _MainRect.Top OrElse p.Y >= _MainRect.Bottom OrElse
                    ((item.Index <> 0 OrElse p.X >= listRect(0).Rectangle.Left) AndAlso (item.Index <> listRect.Count - 1 OrElse p.X <= listRect(listRect.Count - 1).Rectangle.Right)) Then
                    If Not item.Rectangle.Contains(p) Then Continue For
                    isDraged = True
                    If item.Item Is Nothing Then
                        If item.IsMain Then
                            ' An empty main slot only counts when the row has a single slot, which
                            ' then becomes the target.
                            If listRect.Count <> 1 Then Continue For
                            _IconTmp = _CurrentMainList(0)
                            UpdateIconDragOver()
                            Continue For
                        End If
                        ' An empty slot past the page's icons targets the end: with 5 icons, a
                        ' drag from the same page targets slot 4 because its own icon leaves a
                        ' gap, while a drag from another page targets slot 5.
                        If item.Index >= addPage.ListIcons.Count Then
                            '移到最后一个
                            If _IconHot.PageIndex = addPage.Index Then
                                _IconTmp = _CurrentDockList(addPage.ListIcons.Count - 1)
                            Else
                                _IconTmp = _CurrentDockList(addPage.ListIcons.Count)
                            End If
                            UpdateIconDragOver()
                        End If
                        Continue For
                    End If
                    If Not hoverTime AndAlso item Is _IconHot Then Continue For
                    ' The pointer over the icon image itself means a folder drop, not an
                    ' insertion; the gaps around the image fall through to the reordering below.
                    If item.RectIcon.Contains(p) Then
                        '不能拖拽到主屏的应用图标上
                        If item.IsMain AndAlso item.Item IsNot Nothing AndAlso TypeOf item.Item Is IconItem Then Continue For
                        ' On a page with index above 0, an empty trailing slot of the page the
                        ' icon came from is never a drop target.
                        If addPage.Index > 0 AndAlso item.Index >= addPage.ListIcons.Count AndAlso _IconHot.PageIndex = addPage.Index Then Continue For
                        If dragItem Is Nothing Then
                            ' The dragged icon is found from the page and icon index stored in
                            ' _IconHot; only apps may be dropped onto another icon.
                            page = _iPhoneIcon.ListPages(_IconHot.PageIndex)
                            dragItem = page.ListIcons(_IconHot.IconIndex)
                        End If
                        '文件夹不能拖入
                        If Not TypeOf dragItem Is IconItem Then Continue For
                        dropItem = item.Item
                        If dropItem Is Nothing Then
                            If item.IsMain Then
                                dropItem = _PageMain.ListIcons(item.Index)
                            Else
                                dropItem = addPage.ListIcons(item.Index)
                            End If
                        End If
                        '应用或者未满的文件夹
                        If TypeOf dropItem Is IconItem OrElse (DirectCast(dropItem, IconList).Items.Count < _ScreenInfo.IconListCount AndAlso DirectCast(dropItem, IconList).ListType <> iListType.Newsstand) Then
                            item.DropEnter = True
                            dropInfo = item
                            Invalidate()
                            __SetDragTip("")
                        End If
                        Continue For
                    End If
                End If
                __SetDragTip("")
                Dim addshowNo As Boolean
                Dim addshowNext As Boolean
                '主屏已满时不能从其他页拖入主屏
                If Not item.IsMain OrElse _IconHot.IsMain OrElse _PageMain.ListIcons.Count <> _ScreenInfo.IconMainCount Then
                    ' Reordering is skipped for main slots when an icon from another page is
                    ' dragged while the main page already holds IconMainCount icons. Left of the
                    ' icon image means insert before this slot.
                    If p.X < item.RectIcon.Left Then
                        If _IconTmp IsNot item Then
                            ' No move when the previous slot is empty, or when this slot directly
                            ' follows the current target (or the origin, if there is no target),
                            ' because the gap would stay where it is.
                            If item.Index > 0 AndAlso listRect(item.Index - 1).Item Is Nothing Then Continue For
                            If _IconTmp IsNot item Then
                                If _IconTmp IsNot Nothing Then
                                    If _IconTmp.Index + 1 = item.Index Then Continue For
                                ElseIf _IconHot.Index + 1 = item.Index Then
                                    Continue For
                                End If
                                ' Leaving a folder target clears dropInfo; the flag records
                                ' whether a repaint is needed to remove its highlight.
                                addshowNo = dropInfo IsNot Nothing
                                dropInfo = Nothing
                                '移动到新位置
                                _IconTmp = item
                                ' Main-row targets rebuild their preview at once; page targets
                                ' rely on hoverTimer, restarted only when the hovered slot changes
                                ' so staying on one slot keeps the same countdown.
                                If item.IsMain Then
                                    __MoveMain(False)
                                    Return
                                End If
                                If hoverInfo IsNot item Then
                                    hoverInfo = item
                                    If hoverTimer.Enabled Then
                                        hoverTimer.Stop()
                                    End If
                                    hoverTimer.Start()
                                End If
                                If addshowNo Then
                                    Invalidate()
                                End If
                                Return
                            End If
                        End If
                    ElseIf p.X > item.RectIcon.Right AndAlso _IconTmp IsNot item Then
                        ' Right of the icon image mirrors the left case: the slot just before the
                        ' current target is ignored, and __MoveMain is asked to insert after this
                        ' slot.
                        If _IconTmp IsNot Nothing Then
                            If _IconTmp.Index - 1 = item.Index Then Continue For
                        ElseIf _IconHot.Index - 1 = item.Index Then
                            Continue For
                        End If
                        addshowNext = dropInfo IsNot Nothing
                        dropInfo = Nothing
                        '移动到新位置
                        _IconTmp = item
                        If item.IsMain Then
                            __MoveMain(True)
                            Return
                        End If
                        If hoverInfo IsNot item Then
                            hoverInfo = item
                            If hoverTimer.Enabled Then
                                hoverTimer.Stop()
                            End If
                            hoverTimer.Start()
                        End If
                        If addshowNext Then
                            Invalidate()
                        End If
                        Return
                    End If
                End If
            Next
        End Sub
#End Region

#Region "文件夹内跟随移动"
        ''' <summary>
        ''' Folder counterpart of __MouseMove that handles only insertion, since nothing can be
        ''' dropped into an icon inside a folder; the first slot containing the pointer decides, and
        ''' the others only have DropEnter cleared.
        ''' </summary>
        Private Sub __MouseMove2(listRect As List(Of tbIconInfo), p As Point)
            Dim isDraged As Boolean
            Dim minIndex As Integer = 0
            isDraged = False
            For Each item As tbIconInfo In listRect
                item.DropEnter = False
                If isDraged Then Continue For
                If Not item.Rectangle.Contains(p) Then Continue For
                isDraged = True
                If item.Item Is Nothing Then
                    '移动到最后一个位置
                    If item.Index >= _IconList.Items.Count Then
                        IconListInsert = _NoPagaMainList(_IconList.Items.Count - 1)
                        __MovePModel()
                    End If
                Else
                    If Not hoverTime AndAlso item Is IconListDown Then Continue For
                    ' Over the icon image there is nothing to do; only the gaps either side move
                    ' the insertion point.
                    If item.RectIcon.Contains(p) Then Continue For
                    If p.X < item.RectIcon.Left Then
                        If IconListInsert IsNot item Then
                            If IconListInsert IsNot Nothing Then
                                If IconListInsert.Index + 1 = item.Index Then Continue For
                            ElseIf IconListDown.Index + 1 = item.Index Then
                                Continue For
                            End If
                            ' As in __MouseMove, the slot directly after the insertion point (or
                            ' directly before it, on the right side) is ignored because the gap
                            ' would not change; otherwise the preview is rebuilt.
                            IconListInsert = listRect(item.Index)
                            __MovePModel()
                        End If
                    ElseIf p.X > item.RectIcon.Right AndAlso IconListInsert IsNot item Then
                        If IconListInsert IsNot Nothing Then
                            If IconListInsert.Index - 1 = item.Index Then Continue For
                        ElseIf IconListDown.Index - 1 = item.Index Then
                            Continue For
                        End If
                        IconListInsert = listRect(item.Index)
                        If IconListInsert.Index >= _IconList.Items.Count Then
                            IconListInsert = listRect(item.Index)
                        End If
                        __MovePModel()
                    End If
                End If
            Next
        End Sub
#End Region

#Region "卸载"
        ''' <summary>
        ''' Returns True only when the icon at _IconHot.Index is a user app, the UninstallClick
        ''' handler left Cancel unset, and the icon has been removed; main-row icons are looked up
        ''' in _PageMain and all others in _PageDetail.
        ''' </summary>
        Private Function __IconDrop() As Boolean
            If _IconHot.IsMain Then
                '主屏图标
                If _PageMain Is Nothing OrElse _PageMain.ListIcons.Count <= _IconHot.Index Then
                    Return False
                End If
                Dim item As IconBase = _PageMain.ListIcons(_IconHot.Index)
                If Not TypeOf item Is IconItem Then
                    Return False
                End If
                Dim itemValue As IconItem = DirectCast(item, IconItem)
                If itemValue.AppType <> ApplicationType.User Then
                    Return False
                End If
                Dim ev As New UninstallEventArgs(itemValue.DisplayIdentifier, itemValue.Name)
                isUniEnabled = False
                RaiseEvent UninstallClick(Me, ev)
                If ev.Cancel Then
                    Return False
                End If
                ' Removing a main icon shrinks the row, so HitTest rebuilds the main slots before
                ' the detail view is updated; Refresh repaints at once rather than queueing like
                ' Invalidate.
                _PageMain.ListIcons.Remove(itemValue)
                HitTest(0, -1, -1, -1)
                UpdateIconDetail(False)
                Refresh()
                Return True
            End If

            If _PageDetail Is Nothing Then
                Return False
            End If
            If _PageDetail.ListIcons.Count <= _IconHot.Index Then
                Return False
            End If
            Dim pageItem As IconBase = _PageDetail.ListIcons(_IconHot.Index)
            If Not TypeOf pageItem Is IconItem Then
                Return False
            End If
            Dim pageItemValue As IconItem = DirectCast(pageItem, IconItem)
            If pageItemValue.AppType <> ApplicationType.User Then
                Return False
            End If
            Dim pageEv As New UninstallEventArgs(pageItemValue.DisplayIdentifier, pageItemValue.Name)
            isUniEnabled = False
            RaiseEvent UninstallClick(Me, pageEv)
            If pageEv.Cancel Then
                Return False
            End If
            ' Page icons need no slot rebuild here, only UpdateIconDetail and the immediate
            ' repaint.
            _PageDetail.ListIcons.Remove(pageItemValue)
            UpdateIconDetail(False)
            Refresh()
            Return True
        End Function
#End Region

#Region "设置图片背景"
        ''' <summary>
        ''' Disposes each cached image before emptying _ImageDic. Any exception is swallowed, and
        ''' one raised while disposing leaves the dictionary uncleared.
        ''' </summary>
        Private Sub __ClearImage()
            Try
                For Each img As Image In _ImageDic.Values
                    img.Dispose()
                Next
                _ImageDic.Clear()
            Catch ex As Exception

            End Try
        End Sub
#End Region

#Region "截图"
        Private Function __GetScreenImg(item As IconBase) As Bitmap
            Dim newImg As Bitmap
            Dim g As Graphics
            Dim iconSize As Size = _ScreenInfo.IconSize
            ' The image is one icon wide and as tall as __ConHeight reports for _ScreenInfo. The caller
            ' receives a new Bitmap.
            newImg = New Bitmap(iconSize.Width, _ScreenInfo.IconSize.Height)
            ' The bitmap starts transparent so only what DrawIconBase paints shows, and the slot
            ' handed to it spans the whole bitmap.
            g = Graphics.FromImage(newImg)
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            g.Clear(Color.Transparent)
            DrawIconBase(g, item, New tbIconInfo(New Rectangle(0, 0, newImg.Width, newImg.Height)), True, False)
            Return newImg
        End Function
#End Region

#Region "长按退出，取消选取"
        ''' <summary>
        ''' 取消选取
        ''' </summary>
        Private Sub __LongClicked(sender As Object, e As MouseEventArgs)
            If Not showMain Then
                For Each item As tbIconInfo In _CurrentMainList
                    item.DropEnter = False
                Next
                For Each item As tbIconInfo In _CurrentDockList
                    item.DropEnter = False
                Next
            End If
            ' Disposed and set to Nothing together, so the field never holds a disposed bitmap.
            If _BitmapImage IsNot Nothing Then
                _BitmapImage.Dispose()
                _BitmapImage = Nothing
            End If
            If _ACMDeviceView IsNot Nothing Then
                _ACMDeviceView.Hide()
            End If
            Invalidate()
            ' The page view inside _IconViewControl is repainted as well as this control.
            _IconViewControl.PageView.Invalidate()
        End Sub
#End Region

#Region "按下控件"
        Private Sub __PressControl(sender As Object, e As MouseEventArgs)
            Dim pointIn As Point = _ACMDeviceView.PointToScreen(e.Location)
            ' The press point in _ACMDeviceView's coordinates becomes a screen point offset by
            ' half the view's size: a 200 by 100 view pressed at screen point (500, 300) is moved
            ' to (600, 350).
            Dim locationPoint As New Point(pointIn.X + _ACMDeviceView.Width \ 2, pointIn.Y + _ACMDeviceView.Height \ 2)
            _ACMDeviceView.Location = locationPoint
        End Sub
#End Region
    End Class
End Namespace
