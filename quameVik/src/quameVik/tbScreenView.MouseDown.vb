' Handles mouse presses and icon drags on the screen view. A press either goes to MouseDownIcon
' or, while a folder is open, to SelectInFolderOrClose, which picks a slot inside the folder or
' closes it and puts items back on the pages. DragIcon and DragFolderIcon run on each pointer move
' during a drag. They move the floating _ACMDeviceView under the pointer and hit-test the slot
' lists. The flags _isOutOfMainRect and _isOverFolderClip persist between moves, so boundary work
' happens once per crossing. OnMouseDown resets these per-press fields before routing, and its
' OnMouseUp call depends on isUniEnabled, which SelectInFolderOrClose can clear.
Imports Welmero.CoreFoundation
Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik
Partial Public Class tbScreenView
    Inherits Control





    ''' <summary>
    ''' Holds the hot slot after a folder closes, and after a drag leaves the folder clip; it is
    ''' cleared at each press.
    ''' </summary>
    Private _lastHotIcon As tbIconInfo


    ''' <summary>
    ''' Name written back to the folder when its name box is left empty on close.
    ''' </summary>
    Private _folderOpenName As String

    ''' <summary>
    ''' Set when the box around a dragged main-page icon no longer meets _MainRect; reset at each
    ''' press.
    ''' </summary>
    Private _isOutOfMainRect As Boolean
    ''' <summary>
    ''' Set while the dragged icon overlaps rectClip; SelectInFolderOrClose clears it when called
    ''' with e True.
    ''' </summary>
    Private _isOverFolderClip As Boolean

    ''' <summary>
    ''' Only ever cleared here, when a move finds no preview bitmap.
    ''' </summary>
    Private _isIconDragging As Boolean

    ''' <summary>
    ''' With e False and c inside rectClip, it selects and presses the folder slot under c.
    ''' Otherwise it closes the folder; when e is True, it first moves the item at
    ''' IconListDown.Index out of the folder onto a page. A press left on a selected slot's delete
    ''' box can then raise UninstallClick. OnMouseDown passes the press point with False, and
    ''' DragFolderIcon passes Point.Empty with True.
    ''' </summary>
    Private Sub SelectInFolderOrClose(ByVal c As Point, Optional ByVal e As Boolean = False)
        Dim selectedIcon As tbIconInfo = Nothing

        If e Then
            _isOverFolderClip = False
        End If

        ' Any of these takes the closing branch: e set, an empty point, or a point outside
        ' rectClip.
        If Not e AndAlso Not c.IsEmpty AndAlso rectClip.Contains(c) Then
            selectedIcon = Nothing
            ' Every slot's Selected flag is rewritten; if several contain c, the last one found
            ' becomes selectedIcon.
            For Each info As tbIconInfo In _NoPagaMainList
                If info.RectIcon.Contains(c) OrElse info.RectDelete.Contains(c) Then
                    info.Selected = True
                    selectedIcon = info
                Else
                    info.Selected = False
                End If
            Next

            ' Slots at or beyond the folder's item count are empty, so a click there selects
            ' nothing: with three items, slot Index 3 is rejected.
            If selectedIcon IsNot Nothing AndAlso selectedIcon.Index >= _IconList.Items.Count Then
                selectedIcon = Nothing
            End If

            ' Clicking the slot that is already selected skips reselection and marks it pressed
            ' instead.
            If selectedIcon IsNot IconListDown Then
                IconListDown = selectedIcon
                Invalidate()
                If IconListDown IsNot Nothing Then
                    IconListDown.IsMouseDown = True
                End If
            ElseIf selectedIcon IsNot Nothing Then
                selectedIcon.IsMouseDown = True
            End If
        Else
            Dim currentPage As IconPage = Nothing
            Dim oldCount As Integer = 0

            ' A PageIndex of 0 or more names a page in ListPages. Otherwise IsMain chooses between
            ' the main page and the detail page.
            If _IconHot.PageIndex >= 0 Then
                currentPage = _iPhoneIcon.ListPages(_IconHot.PageIndex)
                ' An empty name falls back to _folderOpenName, so the folder name is never left blank.
                _IconList.DisplayName = allIconCollection.Text
                If _IconList.DisplayName.Length = 0 Then
                    _IconList.DisplayName = _folderOpenName
                End If
            ElseIf _IconHot.IsMain Then
                currentPage = _PageMain
            Else
                currentPage = _PageDetail
            End If

            ' Kept so the main page can later be checked for a change in icon count.
            oldCount = currentPage.ListIcons.Count
            Dim targetIcon As IconBase = currentPage.ListIcons(_IconHot.Index)
            Dim destPage As IconPage = Nothing
            Dim folderItem As IconBase = Nothing
            Dim dragItem As IconBase = Nothing

            ' The main page is the destination only for a plain close with a main drop slot.
            ' Otherwise the temporary detail page is used when present, else the detail page.
            If dropInfo.IsMain AndAlso Not e Then
                destPage = _PageMain
            ElseIf _PageDetailTemp IsNot Nothing Then
                destPage = _PageDetailTemp
            Else
                destPage = _PageDetail
            End If

            dragItem = dropInfo.Item
            If e Then
                ' With e True, IconListDown must be set; its Index picks the item taken out of the
                ' folder.
                folderItem = _IconList.Items(IconListDown.Index)
                _IconList.Items.Remove(DirectCast(folderItem, IconItem))
            End If

            ' insertIndex is the position of dragItem in destPage. If dragItem is absent, the loop
            ' ends at Count, e.g. 5 with five icons, and _IconHot.Index is used instead.
            Dim insertIndex As Integer = 0
            For Each icon As IconBase In destPage.ListIcons
                If icon Is dragItem Then
                    Exit For
                End If
                insertIndex += 1
            Next

            If insertIndex >= destPage.ListIcons.Count Then
                insertIndex = _IconHot.Index
            End If

            ' intoFolder means the item was dragged out but dropped on the folder's own hot slot.
            ' The item is then removed from targetIcon as a folder, and a folder left empty is
            ' removed from its page.
            Dim intoFolder As Boolean = e AndAlso _IconHot Is dropInfo
            ' An opened folder (targetIcon) that nothing left keeps its place; only its name changes.
            If intoFolder OrElse (folderItem IsNot targetIcon AndAlso targetIcon IsNot _IconList) Then
                If intoFolder Then
                    Dim folder As IconList = DirectCast(targetIcon, IconList)
                    folder.Items.Remove(DirectCast(folderItem, IconItem))
                    If folder.Items.Count = 0 Then
                        currentPage.ListIcons.Remove(folder)
                    End If
                Else
                    ' Otherwise the folder replaces dragItem on destPage at insertIndex unless it
                    ' has no items left, and targetIcon is removed from currentPage.
                    destPage.ListIcons.Remove(dragItem)
                    If _IconList.Items.Count <> 0 Then
                        _IconList.Index = insertIndex
                        destPage.ListIcons.Insert(insertIndex, _IconList)
                    End If
                    currentPage.ListIcons.Remove(targetIcon)
                End If

                If folderItem IsNot Nothing Then
                    ' A moved-out item goes just before the last dock position when the page holds
                    ' at least as many icons as the dock. For example, with 4 dock slots and 4
                    ' icons it is inserted at 3; otherwise it is appended.
                    If destPage.ListIcons.Count >= _CurrentDockList.Count Then
                        destPage.ListIcons.Insert(_CurrentDockList.Count - 1, folderItem)
                    Else
                        destPage.ListIcons.Add(folderItem)
                    End If
                End If

                ' The hot slot is re-pointed only when the affected page is the detail page or has
                ' index 0.
                If currentPage.Index = _PageDetail.Index OrElse currentPage.Index = 0 Then
                    Dim iconState As Boolean = _IconHot.IsMouseDown
                    If e Then
                        _IconHot.Selected = False
                        If currentPage.Index = 0 Then
                            ' After a drag-out, the hot slot becomes the last filled dock slot,
                            ' capped at the dock size. With 6 dock slots and 3 icons it becomes
                            ' _CurrentDockList(2); with 8 icons it becomes _CurrentDockList(5).
                            If _PageDetail.ListIcons.Count > _CurrentDockList.Count Then
                                _IconHot = _CurrentDockList(_CurrentDockList.Count - 1)
                            Else
                                _IconHot = _CurrentDockList(_PageDetail.ListIcons.Count - 1)
                            End If
                        Else
                            If currentPage.ListIcons.Count > _CurrentDockList.Count Then
                                _IconHot = _CurrentDockList(_CurrentDockList.Count - 1)
                            Else
                                _IconHot = _CurrentDockList(currentPage.ListIcons.Count - 1)
                            End If
                        End If
                        ' Records the detail page and the slot index so later handling refers to
                        ' the right page.
                        _IconHot.PageIndex = _PageDetail.Index
                        _IconHot.IconIndex = _IconHot.Index
                        _IconHot.Selected = True
                    Else
                        ' A main drop slot becomes the hot slot itself.
                        If dropInfo.IsMain Then
                            _IconHot.Selected = False
                            _IconHot = dropInfo
                            _IconHot.Selected = True
                        ElseIf _IconHot.Index < insertIndex Then
                            _IconHot.Selected = False
                            If _IconHot.Item Is Nothing Then
                                If _IconHot.IsMain = dropInfo.IsMain Then
                                    _IconHot = _CurrentDockList(insertIndex - 1)
                                Else
                                    _IconHot = dropInfo
                                End If
                            Else
                                If insertIndex >= destPage.ListIcons.Count Then
                                    insertIndex = destPage.ListIcons.Count - 1
                                End If
                                _IconHot = _CurrentDockList(insertIndex)
                            End If
                            _IconHot.Selected = True
                        Else
                            _IconHot.Selected = False
                            _IconHot = _CurrentDockList(insertIndex)
                            _IconHot.Selected = True
                        End If
                        ' The pressed state read before the switch carries over to the new hot
                        ' slot.
                        _IconHot.IsMouseDown = iconState
                    End If
                    _lastHotIcon = _IconHot
                End If
            End If

            ' The folder counts as closed first: hiding the name box can repaint at once.
            _isFolderOpen = False
            dropInfo = Nothing
            IconListInsert = Nothing
            IconListDown = Nothing
            allIconCollection.Visible = False

            ' HitTest is called only when a drop changed the number of icons on the main page.
            If Not e AndAlso _PageMain Is currentPage Then
                If PageMain.ListIcons.Count <> oldCount Then
                    HitTest(0, -1, -1, -1)
                End If
            End If

            SetDragState(e)
            ' On the detail page, main-list hot slots record page 0 and other hot slots record the
            ' detail page index.
            If currentPage.Index = _PageDetail.Index Then
                If _IconHot.IsMain Then
                    _IconHot.PageIndex = 0
                Else
                    _IconHot.PageIndex = currentPage.Index
                End If
                _IconHot.IconIndex = _IconHot.Index
            End If
            Invalidate()
        End If

        ' The closing branch sets IconListDown to Nothing, so only a click that left a folder slot
        ' selected reaches the delete handling.
        If IconListDown Is Nothing Then
            Return
        End If
        ' The surviving slot stays pressed whether or not the click was on its delete box.
        IconListDown.IsMouseDown = True

        ' Only a press inside the selected slot's delete box continues toward uninstall.
        If Not IconListDown.RectDelete.Contains(c) Then
            Return
        End If

        ' Only IconItems of ApplicationType.User go on; folders and other app types return here.
        Dim clickedIcon As IconBase = _IconList.Items(IconListDown.Index)
        If Not TypeOf clickedIcon Is IconItem Then
            Return
        End If
        Dim app As IconItem = DirectCast(clickedIcon, IconItem)
        If app.AppType <> ApplicationType.User Then
            Return
        End If

        Dim args As New UninstallEventArgs(app.DisplayIdentifier, app.Name)
        ' Clearing this flag before raising the event makes OnMouseDown call OnMouseUp
        ' once this method returns, whatever the handler decides.
        isUniEnabled = False
        RaiseEvent UninstallClick(Me, args)
        ' A handler that sets Cancel leaves the app in the folder.
        If args.Cancel Then
            Return
        End If

        ' The emptied slot is refreshed and the folder is put back as the item of dropInfo so
        ' the redraw reflects the removal.
        _IconList.Items.Remove(app)
        UpdateFolderIconInfo()
        dropInfo.Item = _IconList
        Invalidate()
    End Sub

    ''' <summary>
    ''' Runs on each move of an icon drag, with c in control coordinates. It centres the preview on
    ''' the pointer and hit-tests dock then main slots through __MouseMove, which can set found. It
    ''' then keeps the cursor normal or changes page when the pointer is near the page view, and
    ''' shows the No cursor elsewhere.
    ''' </summary>
    Private Sub DragIcon(ByVal c As Point)
        Dim found As Boolean
        Dim dragItem As IconBase = Nothing

        Dim screenPoint As Point = PointToScreen(c)
        ' Without a preview bitmap no drag is in progress, so the move is handed to MoveIconCore.
        If _BitmapImage Is Nothing Then
            _isIconDragging = False
            MoveIconCore(screenPoint)
            Return
        End If

        ' Integer halves centre the preview: a view 64 pixels wide with the pointer at screen X
        ' 500 is placed at X 468.
        _ACMDeviceView.Location = New Point(screenPoint.X - _ACMDeviceView.Width \ 2, screenPoint.Y - _ACMDeviceView.Height \ 2)
        found = False
        dragItem = Nothing
        ' With Index -1, the hot icon's own Item is passed as dragItem; otherwise dragItem stays
        ' Nothing.
        If _IconHot.Index = -1 Then
            dragItem = _IconHot.Item
        End If
        __MouseMove(_CurrentDockList, c, found, dragItem)
        __MouseMove(_CurrentMainList, c, found, dragItem)

        If _IconHot.IsMain Then
            ' An icon-sized box centred on the pointer: 60x60 at (100,100) spans 70 to 130 on each
            ' axis.
            Dim iconRect As New Rectangle(c.X - _ScreenInfo.IconSize.Width \ 2, c.Y - _ScreenInfo.IconSize.Height \ 2, _ScreenInfo.IconSize.Width, _ScreenInfo.IconSize.Height)
            If _MainRect.IntersectsWith(iconRect) Then
                ' _isOutOfMainRect changes only on entering or leaving _MainRect, so HitTest and Invalidate run
                ' once per crossing, not on every move.
                If found AndAlso _isOutOfMainRect Then
                    _isOutOfMainRect = False
                End If
            ElseIf Not _isOutOfMainRect Then
                _isOutOfMainRect = True
                ' HitTest receives the last main-page index and the hot slot index at the moment
                ' the icon leaves.
                HitTest(_PageMain.ListIcons.Count - 1, _IconHot.Index, -1, -1)
                Invalidate()
            End If
        ElseIf _isOutOfMainRect Then
            Dim iconRect As New Rectangle(c.X - _ScreenInfo.IconSize.Width \ 2, c.Y - _ScreenInfo.IconSize.Height \ 2, _ScreenInfo.IconSize.Width, _ScreenInfo.IconSize.Height)
            If Not _MainRect.IntersectsWith(iconRect) Then
                _isOutOfMainRect = False
                HitTest(0, -1, -1, -1)
                Invalidate()
            End If
        End If

        ' A drop target the pointer is no longer entering is released and the view redrawn.
        If dropInfo IsNot Nothing AndAlso Not dropInfo.DropEnter Then
            dropInfo = Nothing
            Invalidate()
        End If

        ' With no hit and an empty _CurrentMainList, HitTest(1, ...) runs and the slots are tested again;
        ' found is set first so the pointer is not shown as a no-drop cursor.
        If Not found AndAlso _CurrentMainList.Count = 0 Then
            found = True
            HitTest(1, -1, -1, -1)
            __MouseMove(_CurrentMainList, c, found, dragItem)
        End If

        If found Then
            If Cursor = Cursors.No Then
                Cursor = Cursors.Default
            End If
            Return
        End If

        ' bounds is the page view widened by 60 pixels at both ends of its longer axis. A 400x300
        ' view at screen (10,20) gives (-50,20) with size 520x300.
        Dim origin As Point = IconControl.PageView.PointToScreen(Point.Empty)
        Dim bounds As Rectangle = Rectangle.Empty
        Dim margin As Integer = 60
        If IconControl.PageView.Width >= IconControl.PageView.Height Then
            bounds = New Rectangle(origin.X - margin, origin.Y, _IconViewControl.PageView.Width + margin * 2, _IconViewControl.PageView.Height)
        Else
            bounds = New Rectangle(origin.X, origin.Y - margin, _IconViewControl.PageView.Width, _IconViewControl.PageView.Height + margin * 2)
        End If

        ' Cursor.Position is in screen coordinates, the same space bounds was built in with
        ' PointToScreen.
        If bounds.Contains(System.Windows.Forms.Cursor.Position) Then
            If Cursor = Cursors.No Then
                Cursor = Cursors.Default
            End If
            IconControl.PageView.MoveToNewPage(False)
        ElseIf Cursor = Cursors.Default Then
            Cursor = Cursors.No
        End If
    End Sub

    ''' <summary>
    ''' Runs on each move of a drag while a folder is open. It moves the preview like DragIcon and,
    ''' while the dragged icon box overlaps rectClip, hit-tests folder slots with __MouseMove2.
    ''' Leaving rectClip closes the folder with the dragged item taken out.
    ''' </summary>
    Private Sub DragFolderIcon(ByVal c As Point)
        Dim screenPoint As Point = PointToScreen(c)
        If _BitmapImage Is Nothing Then
            _isIconDragging = False
            MoveFolderIconCore(screenPoint)
            Return
        End If

        _ACMDeviceView.Location = New Point(screenPoint.X - _ACMDeviceView.Width \ 2, screenPoint.Y - _ACMDeviceView.Height \ 2)
        Dim iconRect As New Rectangle(c.X - _ScreenInfo.IconSize.Width \ 2, c.Y - _ScreenInfo.IconSize.Height \ 2, _ScreenInfo.IconSize.Width, _ScreenInfo.IconSize.Height)

        ' _isOverFolderClip marks that the dragged icon was over rectClip. On leaving, the folder closes
        ' once, because SelectInFolderOrClose clears the flag.
        If rectClip.IntersectsWith(iconRect) Then
            _isOverFolderClip = True
            __MouseMove2(_NoPagaMainList, c)
        ElseIf _isOverFolderClip Then
            SelectInFolderOrClose(Point.Empty, True)
            ' The hot slot chosen during the close is marked pressed and remembered.
            _IconHot.IsMouseDown = True
            _lastHotIcon = _IconHot
        End If
    End Sub

    ''' <summary>
    ''' Resets per-press state and stores the press point. It then sends the press to folder
    ''' handling when a folder is open, or to MouseDownIcon otherwise.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        _lastHotIcon = Nothing
        IconListInsert = Nothing
        ' Starts True for each press; only a raised UninstallClick clears it here.
        isUniEnabled = True
        _isOutOfMainRect = False
        mouseDownPoint = e.Location
        _isMouseDown = True

        If _isFolderOpen Then
            ' A press inside rectMenu clears the name box and keeps the folder open.
            If rectMenu.Contains(e.Location) Then
                allIconCollection.Text = String.Empty
                Return
            End If
            SelectInFolderOrClose(e.Location, False)
        Else
            MouseDownIcon(e.Location)
        End If

        If Not isUniEnabled Then
            OnMouseUp(e)
        End If
    End Sub

End Class
End Namespace
