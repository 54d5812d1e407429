' Handles drag-and-drop reordering for the screen view. While an icon is dragged, the hit-test
' handlers decide which slot the pointer has entered and where a gap should open:
' UpdateNewDragEnter covers page slots and bottom-strip slots, and UpdateDockDragEnter covers dock
' slots. The UpdateLayout family then rewrites each slot's Item to preview the order with the gap
' in place. The slot lists hold display cells only. The real icon lists in _PageMain, _MainPage
' and m_Dock are only read here, except that UninstallDragIcon removes an icon after the Uninstall
' event is raised and not cancelled. m_dragRect (the origin) and m_dragEnterRect (the gap) must
' both be set before any layout update runs.
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class tbScreenView : Inherits Control

#Region "私有属性"
    ''' <summary>
    ''' _info supplies the limits used below: IconMainCount is the bottom strip's capacity,
    ''' ColumnCount is the short-strip threshold, and IconListCount is the folder capacity.
    ''' </summary>
    Dim _info As tbScreenInfo                         '屏信息'

    ''' <summary>
    ''' Only its Top and Bottom are used, to decide whether a pointer beyond either end of a short
    ''' bottom strip counts as an insertion at that end.
    ''' </summary>
    Dim _screenRect As Rectangle

    Dim _PageMain As IconPage                         '当前显示的页面'
    Dim _MainPage As IconPage                         '主屏幕底部的图标'
    ''' <summary>
    ''' Display slots for the current page, the bottom strip and the dock. During a drag each slot's
    ''' Item is overwritten to show the previewed order, while the source lists keep the real order.
    ''' </summary>
    Dim m_listScreen As List(Of tbIconInfo)
    Dim m_ListMain As List(Of tbIconInfo)
    Dim m_listRect As List(Of tbIconInfo)

    Dim m_iphone As iPhoneIcon                        '布局数据，页和应用和页夹文件夹内应用的位置信息'
    ''' <summary>
    ''' Slot the drag started from. Its Index, PageIndex and IconIndex locate the original icon.
    ''' </summary>
    Private m_dragRect As tbIconInfo
    ''' <summary>
    ''' Slot where the gap currently sits. It may be Nothing before the first entry, and the hit
    ''' tests then compare against m_dragRect instead.
    ''' </summary>
    Private m_dragEnterRect As tbIconInfo
    ''' <summary>
    ''' Last slot for which m_timer was restarted, so hovering the same slot again does not restart
    ''' the timer.
    ''' </summary>
    Private m_dragTimerRect As tbIconInfo
    ''' <summary>
    ''' Dock counterparts of m_dragRect and m_dragEnterRect, used by UpdateDockDragEnter and
    ''' UpdateDockLayout.
    ''' </summary>
    Private m_dragDockRect As tbIconInfo
    Private m_dragDockEnterRect As tbIconInfo

    Dim m_Dock As IconList
    ''' <summary>
    ''' Slot whose icon the dragged app would be dropped into, as opposed to reordering. It is
    ''' cleared as soon as a reorder gap is chosen.
    ''' </summary>
    Private m_dragDropRect As tbIconInfo

    Dim m_timer As System.Windows.Forms.Timer

    ''' <summary>
    ''' Set when an icon from a page is previewed inside the bottom strip.
    ''' </summary>
    Dim m_mainChanged As Boolean

    '正在拖动图标'
    Dim m_Draging As Boolean

    ''' <summary>
    ''' 卸载应用程序事件
    ''' </summary>
    Public Event Uninstall As EventHandler(Of UninstallEventArgs)

    ''' <summary>
    ''' Becomes True on the first layout preview. Until then the hit tests ignore the origin slot,
    ''' so the drag does not react to its own starting place.
    ''' </summary>
    Dim m_sortIconState As Boolean

    Dim m_lastUpdate As DateTime
#End Region

#Region "内部方法"

#Region "更新拖动图标效果"
    ''' <summary>
    ''' 更新拖动时图标布局
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub UpdateLayout()
        ' Each branch rebuilds slot items as if the dragged icon were removed at m_dragRect.Index
        ' and a blank inserted at m_dragEnterRect.Index. For example, page A B C D E dragged from
        ' 1 to 3 shows A C D _ E, and dragged from 3 to 1 shows A _ B C E.
        m_sortIconState = True

        If m_dragEnterRect.IsMain Then
            '主屏幕'
            For i As Integer = 0 To m_ListMain.Count - 1
                ' Slots at the gap or beyond the strip's icon count are blanked.
                If i = m_dragEnterRect.Index OrElse i >= _MainPage.ListIcons.Count Then
                    m_ListMain(i).Item = Nothing
                ElseIf m_dragEnterRect.Index < m_dragRect.Index Then
                    If i < m_dragEnterRect.Index Then
                        m_ListMain(i).Item = _MainPage.ListIcons(i)
                    ElseIf i <= m_dragRect.Index Then
                        m_ListMain(i).Item = _MainPage.ListIcons(i - 1)
                    Else
                        m_ListMain(i).Item = _MainPage.ListIcons(i)
                    End If
                ElseIf i < m_dragRect.Index Then
                    m_ListMain(i).Item = _MainPage.ListIcons(i)
                ElseIf i <= m_dragEnterRect.Index Then
                    ' Shifting left reads the next icon, so the index is checked first.
                    If i + 1 < _MainPage.ListIcons.Count Then
                        m_ListMain(i).Item = _MainPage.ListIcons(i + 1)
                    End If
                Else
                    m_ListMain(i).Item = _MainPage.ListIcons(i)
                End If
            Next
        ElseIf m_dragRect.PageIndex = _PageMain.Index Then
            '在同一页内拖动'
            For i As Integer = 0 To m_listScreen.Count - 1
                If i = m_dragEnterRect.Index OrElse i >= _PageMain.ListIcons.Count Then
                    m_listScreen(i).Item = Nothing
                ElseIf m_dragEnterRect.Index < m_dragRect.Index Then
                    If i < m_dragEnterRect.Index Then
                        m_listScreen(i).Item = _PageMain.ListIcons(i)
                    ElseIf i <= m_dragRect.Index Then
                        m_listScreen(i).Item = _PageMain.ListIcons(i - 1)
                    Else
                        m_listScreen(i).Item = _PageMain.ListIcons(i)
                    End If
                ElseIf i < m_dragRect.Index Then
                    m_listScreen(i).Item = _PageMain.ListIcons(i)
                ElseIf i <= m_dragEnterRect.Index Then
                    ' On a page, a slot with no following icon to shift in is blanked.
                    If i + 1 >= _PageMain.ListIcons.Count Then
                        m_listScreen(i).Item = Nothing
                    Else
                        m_listScreen(i).Item = _PageMain.ListIcons(i + 1)
                    End If
                Else
                    m_listScreen(i).Item = _PageMain.ListIcons(i)
                End If
            Next
        Else
            '从其他页拖入'
            Dim count As Integer = _PageMain.ListIcons.Count
            If count > m_listScreen.Count - 1 Then
                count = m_listScreen.Count - 1
            End If

            For i As Integer = 0 To count
                If i < m_dragEnterRect.Index Then
                    m_listScreen(i).Item = _PageMain.ListIcons(i)
                ElseIf i = m_dragEnterRect.Index Then
                    m_listScreen(i).Item = Nothing
                Else
                    m_listScreen(i).Item = _PageMain.ListIcons(i - 1)
                End If
            Next
        End If

        ' Records when the last preview was built.
        m_lastUpdate = DateTime.Now
        Invalidate()
    End Sub

    ''' <summary>
    ''' 更新主屏幕底部图标
    ''' </summary>
    ''' <param name="right"></param>
    ''' <remarks></remarks>
    Private Sub UpdateLayoutMain(Optional right As Boolean = False)
        ' index becomes the new m_dragEnterRect. It starts at the entered slot and may move one to
        ' the right when the pointer came in past a slot's right side.
        Dim index As Integer = m_dragEnterRect.Index

        If m_dragRect.IsMain Then
            '在主屏幕内拖动'
            Dim count As Integer = m_ListMain.Count
            ' When reordering within the strip, Calc receives the current icon count with -1 for
            ' the other arguments. The slot count taken before the call is compared afterwards to
            ' see whether slots were added.
            Calc(_MainPage.ListIcons.Count, -1, -1, -1)

            ' Passing the right edge of the last slot, when Calc left more slots than before,
            ' moves the gap into the new slot at the old count.
            If right AndAlso count - 1 = m_dragEnterRect.Index Then
                If count < m_ListMain.Count Then
                    index = count
                End If
            End If

            ' Same gap rule as UpdateLayout, but slots are matched by their own Index rather than
            ' by loop position.
            For i As Integer = 0 To m_ListMain.Count - 1
                Dim rect As tbIconInfo = m_ListMain(i)
                If rect.Index = m_dragEnterRect.Index Then
                    rect.Item = Nothing
                ElseIf m_dragRect.Index > m_dragEnterRect.Index Then
                    If i < m_dragEnterRect.Index Then
                        rect.Item = _MainPage.ListIcons(i)
                    ElseIf i <= m_dragRect.Index Then
                        rect.Item = _MainPage.ListIcons(i - 1)
                    Else
                        rect.Item = _MainPage.ListIcons(i)
                    End If
                ElseIf i < m_dragRect.Index Then
                    rect.Item = _MainPage.ListIcons(i)
                ElseIf i <= m_dragEnterRect.Index Then
                    rect.Item = _MainPage.ListIcons(i + 1)
                Else
                    rect.Item = _MainPage.ListIcons(i)
                End If
            Next
        ElseIf m_ListMain.Count < _info.IconMainCount Then
            '拖入主屏幕'
            If right Then
                index = index + 1
            End If
            Calc(_MainPage.ListIcons.Count + 1, -1, index, index)
            m_mainChanged = True
        End If

        ' Clamps index to the last slot so the assignment below stays in range.
        If index >= m_ListMain.Count Then
            If m_ListMain.Count > 0 Then
                index = m_ListMain.Count - 1
            End If
        End If

        m_dragEnterRect = m_ListMain(index)
        Invalidate()
    End Sub
