' Handles pressing and releasing icons in the screen view: SelectIcon hit-tests page and dock
' slots to choose the drag source, and OnMouseUp settles the drag. On release, OnMouseUp decides
' whether the move is cancelled, then routes to MouseUpInFolder when a folder is open or to
' MouseUpOnPage otherwise. MouseUpOnPage may retarget the drop onto a pending page before
' DropIconOnPage moves the icon, pushes overflow onto later pages, and adds or removes pages;
' MouseUpInFolder reorders through MoveIconInFolder. Drag state lives in shared fields (source and
' target slots, pending page, folder source and target), and every mouse-up clears the drop target
' and promotes any pending page to PageDetail.
Imports Welmero.Device

Namespace Welmero.AppUnion
    Partial Public Class tbScreenView
        Inherits Control

        Private mIconControl As tbIconControl
        Private mDockPage As IconPage
        ''' <summary>
        ''' Page reached during a drag that replaces the shown page as drop target; DropIconOnPage
        ''' clears it when it uses it, otherwise OnMouseUp makes it PageDetail and clears it.
        ''' </summary>
        Private mPendingPage As IconPage
        Private mIconLayout As Welmero.Device.iPhoneIcon
        ''' <summary>
        ''' Slot being dragged; its PageIndex and IconIndex are set only by a second press on an
        ''' already selected slot and are reset to -1 after the mouse-up cleanup.
        ''' </summary>
        Private mDragSource As tbIconInfo
        ''' <summary>
        ''' Slot under the drop; OnMouseUp clears it after every release.
        ''' </summary>
        Private mDropTarget As tbIconInfo
        Private mFolderSource As tbIconInfo
        Private mFolderTarget As tbIconInfo
        Private mOpenFolder As IconList
        ''' <summary>
        ''' True only while MouseUpOnPage waits on PageView.MoveToNewPage.
        ''' </summary>
        Private mIsMovingToNewPage As Boolean
        Private mMouseUpDone As Boolean
        Private mIsMouseDown As Boolean
        ''' <summary>
        ''' Reset to Point.Empty on every mouse-up.
        ''' </summary>
        Private mMouseDownPoint As Point

        ''' <summary>
        ''' When cancel is False, moves the icon at the source slot (mDragSource) to the drop slot
        ''' (mDropTarget), either in the dock or on a page. It then settles overflow, adds or removes
        ''' pages, and fixes page numbers.
        ''' </summary>
        Private Sub DropIconOnPage(ByVal cancel As Boolean, ByVal movedToNewPage As Boolean)
            Dim needNewPage As Boolean
            Dim icon As IconBase
            Dim targetPage As IconPage
            Dim oldPage As IconPage
            Dim pageIndex As Integer
            Dim lastIcon As IconBase
            Dim curPage As IconPage
            Dim nextPage As IconPage
            Dim selectIndex As Integer

            If Not cancel Then
                needNewPage = False
                ' PageIndex and IconIndex come from SelectIcon; for a dock slot PageIndex is the
                ' dock page's Index, so the lookup also goes through mIconLayout.ListPages.
                oldPage = Me.mIconLayout.ListPages(Me.mDragSource.PageIndex)
                icon = oldPage.ListIcons(Me.mDragSource.IconIndex)
                ' The icon leaves its old page before insertion, so for a move within one page the
                ' target index refers to the shortened list.
                oldPage.ListIcons.Remove(icon)

                ' Without a dock target or pending page, the drop lands on the page now shown.
                targetPage = Me.mShownPage
                If Me.mDropTarget.IsMain Then
                    targetPage = Me.mDockPage
                    ' A dock slot index past the last icon appends instead of inserting.
                    If Me.mDockPage.ListIcons.Count > Me.mDropTarget.Index Then
                        Me.mDockPage.ListIcons.Insert(Me.mDropTarget.Index, icon)
                    Else
                        Me.mDockPage.ListIcons.Add(icon)
                    End If
                    If Me.mDockSlots.Count <> Me.mDockPage.ListIcons.Count Then
                        Me.OnSureLineIcon(0, -1, -1, -1)
                    End If
                Else
                    ' A pending page is used once and then cleared here.
                    If Me.mPendingPage IsNot Nothing Then
                        targetPage = Me.mPendingPage
                        Me.mPendingPage = Nothing
                    End If

                    ' Dropping fills an empty target page, so a new page is flagged when that page
                    ' is the last one, or when the last page already holds icons.
                    If targetPage.IsEmpty Then
                        If targetPage.Index = Me.mIconLayout.ListPages.Count - 1 OrElse Not Me.mIconLayout.ListPages(Me.mIconLayout.ListPages.Count - 1).IsEmpty Then
                            needNewPage = True
                        End If
                    End If

                    ' Only the page on display inserts at the exact drop slot; on another page a
                    ' full list gets the icon at the last slot position (index 23 with 24 slots),
                    ' and the overflow step below then pushes the old last icon on.
                    If targetPage.Index = Me.PageDetail.Index Then
                        If targetPage.ListIcons.Count > Me.mDropTarget.Index Then
                            targetPage.ListIcons.Insert(Me.mDropTarget.Index, icon)
                        Else
                            targetPage.ListIcons.Add(icon)
                        End If
                    ElseIf targetPage.ListIcons.Count >= Me.mPageSlots.Count Then
                        targetPage.ListIcons.Insert(Me.mPageSlots.Count - 1, icon)
                    Else
                        targetPage.ListIcons.Add(icon)
                    End If

                    ' Pages hold at most mPageSlots.Count icons. An overfull page passes its last
                    ' icon to the front of the next page, repeating until a page fits. With 24
                    ' slots, a drop onto a full page of 24 gives 25, so one icon moves on; a full
                    ' next page then overflows in turn.
                    If targetPage.ListIcons.Count > Me.mPageSlots.Count Then
                        pageIndex = targetPage.Index
                        Do While pageIndex < Me.mIconLayout.ListPages.Count
                            curPage = Me.mIconLayout.ListPages(pageIndex)
                            nextPage = Nothing
                            ' When the overfull page is the last, a page is added first so there
                            ' is always a next page to take the spilled icon.
                            If pageIndex >= Me.mIconLayout.ListPages.Count - 1 Then
                                Me.mIconLayout.AddPage()
                            End If
                            nextPage = Me.mIconLayout.ListPages(pageIndex + 1)
                            ' Spilling into an empty page fills it, so another new page is
                            ' flagged.
                            If nextPage.IsEmpty Then
                                needNewPage = True
                            End If
                            ' Each page is at most one icon over, so moving just its last icon
                            ' brings it back to the limit.
                            lastIcon = curPage.ListIcons(curPage.ListIcons.Count - 1)
                            curPage.ListIcons.RemoveAt(curPage.ListIcons.Count - 1)
                            nextPage.ListIcons.Insert(0, lastIcon)
                            If nextPage.ListIcons.Count <= Me.mPageSlots.Count Then
                                Exit Do
                            End If
                            pageIndex = pageIndex + 1
                        Loop
                    End If
                End If

                ' The drop slot becomes the selected source with IsMouseDown kept True, so the
                ' mouse-up cleanup in MouseUpOnPage resets it.
                If Me.mDragSource IsNot Nothing Then
                    Me.mDragSource.Selected = False
                    Me.mDragSource.Item = Nothing
                End If
                Me.mDragSource = Me.mDropTarget
                Me.mDragSource.Selected = True
                Me.mDragSource.IsMouseDown = True
                Me.mDragSource.Item = Nothing
                Me.mDropTarget = Nothing

                If needNewPage Then
                    Me.IconControl.IconManager.AddPage()
                    Me.IconControl.IconManager.UpdatePageNumber()
                    Me.Prt33oMRF()
                    Me.IconControl.PageView.UpdatePagesPos()
                End If

                ' The first page is never removed, and an emptied page is removed only while
                ' another empty page remains, so one empty page always survives.
                If oldPage.IsEmpty AndAlso oldPage.Index > 0 Then
                    Dim count As Integer = 0
                    For Each page As IconPage In Me.mIconControl.IconManager.ListPages
                        If page.IsEmpty Then
                            count = count + 1
                        End If
                    Next
                    If count > 1 Then
                        Me.mIconControl.IconManager.ListPages.Remove(oldPage)
                        Me.IconControl.IconManager.UpdatePageNumber()
                        If Me.mShownPage Is oldPage Then
                            ' Uses the removed page's Index and clamps it to the new end: with 5
                            ' pages, removing index 4 shows index 3.
                            selectIndex = oldPage.Index
                            If selectIndex >= Me.mIconControl.IconManager.ListPages.Count Then
                                selectIndex = Me.mIconControl.IconManager.ListPages.Count - 1
                            End If
                            Me.mShownPage = Me.IconControl.IconManager.ListPages(selectIndex)
                        End If
                        Me.Invalidate()
                        Me.OnSurePageRounds()
                        ' Selections at or after the removed page shift down: removing index 2
                        ' turns a selection of 2 into 1 and 3 into 2, while 1 stays.
                        If oldPage.Index - 1 < Me.IconControl.PageView.SelectIndex Then
                            Me.IconControl.PageView.SelectIndex -= 1
                        End If
                        Me.IconControl.PageView.UpdatePagesPos()
                    End If
                End If
            End If

            ' Runs even when the drop is cancelled, so the view is refreshed either way.
            Me.WHGhgiCE0(False)
            Me.mIconControl.PageView.Invalidate()
        End Sub

        ''' <summary>
        ''' Moves an item within mOpenFolder. The item is removed before reinsertion, so a target
        ''' index at or beyond the shortened list appends it.
        ''' </summary>
        Private Sub MoveIconInFolder()
            Dim item As IconBase
            item = Me.mOpenFolder.Items(Me.mFolderSource.Index)
            Me.mOpenFolder.Items.Remove(CType(item, IconItem))
            ' With 5 items, moving index 1 to index 4 leaves 4 items after removal, so the item is
            ' appended at the end.
            If Me.mFolderTarget.Index < Me.mOpenFolder.Items.Count Then
                Me.mOpenFolder.Items.Insert(Me.mFolderTarget.Index, CType(item, IconItem))
            Else
                Me.mOpenFolder.Items.Add(CType(item, IconItem))
            End If
            ' The target slot becomes the selected source with IsMouseDown True, so
            ' MouseUpInFolder's cleanup resets it afterwards.
            If Me.mFolderSource IsNot Nothing Then
                Me.mFolderSource.Selected = False
            End If
            Me.mFolderSource = Me.mFolderTarget
            Me.mFolderSource.Selected = True
            Me.mFolderSource.IsMouseDown = True
            Me.mFolderTarget = Nothing
            Me.RefreshListItems()
        End Sub

        Private Sub MouseUpOnPage(ByVal e As MouseEventArgs, ByVal cancel As Boolean)
            Dim moved As Boolean
            Dim index As Integer
            ' Nothing is dropped without a drop target; only the mouse-down cleanup below runs.
            If Me.mDropTarget IsNot Nothing Then
                Me.mIsMovingToNewPage = True
                moved = Me.mIconControl.PageView.MoveToNewPage(True)
                Me.mIsMovingToNewPage = False
                ' The drop goes ahead when cancelled (DropIconOnPage then just refreshes) or when
                ' SelectIcon recorded a source index; a source still at -1 drops the target
                ' instead.
                If cancel OrElse (Me.mDragSource IsNot Nothing AndAlso Me.mDragSource.IconIndex >= 0) Then
                    ' After a page change the target becomes the slot just past the pending page's
                    ' icons, clamped to the last slot: 10 icons of 24 gives slot 10, a full page
                    ' gives 23. With no pending page the target stays as it was.
                    If moved Then
                        index = -1
                        If Me.mPendingPage IsNot Nothing Then
                            index = Me.mPendingPage.ListIcons.Count
                            If index >= Me.mPageSlots.Count Then
                                index = Me.mPageSlots.Count - 1
                            End If
                        End If
                        If index >= 0 Then
                            Me.mDropTarget = Me.mPageSlots(index)
                        End If
                    End If
                    Me.DropIconOnPage(cancel, moved)
                Else
                    Me.mDropTarget = Nothing
                End If
            End If
            ' After a drop, mDragSource is the former target, still marked pressed, so its indices
            ' are reset to -1 here; the check at the start of this method relies on that.
            If Me.mDragSource IsNot Nothing AndAlso Me.mDragSource.IsMouseDown Then
                Me.mDragSource.IsMouseDown = False
                Me.mDragSource.PageIndex = -1
                Me.mDragSource.IconIndex = -1
                HU9qSlKeecUjHOq2Vpnn(Me, Me, e)
            End If
        End Sub

        Private Sub MouseUpInFolder(ByVal e As MouseEventArgs)
            Dim count As Integer
            If Me.mFolderTarget IsNot Nothing Then
                ' A folder target with no source is discarded without moving anything.
                If Me.mFolderSource Is Nothing Then
                    Me.mFolderTarget = Nothing
                Else
                    Me.MoveIconInFolder()
                End If
            ElseIf Me.mFolderSource IsNot Nothing Then
                ' With no target, the source slot gets its Item back from the folder list, but
                ' only while its index is still in range.
                count = Me.mOpenFolder.Items.Count
                If Me.mFolderSource.Index < count Then
                    Me.mFolderSource.Item = Me.mOpenFolder.Items(Me.mFolderSource.Index)
                End If
            End If
            If Me.mFolderSource IsNot Nothing AndAlso Me.mFolderSource.IsMouseDown Then
                Me.mFolderSource.IsMouseDown = False
                HU9qSlKeecUjHOq2Vpnn(Me, Me, e)
            End If
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            Dim cancel As Boolean
            Dim pageIndex As Integer
            ' Base handling runs first; the press state and its point are then reset whether or
            ' not a drag was under way.
            MyBase.OnMouseUp(e)
            Me.mIsMouseDown = False
            cancel = False
            Me.mMouseDownPoint = Point.Empty
            If Me.mFolderSlot IsNot Nothing AndAlso CBool(Me.MoveState("")) Then
                ' The source page is read before the following calls so a page change they cause
                ' can be detected at the check below.
                pageIndex = Me.mDragSource.PageIndex
                Me.q7urTZVUQ(Nothing, EventArgs.Empty)
                Me.mMouseUpDone = True
                Me.SetIconPoint(Point.Empty, False)
                ' The move is cancelled when the drag began on a page other than the shown page,
                ' or other than a pending page.
                If pageIndex <> Me.mShownPage.Index Then
                    cancel = True
                ElseIf Me.mPendingPage IsNot Nothing AndAlso pageIndex <> Me.mPendingPage.Index Then
                    cancel = True
                End If
                ' If the calls above changed the source's PageIndex while its IconIndex is 0, the
                ' move is cancelled and OnSureLineIcon gets the dock's icon count.
                If pageIndex <> Me.mDragSource.PageIndex AndAlso Me.mDragSource.IconIndex = 0 Then
                    cancel = True
                    Me.OnSureLineIcon(Me.mDockPage.ListIcons.Count, -1, -1, -1)
                End If
            End If
            ' The cancel flag only reaches the page path; a folder drop ignores it.
            If Me.mIsFolderOpen Then
                Me.MouseUpInFolder(e)
            Else
                Me.MouseUpOnPage(e, cancel)
            End If
            Me.mMouseUpDone = True
            Me.mDropTarget = Nothing
            If Me.Cursor = Cursors.No Then
                Me.Cursor = Cursors.Default
            End If
            ' A pending page not consumed by DropIconOnPage becomes the detail page here.
            If Me.mPendingPage IsNot Nothing Then
                Me.PageDetail = Me.mPendingPage
                Me.mPendingPage = Nothing
            End If
        End Sub

        Private Sub SelectIcon(ByVal pt As Point)
            Dim hit As tbIconInfo
            Dim info As tbIconInfo
            Dim dockInfo As tbIconInfo
            Dim rectIcon As Rectangle
            Dim rectDelete As Rectangle

            If Me.mShownPage Is Nothing Then
                Exit Sub
            End If
            If Me.mDockPage Is Nothing Then
                Exit Sub
            End If
            hit = Nothing

            ' Page slots are tested before dock slots and the first slot whose icon or delete
            ' rectangle holds the point wins; every later slot is deselected, so at most one stays
            ' selected.
            For Each info In Me.mPageSlots
                If hit IsNot Nothing Then
                    info.Selected = False
                Else
                    rectIcon = info.RectIcon
                    If rectIcon.Contains(pt) Then
                        info.Selected = True
                        hit = info
                    Else
                        rectDelete = info.RectDelete
                        If rectDelete.Contains(pt) Then
                            info.Selected = True
                            hit = info
                        Else
                            info.Selected = False
                        End If
                    End If
                End If
            Next

            For Each dockInfo In Me.mDockSlots
                If hit IsNot Nothing Then
                    dockInfo.Selected = False
                Else
                    rectIcon = dockInfo.RectIcon
                    If rectIcon.Contains(pt) Then
                        dockInfo.Selected = True
                        hit = dockInfo
                    Else
                        rectDelete = dockInfo.RectDelete
                        If rectDelete.Contains(pt) Then
                            dockInfo.Selected = True
                            hit = dockInfo
                        Else
                            dockInfo.Selected = False
                        End If
                    End If
                End If
            Next

            ' A hit on a slot with no icon in it counts as no hit: with 3 dock icons, dock slot
            ' index 3 is dropped.
            If hit IsNot Nothing Then
                If hit.IsMain Then
                    If hit.Index >= Me.mDockPage.ListIcons.Count Then
                        hit = Nothing
                    End If
                ElseIf hit.Index >= Me.mShownPage.ListIcons.Count Then
                    hit = Nothing
                End If
            End If

            ' A press on a new slot (or on empty space) only changes the selection and returns
            ' before recording indices; only a press on the slot already selected records
            ' PageIndex and IconIndex.
            If hit IsNot Me.mDragSource Then
                Me.mDragSource = hit
                Me.Invalidate()
                If Me.mDragSource IsNot Nothing Then
                    Me.mDragSource.IsMouseDown = True
                End If
                Exit Sub
            End If

            If Me.mDragSource Is Nothing Then
                Exit Sub
            End If
            If Me.mDragSource.IsMain Then
                Me.mDragSource.PageIndex = Me.mDockPage.Index
            Else
                Me.mDragSource.PageIndex = Me.mShownPage.Index
            End If
            Me.mDragSource.IconIndex = Me.mDragSource.Index
            Me.mDragSource.IsMouseDown = True
            ' A press inside the delete rectangle passes the icon to UninstallDragIcon.
            rectDelete = Me.mDragSource.RectDelete
            If rectDelete.Contains(pt) AndAlso Me.UninstallDragIcon() Then
                Exit Sub
            End If
        End Sub
    End Class
End Namespace
