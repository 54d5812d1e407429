' Handles mouse presses and releases on a view of icon pages, and on release either finishes an
' icon drag or cancels it. OnMouseUp works out whether the release cancels the drag. It then sends
' the event to MouseUpInIconList when a folder is open, or to MouseUpInPage otherwise.
' MouseUpInPage picks the drop slot and calls DropIconToPage, which moves the icon between pages,
' pushes overflow onward and adds or removes pages. The handlers share _IconHot (the pressed icon
' and the origin recorded by MouseDownIcon), _IconTmp (the insertion slot) and _PageDetailTemp
' (the page a drag moved onto), so MouseDownIcon must record the origin before a release can drop.
Namespace quameVik
Partial Public Class tbScreenView
    Inherits Control

    ''' <summary>
    ''' Library entry that was pressed; its Index points into _IconList.Items.
    ''' </summary>
    Private IconListDown As tbIconInfo
    ''' <summary>
    ''' Library slot where the pressed entry goes on release; cleared once the move is done.
    ''' </summary>
    Private IconListInsert As tbIconInfo
    ''' <summary>
    ''' Set by OnMouseUp before UpdateDragPosition runs and set again after the release has been
    ''' handled.
    ''' </summary>
    Private IsMouseUpDone As Boolean

#Region "插入到桌面"

    ''' <summary>
    ''' 把按下的图标放到目标位置
    ''' </summary>
    ''' <param name="isCancel"></param>
    ''' <param name="isNewPage"></param>
    ''' <remarks></remarks>
    Private Sub DropIconToPage(ByVal isCancel As Boolean, ByVal isNewPage As Boolean)
        ' Removes the icon at _IconHot's recorded PageIndex/IconIndex from its page and inserts it
        ' at _IconTmp. It then makes that slot the hot icon and adds or drops pages as needed.
        ' When isCancel is set, only the drag state is cleared.
        Dim isAddPage As Boolean
        Dim iconMove As Welmero.Device.IconBase
        Dim pageTarget As Welmero.Device.IconPage
        Dim pageSource As Welmero.Device.IconPage
        Dim pageIndex As Integer
        Dim iconLast As Welmero.Device.IconBase
        Dim pageThis As Welmero.Device.IconPage
        Dim pageNext As Welmero.Device.IconPage

        If Not isCancel Then
            isAddPage = False
            pageSource = _iPhoneIcon.ListPages(_IconHot.PageIndex)
            iconMove = pageSource.ListIcons(_IconHot.IconIndex)
            pageSource.ListIcons.Remove(iconMove)

            pageTarget = _PageDetail
            If _IconTmp.IsMain Then
                pageTarget = PageMain
                ' A slot index past the end appends: with 3 main icons and slot 5, the icon lands
                ' at position 3.
                If PageMain.ListIcons.Count > _IconTmp.Index Then
                    PageMain.ListIcons.Insert(_IconTmp.Index, iconMove)
                Else
                    PageMain.ListIcons.Add(iconMove)
                End If
                If _CurrentMainList.Count <> PageMain.ListIcons.Count Then
                    HitTest(0, -1, -1, -1)
                End If
            Else
                If _PageDetailTemp IsNot Nothing Then
                    pageTarget = _PageDetailTemp
                    _PageDetailTemp = Nothing
                End If
                ' A blank page is needed when the target is empty, unless a different, empty last
                ' page already exists. With 3 pages, an empty target at index 2 adds a page; an
                ' empty target at index 1 with an empty page 2 does not.
                If pageTarget.IsEmpty AndAlso Not (pageTarget.Index <> _iPhoneIcon.ListPages.Count - 1 AndAlso _iPhoneIcon.ListPages(_iPhoneIcon.ListPages.Count - 1).IsEmpty) Then
                    isAddPage = True
                End If

                ' On the shown page the icon takes its slot. On another page it is appended, or
                ' placed before the last slot if the page is full. With 20 slots and 20 icons it
                ' goes to 19, making 21 and triggering the overflow below.
                If pageTarget.Index = PageDetail.Index Then
                    If pageTarget.ListIcons.Count > _IconTmp.Index Then
                        pageTarget.ListIcons.Insert(_IconTmp.Index, iconMove)
                    Else
                        pageTarget.ListIcons.Add(iconMove)
                    End If
                ElseIf pageTarget.ListIcons.Count >= _CurrentDockList.Count Then
                    pageTarget.ListIcons.Insert(_CurrentDockList.Count - 1, iconMove)
                Else
                    pageTarget.ListIcons.Add(iconMove)
                End If

                '超出一页时把最后一个图标移到下一页
                If pageTarget.ListIcons.Count > _CurrentDockList.Count Then
                    ' Each overfull page passes its last icon to the front of the next page,
                    ' creating a page at the end if needed. The cascade stops at the first page
                    ' that fits. With capacity 20 and counts 21, 20, 5, page 1 reaches 21 and
                    ' passes one on, and page 2 ends with 6.
                    pageIndex = pageTarget.Index
                    While pageIndex < _iPhoneIcon.ListPages.Count
                        pageThis = _iPhoneIcon.ListPages(pageIndex)
                        pageNext = Nothing
                        If pageIndex >= _iPhoneIcon.ListPages.Count - 1 Then
                            _iPhoneIcon.AddPage()
                        End If
                        pageNext = _iPhoneIcon.ListPages(pageIndex + 1)
                        ' The next page was empty before it took the icon, so a fresh blank page
                        ' is still wanted.
                        If pageNext.IsEmpty Then
                            isAddPage = True
                        End If
                        iconLast = pageThis.ListIcons(pageThis.ListIcons.Count - 1)
                        pageThis.ListIcons.RemoveAt(pageThis.ListIcons.Count - 1)
                        '最后一个放到下一页的第一位置
                        pageNext.ListIcons.Insert(0, iconLast)
                        If pageNext.ListIcons.Count <= _CurrentDockList.Count Then
                            Exit While
                        End If
                        pageIndex += 1
                    End While
                End If
            End If

            ' The slot becomes the hot icon with IsMouseDown set, so MouseUpInPage then resets its
            ' origin and raises __LongClicked.
            If _IconHot IsNot Nothing Then
                _IconHot.Selected = False
                _IconHot.Item = Nothing
            End If
            _IconHot = _IconTmp
            _IconHot.Selected = True
            _IconHot.IsMouseDown = True
            _IconHot.Item = Nothing
            _IconTmp = Nothing

            If isAddPage Then
                '添加空白页
                IconControl.IconManager.AddPage()
                IconControl.IconManager.UpdatePageNumber()
                Me.Invalidate()
                IconControl.PageView.UpdatePagesPos()
            End If

            '原来的页面空了则删除
            If pageSource.IsEmpty AndAlso pageSource.Index > 0 Then
                ' The source page is removed only if it is empty, is not page 0, and another empty
                ' page exists too.
                Dim emptyCount As Integer = 0
                For Each page As Welmero.Device.IconPage In _IconViewControl.IconManager.ListPages
                    If page.IsEmpty Then
                        emptyCount += 1
                    End If
                Next
                If emptyCount > 1 Then
                    _IconViewControl.IconManager.ListPages.Remove(pageSource)
                    IconControl.IconManager.UpdatePageNumber()
                    If _PageDetail Is pageSource Then
                        pageIndex = pageSource.Index
                        ' If the shown page was removed, the same index is shown, clamped: with 4
                        ' pages, removing index 3 leaves 3 pages and index 2 shown.
                        If pageIndex >= _IconViewControl.IconManager.ListPages.Count Then
                            pageIndex = _IconViewControl.IconManager.ListPages.Count - 1
                        End If
                        _PageDetail = IconControl.IconManager.ListPages(pageIndex)
                    End If
                    Me.Invalidate()
                    RefreshPageTextRect()
                    If pageSource.Index - 1 < IconControl.PageView.SelectIndex Then
                        IconControl.PageView.SelectIndex -= 1
                    End If
                    IconControl.PageView.UpdatePagesPos()
                End If
            End If
        End If

        ' Runs for cancelled drops as well, so the drag state always ends here.
        SetDragState(False)
        _IconViewControl.PageView.Invalidate()
    End Sub