#End Region

#Region "更新拖动到停靠容器的图标"
    Private Sub UpdateDockLayout()
        ' Applies the same gap-preview rule as UpdateLayout to the dock items. Slots at the gap or
        ' past the item count are blanked and deselected.
        m_sortIconState = True
        Dim dropItem As IconBase = m_dragDropRect.Item
        ' The origin slot loses its selection highlight because its item is shown elsewhere.
        m_dragDockRect.Selected = False

        For i As Integer = 0 To m_listRect.Count - 1
            If i <> m_dragDockEnterRect.Index AndAlso i < m_Dock.Items.Count Then
                If m_dragDockEnterRect.Index < m_dragDockRect.Index Then
                    If i < m_dragDockEnterRect.Index Then
                        m_listRect(i).Item = m_Dock.Items(i)
                    ElseIf i <= m_dragDockRect.Index Then
                        m_listRect(i).Item = m_Dock.Items(i - 1)
                    Else
                        m_listRect(i).Item = m_Dock.Items(i)
                    End If
                ElseIf i < m_dragDockRect.Index Then
                    m_listRect(i).Item = m_Dock.Items(i)
                ElseIf i <= m_dragDockEnterRect.Index Then
                    If i + 1 >= m_Dock.Items.Count Then
                        m_listRect(i).Item = Nothing
                    Else
                        m_listRect(i).Item = m_Dock.Items(i + 1)
                    End If
                Else
                    m_listRect(i).Item = m_Dock.Items(i)
                End If
            Else
                m_listRect(i).Item = Nothing
                m_listRect(i).Selected = False
            End If
        Next

        ' Refresh repaints at once instead of queuing a paint the way Invalidate does.
        Refresh()
    End Sub
#End Region

    ''' <summary>
    ''' 长按删除图标
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function UninstallDragIcon() As Boolean
        '主屏幕上'
        If m_dragRect.IsMain Then
            ' Guards against an origin index past the strip's icon count.
            If _MainPage Is Nothing OrElse _MainPage.ListIcons.Count <= m_dragRect.Index Then
                Return False
            End If

            Dim dragingIcon As IconBase = _MainPage.ListIcons(m_dragRect.Index)
            ' Only IconItem entries with ApplicationType.User can be removed. Folders and other
            ' app types return False and leave the drag as it was.
            If Not TypeOf dragingIcon Is IconItem Then
                Return False
            End If

            Dim ai As IconItem = DirectCast(dragingIcon, IconItem)
            If ai.AppType <> ApplicationType.User Then
                Return False
            End If

            Dim args As New UninstallEventArgs(ai.BundleIdentifier, ai.DisplayName)
            ' The drag flag is cleared before raising the event and stays cleared even if a
            ' handler cancels.
            m_Draging = False
            RaiseEvent Uninstall(Me, args)
            ' A handler that sets Cancel vetoes the removal, and no list is changed.
            If args.Cancel Then
                Return False
            End If

            ' The strip path re-runs Calc with a zero count and repaints synchronously; the page
            ' path below only invalidates.
            _MainPage.ListIcons.Remove(ai)
            Calc(0, -1, -1, -1)
            dragWork(False)
            Refresh()
            Return True
        End If

        ' Page path: same checks against the current page's icons.
        If _PageMain Is Nothing OrElse _PageMain.ListIcons.Count <= m_dragRect.Index Then
            Return False
        End If

        Dim dragIcon As IconBase = _PageMain.ListIcons(m_dragRect.Index)
        If Not TypeOf dragIcon Is IconItem Then
            Return False
        End If

        Dim appa As IconItem = DirectCast(dragIcon, IconItem)
        If appa.AppType <> ApplicationType.User Then
            Return False
        End If

        Dim setting As New UninstallEventArgs(appa.BundleIdentifier, appa.DisplayName)
        m_Draging = False
        RaiseEvent Uninstall(Me, setting)
        If setting.Cancel Then
            Return False
        End If

        _PageMain.ListIcons.Remove(appa)
        dragWork(False)
        Invalidate()
        Return True
    End Function