#End Region

#Region "图标库中移动图标"

    ''' <summary>
    ''' Removes the pressed item before inserting, so the target index counts the shortened list.
    ''' Moving item 1 of 5 to slot 4 leaves 4 items; 4 &gt;= 4, so it is appended.
    ''' </summary>
    Private Sub MoveIconInList()
        Dim item As Welmero.Device.IconBase
        item = _IconList.Items(IconListDown.Index)
        _IconList.Items.Remove(item)
        If IconListInsert.Index >= _IconList.Items.Count Then
            _IconList.Items.Add(item)
        Else
            _IconList.Items.Insert(IconListInsert.Index, item)
        End If
        If IconListDown IsNot Nothing Then
            IconListDown.Selected = False
        End If
        ' The insertion slot becomes the pressed entry, keeping the moved icon selected.
        IconListDown = IconListInsert
        IconListDown.Selected = True
        IconListDown.IsMouseDown = True
        IconListInsert = Nothing
        UpdateFolderIconInfo()
    End Sub

#End Region

#Region "鼠标在桌面释放"

    ''' <summary>
    ''' Drops when a slot is pending and either the release cancels or _IconHot still holds a
    ''' recorded origin (IconIndex &gt;= 0); otherwise the slot is discarded.
    ''' </summary>
    Private Sub MouseUpInPage(ByVal e As MouseEventArgs, ByVal isCancel As Boolean)
        Dim isNewPage As Boolean
        Dim index As Integer

        If _IconTmp IsNot Nothing Then
            IsLoadingData = True
            ' IsLoadingData is raised only around the switch to a new page.
            isNewPage = _IconViewControl.PageView.MoveToNewPage(True)
            IsLoadingData = False
            If isCancel OrElse (_IconHot IsNot Nothing AndAlso _IconHot.IconIndex >= 0) Then
                ' On a new page the drop slot is the next free one on _PageDetailTemp, clamped to
                ' the last slot. With 20 slots, 7 icons give slot 7 and 20 icons give slot 19.
                If isNewPage Then
                    index = -1
                    If _PageDetailTemp IsNot Nothing Then
                        index = _PageDetailTemp.ListIcons.Count
                        If index >= _CurrentDockList.Count Then
                            index = _CurrentDockList.Count - 1
                        End If
                    End If
                    If index >= 0 Then
                        _IconTmp = _CurrentDockList(index)
                    End If
                End If
                DropIconToPage(isCancel, isNewPage)
            Else
                _IconTmp = Nothing
            End If
        End If

        If _IconHot IsNot Nothing AndAlso _IconHot.IsMouseDown Then
            ' The origin is cleared to -1, so a later release without a fresh recorded press does
            ' not drop.
            _IconHot.IsMouseDown = False
            _IconHot.PageIndex = -1
            _IconHot.IconIndex = -1
            __LongClicked(Me, e)
        End If
    End Sub