#Region "拖动委托事件实现"
    ''' <summary>
    ''' DragEnter事件
    ''' </summary>
    ''' <param name="listRect"></param>
    ''' <param name="pt"></param>
    ''' <param name="found"></param>
    ''' <param name="Item"></param>
    ''' <remarks></remarks>
    Private Sub UpdateNewDragEnter(listRect As List(Of tbIconInfo), pt As Point, ByRef found As Boolean, Item As IconBase)
        ' found is ByRef so several slot lists can be scanned in turn. Once one list claims the
        ' point, later lists only reset their DropEnter flags.
        Dim lastIndex As Integer = 0
        Dim pageMainIns As IconPage = _PageMain

        ' A list whose first slot IsMain is the bottom strip, so icons are read from _MainPage
        ' instead of the current page.
        If (listRect.Count > 0) AndAlso (listRect(0).IsMain) Then
            pageMainIns = _MainPage
        End If

        For Each iconRect As tbIconInfo In listRect
            ' Every flag is cleared on each call, even after a hit, so only the slot hit this time
            ' stays highlighted.
            iconRect.DropEnter = False

            If found = True Then
                Continue For
            End If

            ' The test is False only for a strip slot when the strip has fewer slots than
            ' ColumnCount, the point is inside _screenRect vertically, and it lies left of the
            ' first slot or right of the last. That case skips to the move logic, so dragging past
            ' either end of a short strip inserts there.
            If (Not iconRect.IsMain) OrElse listRect.Count >= _info.ColumnCount OrElse pt.Y <= _screenRect.Top OrElse pt.Y >= _screenRect.Bottom OrElse ((iconRect.Index <> 0 OrElse pt.X >= listRect(0).Rectangle.Left) AndAlso (iconRect.Index <> listRect.Count - 1 OrElse pt.X <= listRect(listRect.Count - 1).Rectangle.Right)) Then
                '区分在哪个区域移动'
                If Not iconRect.Rectangle.Contains(pt) Then
                    Continue For
                End If

                found = True
                ' Empty slot: on the strip it only matters when the strip has a single slot, and
                ' the gap then goes to slot 0.
                If (iconRect.Item Is Nothing) Then
                    If iconRect.IsMain Then
                        If listRect.Count <> 1 Then
                            Continue For
                        End If
                        r_SetEnterFirstMain()
                        Continue For
                    End If

                    ' An empty page slot past the last icon sends the gap to the append position.
                    ' That is the last icon's slot within the same page, where the count is
                    ' unchanged, or the slot at Count when coming from another page, where the
                    ' page grows by one.
                    If (iconRect.Index >= pageMainIns.ListIcons.Count) Then
                        If m_dragRect.PageIndex = pageMainIns.Index Then
                            m_dragEnterRect = m_listScreen(pageMainIns.ListIcons.Count - 1)
                        Else
                            m_dragEnterRect = m_listScreen(pageMainIns.ListIcons.Count)
                        End If

                        UpdateLayout()
                    End If

                    Continue For
                End If

                ' Before the first preview, hovering the origin slot does nothing.
                If m_sortIconState = False AndAlso iconRect Is m_dragRect Then
                    Continue For
                End If

                ' A pointer over the icon image means dropping into that icon rather than
                ' reordering.
                If (iconRect.RectIcon.Contains(pt)) Then
                    ' On the strip, apps are not merge targets; only non-app entries there can
                    ' accept a drop.
                    If iconRect.IsMain AndAlso iconRect.Item IsNot Nothing AndAlso TypeOf (iconRect.Item) Is IconItem Then
                        Continue For
                    End If

                    ' On pages after the first, slots beyond the icon count of the drag's own page
                    ' are not merge targets.
                    If pageMainIns.Index > 0 AndAlso (iconRect.Index >= pageMainIns.ListIcons.Count) AndAlso (m_dragRect.PageIndex = pageMainIns.Index) Then
                        Continue For
                    End If

                    ' With no item passed in, the dragged icon is looked up in m_iphone from the
                    ' origin's PageIndex and IconIndex. Only apps (IconItem) can be dropped into
                    ' another icon.
                    If (Item Is Nothing) Then
                        Dim page As IconPage = m_iphone.ListPages(m_dragRect.PageIndex)
                        Item = page.ListIcons(m_dragRect.IconIndex)
                    End If

                    If Not TypeOf (Item) Is IconItem Then
                        Continue For
                    End If

                    Dim target As IconBase = iconRect.Item
                    ' An empty preview slot falls back to the real list at the same index.
                    If (target Is Nothing) Then
                        If (iconRect.IsMain) Then
                            target = _MainPage.ListIcons(iconRect.Index)
                        Else
                            target = pageMainIns.ListIcons(iconRect.Index)
                        End If
                    End If

                    '判断应用程序能否放入到文件夹里'
                    If TypeOf target Is IconItem OrElse (DirectCast(target, IconList).Items.Count < _info.IconListCount AndAlso DirectCast(target, IconList).ListType <> iListType.Newsstand) Then
                        ' Reached when the target is an app, or a folder with fewer than
                        ' IconListCount items that is not a Newsstand list.
                        iconRect.DropEnter = True
                        m_dragDropRect = iconRect
                        Invalidate()
                        Tracer("")
                    End If
                    ' A hit on the icon image never reaches the move logic.
                    Continue For
                End If
            End If

            '移动'
            Tracer("")
            ' Reordering is allowed for page slots, for drags that began in the strip, or while
            ' the strip holds fewer than IconMainCount icons. A page icon over a full strip opens
            ' no gap.
            If (Not iconRect.IsMain) OrElse m_dragRect.IsMain OrElse _MainPage.ListIcons.Count <> _info.IconMainCount Then
                ' Left of the icon image, the gap goes before this slot; nothing happens if the
                ' previous slot is empty.
                If pt.X < iconRect.RectIcon.Left Then
                    If m_dragEnterRect Is iconRect Then
                        Continue For
                    Else
                        If iconRect.Index > 0 AndAlso listRect(iconRect.Index - 1).Item Is Nothing Then
                            Continue For
                        End If
                    End If

                    If (m_dragEnterRect IsNot iconRect) Then
                        If m_dragEnterRect IsNot Nothing Then
                            ' If the gap is already just left of this slot, for example gap at 2
                            ' and slot 3, inserting before slot 3 is the same position. Without an
                            ' entered slot, the origin index is compared instead.
                            If m_dragEnterRect.Index + 1 = iconRect.Index Then
                                Continue For
                            End If
                        Else
                            If m_dragRect.Index + 1 = iconRect.Index Then
                                Continue For
                            End If
                        End If

                        ' Records whether a merge highlight was showing, since removing it needs a
                        ' repaint.
                        Dim hadDropTarget = m_dragDropRect IsNot Nothing

                        m_dragDropRect = Nothing
                        m_dragEnterRect = iconRect
                        ' Strip slots are laid out immediately. Page slots only restart m_timer,
                        ' and no page layout update runs in this method.
                        If (iconRect.IsMain) Then
                            UpdateLayoutMain(False)
                            Return
                        End If
                        ' The timer restarts only when the hovered slot changes.
                        If (m_dragTimerRect IsNot iconRect) Then
                            m_dragTimerRect = iconRect

                            If (m_timer.Enabled) Then
                                m_timer.Stop()
                            End If

                            m_timer.Start()
                        End If

                        If (hadDropTarget) Then
                            Invalidate()
                        End If
                        Return
                    End If
                ElseIf (pt.X > iconRect.RectIcon.Right) AndAlso (m_dragEnterRect IsNot iconRect) Then
                    If m_dragEnterRect IsNot Nothing Then
                        If (m_dragEnterRect.Index - 1 = iconRect.Index) Then
                            Continue For
                        End If
                    Else
                        If (m_dragRect.Index - 1 = iconRect.Index) Then
                            Continue For
                        End If
                    End If

                    Dim hadDropTarget = m_dragDropRect IsNot Nothing
                    m_dragDropRect = Nothing
                    m_dragEnterRect = iconRect

                    If (iconRect.IsMain) Then
                        UpdateLayoutMain(True)
                        Return
                    End If
                    If (m_dragTimerRect IsNot iconRect) Then
                        m_dragTimerRect = iconRect

                        If (m_timer.Enabled) Then
                            m_timer.Stop()
                        End If

                        m_timer.Start()
                    End If

                    If (hadDropTarget) Then
                        Invalidate()
                    End If
                    Return
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Puts the gap in strip slot 0 and previews it. m_ListMain must have at least one slot.
    ''' </summary>
    Private Sub r_SetEnterFirstMain()
        m_dragEnterRect = m_ListMain(0)
        UpdateLayout()
    End Sub

    ''' <summary>
    ''' 进入docker行为处理事件
    ''' </summary>
    ''' <param name="listRect">图标集合</param>
    ''' <param name="pt">当前鼠标位置</param>
    ''' <remarks></remarks>
    Private Sub UpdateDockDragEnter(listRect As List(Of tbIconInfo), pt As Point)
        ' Dock hit test with the same left and right gap rules as UpdateNewDragEnter, but with no
        ' merging and no timer. Every change calls UpdateDockLayout directly.
        Dim found As Boolean
        Dim itemIndex As Integer = 0
        found = False

        For Each item As tbIconInfo In listRect
            item.DropEnter = False

            If found = True Then
                Continue For
            End If

            '区分在哪个区域移动'
            If (item.Rectangle.Contains(pt)) Then
                found = True

                If (item.Item Is Nothing) Then
                    ' An empty slot past the last item sends the gap to the last item's slot,
                    ' taken from m_listRect rather than the listRect argument.
                    If item.Index >= m_Dock.Items.Count Then
                        m_dragDockEnterRect = m_listRect.Item(m_Dock.Items.Count - 1)

                        UpdateDockLayout()
                    End If
                Else
                    ' Before the first preview, the origin slot is ignored, and hovering any icon
                    ' image does nothing.
                    If m_sortIconState = False AndAlso item Is m_dragDockRect Then
                        Continue For
                    End If

                    If (item.RectIcon.Contains(pt)) Then
                        Continue For
                    End If

                    '移动'
                    If (pt.X < item.RectIcon.Left) Then
                        If (m_dragDockEnterRect IsNot item) Then
                            If m_dragDockEnterRect IsNot Nothing Then
                                ' The gap is already immediately before this slot, or the origin
                                ' is when nothing has been entered yet, so the position would not
                                ' change.
                                If m_dragDockEnterRect.Index + 1 = item.Index Then
                                    Continue For
                                End If
                            Else
                                If (m_dragDockRect.Index + 1 = item.Index) Then
                                    Continue For
                                End If
                            End If
                            m_dragDockEnterRect = listRect(item.Index)

                            UpdateDockLayout()
                        End If
                    ElseIf (pt.X > item.RectIcon.Right) AndAlso (m_dragDockEnterRect IsNot item) Then
                        If m_dragDockEnterRect IsNot Nothing Then
                            If m_dragDockEnterRect.Index - 1 = item.Index Then
                                Continue For
                            End If
                        Else
                            If m_dragDockRect.Index - 1 = item.Index Then
                                Continue For
                            End If
                        End If
                        m_dragDockEnterRect = listRect(item.Index)
                        If (m_dragDockEnterRect.Index >= m_Dock.Items.Count) Then
                            m_dragDockEnterRect = listRect(item.Index)
                        End If
                        UpdateDockLayout()
                    End If
                End If
            End If
        Next
    End Sub
#End Region

#End Region

End Class
End Namespace