#End Region

#Region "鼠标在图标库释放"

    Private Sub MouseUpInIconList(ByVal e As MouseEventArgs)
        If IconListInsert IsNot Nothing Then
            If IconListDown IsNot Nothing Then
                MoveIconInList()
            Else
                IconListInsert = Nothing
            End If
        ElseIf IconListDown IsNot Nothing Then
            Dim count As Integer = _IconList.Items.Count
            If IconListDown.Index < count Then
                IconListDown.Item = _IconList.Items(IconListDown.Index)
            End If
        End If

        If IconListDown IsNot Nothing AndAlso IconListDown.IsMouseDown Then
            IconListDown.IsMouseDown = False
            __LongClicked(Me, e)
        End If
    End Sub

#End Region

#Region "鼠标事件"

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim isCancel As Boolean
        Dim pageIndex As Integer

        MyBase.OnMouseUp(e)
        _isMouseDown = False
        isCancel = False
        mouseDownPoint = Point.Empty

        ' SetPageStop("") is called only while dropInfo exists; a true result means a drag is
        ' ending.
        If dropInfo IsNot Nothing AndAlso SetPageStop("") Then
            ' The page index is read before UpdateDragPosition, so the check below can tell
            ' whether the drag moved _IconHot to another page.
            pageIndex = _IconHot.PageIndex
            CloseIconTip(Nothing, EventArgs.Empty)
            IsMouseUpDone = True
            UpdateDragPosition(Point.Empty, False)
            ' The drag is cancelled when the icon's origin page is not the shown detail page, or
            ' not the temporary page.
            If pageIndex <> _PageDetail.Index Then
                isCancel = True
            ElseIf _PageDetailTemp IsNot Nothing AndAlso pageIndex <> _PageDetailTemp.Index Then
                isCancel = True
            End If
            ' If UpdateDragPosition moved the hot icon to another page at index 0, the drop is
            ' cancelled and HitTest gets the main icon count.
            If pageIndex <> _IconHot.PageIndex AndAlso _IconHot.IconIndex = 0 Then
                isCancel = True
                HitTest(PageMain.ListIcons.Count, -1, -1, -1)
            End If
        End If

        If _isFolderOpen Then
            MouseUpInIconList(e)
        Else
            MouseUpInPage(e, isCancel)
        End If

        IsMouseUpDone = True
        _IconTmp = Nothing
        If Cursor = Cursors.No Then
            Cursor = Cursors.Default
        End If
        ' The temporary page becomes the shown page only after the drop code above has used both.
        If _PageDetailTemp IsNot Nothing Then
            PageDetail = _PageDetailTemp
            _PageDetailTemp = Nothing
        End If
    End Sub

#End Region

#Region "鼠标落下"

    ''' <summary>
    ''' 选中鼠标底下的图标
    ''' </summary>
    ''' <param name="mPoint"></param>
    ''' <remarks></remarks>
    Private Sub MouseDownIcon(ByVal mPoint As Point)
        ' Searches the dock slots before the main slots; the first slot whose icon or delete
        ' rectangle holds the point wins, and every other slot is deselected.
        Dim iconFind As tbIconInfo

        If _PageDetail Is Nothing Then
            Return
        End If
        If PageMain Is Nothing Then
            Return
        End If

        iconFind = Nothing
        For Each it As tbIconInfo In _CurrentDockList
            If iconFind IsNot Nothing Then
                it.Selected = False
            ElseIf it.RectIcon.Contains(mPoint) OrElse it.RectDelete.Contains(mPoint) Then
                it.Selected = True
                iconFind = it
            Else
                it.Selected = False
            End If
        Next

        For Each it As tbIconInfo In _CurrentMainList
            If iconFind IsNot Nothing Then
                it.Selected = False
            ElseIf it.RectIcon.Contains(mPoint) OrElse it.RectDelete.Contains(mPoint) Then
                it.Selected = True
                iconFind = it
            Else
                it.Selected = False
            End If
        Next

        ' A slot beyond its page's icon count is empty and counts as no hit.
        If iconFind IsNot Nothing Then
            If iconFind.IsMain Then
                If iconFind.Index >= PageMain.ListIcons.Count Then
                    iconFind = Nothing
                End If
            ElseIf iconFind.Index >= _PageDetail.ListIcons.Count Then
                iconFind = Nothing
            End If
        End If

        ' A press on a different icon only selects it. The drag position is recorded only when the
        ' press lands on the icon already held in _IconHot.
        If iconFind IsNot _IconHot Then
            _IconHot = iconFind
            Invalidate()
            If _IconHot IsNot Nothing Then
                _IconHot.IsMouseDown = True
            End If
            Return
        End If

        If _IconHot Is Nothing Then
            Return
        End If
        ' The origin is the page holding the slot plus the slot index; DropIconToPage later reads
        ' both.
        If _IconHot.IsMain Then
            _IconHot.PageIndex = PageMain.Index
        Else
            _IconHot.PageIndex = _PageDetail.Index
        End If
        _IconHot.IconIndex = _IconHot.Index
        _IconHot.IsMouseDown = True
        ' A press on the delete rectangle also calls __IconDrop.
        If _IconHot.RectDelete.Contains(mPoint) AndAlso __IconDrop() Then
            Return
        End If
    End Sub

#End Region

End Class
End Namespace
