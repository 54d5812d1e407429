' Drags icons on a screen view control: a floating image follows the mouse, hover is tracked over
' the main grid, the page grid and a folder panel, and the drop is committed by moving items
' between icon pages and icon lists. OnMouseDown starts each interaction by resetting drag state
' and then either selects an icon or, in rename mode, commits a drop. MoveDragIcon and
' MoveDragIconInFolder run while the pointer moves; while dragImage is Nothing they only call
' ShowDragForm and return. DropIcon is the shared commit step: it edits page and list contents,
' clears the drag fields, calls EndDragPage and RefreshIcons, and can raise UnInstall.
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
    Partial Public Class tbScreenView
        Inherits System.Windows.Forms.Control

        Private screenInfo As tbScreenInfo
        ''' <summary>
        ''' Hit area for dragging on the grids; MoveDragIcon tests it against an icon-sized
        ''' rectangle centred on the pointer.
        ''' </summary>
        Private dragPanelRect As Rectangle
        ''' <summary>
        ''' Hit area of the folder panel, tested by DropIcon for hover and by MoveDragIconInFolder
        ''' to decide whether the item is still inside the folder.
        ''' </summary>
        Private dragDeletePANEL As Rectangle
        Private MainPage As Device.IconPage
        Private CurrentPage As Device.IconPage
        Private sms_page As Device.IconPage
        Private iconListMain As List(Of tbIconInfo)
        Private iconListPage As List(Of tbIconInfo)
        Private iconListPageDelete As List(Of tbIconInfo)
        Private pngForm As Components.PNGForm
        Private dragImage As Bitmap
        Private iPhoneDragIcon As Device.iPhoneIcon
        ''' <summary>
        ''' Cell currently selected or being dragged; an Index of -1 makes MoveDragIcon pass its
        ''' Item into the hit tests.
        ''' </summary>
        Private indexSelect As tbIconInfo
        Private lastSelect As tbIconInfo
        ''' <summary>
        ''' Folder panel cell under the pointer; its Index addresses dragingList.Items, so it must
        ''' stay below that list's count.
        ''' </summary>
        Private overSelect As tbIconInfo
        Private deleteSelect As tbIconInfo
        ''' <summary>
        ''' Folder whose contents are shown in the panel; DropIcon takes its DisplayName from
        ''' textBox when committing.
        ''' </summary>
        Private dragingList As Device.IconList
        ''' <summary>
        ''' Drop target cell; MoveDragIcon clears it once DropEnter is False, and DropIcon clears it
        ''' after a commit.
        ''' </summary>
        Private dgIcon As tbIconInfo
        Private textBox As TextBox
        Private isRenameMode As Boolean
        Private oldDisplayName As String
        Private isDragInPanel As Boolean
        ''' <summary>
        ''' Set while the dragged item overlaps the folder panel; leaving the panel with this set
        ''' moves the item out of the folder.
        ''' </summary>
        Private isDraging As Boolean
        Private renameRect As Rectangle
        ''' <summary>
        ''' OnMouseDown sets this to True; DropIcon sets it to False just before raising UnInstall,
        ''' which makes OnMouseDown follow with OnMouseUp.
        ''' </summary>
        Private isDragDeleteIcon As Boolean
        Private pointMouseDown As Point
        Private is_drag_in_page As Boolean

        ''' <summary>
        ''' With is_in_list False and pt inside the folder panel this only updates hover; otherwise
        ''' it commits the move. MoveDragIconInFolder calls it with is_in_list True when an item is
        ''' dragged out of the folder.
        ''' </summary>
        Private Sub DropIcon(ByVal pt As Point, Optional ByVal is_in_list As Boolean = False)
            If Not App.CheckTime(1800) Then
                Return
            End If

            If is_in_list Then
                Me.isDraging = False
            End If

            If Not is_in_list AndAlso Not pt.IsEmpty AndAlso Me.dragDeletePANEL.Contains(pt) Then
                Dim hoverIcon As tbIconInfo = Nothing
                ' Each panel cell whose icon or delete rectangle contains pt is marked selected
                ' and the rest are cleared; hoverIcon ends as the last match.
                For Each ic As tbIconInfo In iconListPageDelete
                    If ic.RectIcon.Contains(pt) OrElse ic.RectDelete.Contains(pt) Then
                        ic.Selected = True
                        hoverIcon = ic
                    Else
                        ic.Selected = False
                    End If
                Next
                ' Cells past the folder's item count are empty slots; with 3 items, a hovered cell
                ' with Index 3 becomes Nothing.
                If hoverIcon IsNot Nothing AndAlso hoverIcon.Index >= dragingList.Items.Count Then
                    hoverIcon = Nothing
                End If
                ' Repaint only when the hovered cell changes.
                If hoverIcon IsNot overSelect Then
                    overSelect = hoverIcon
                    Me.Invalidate()
                End If
                If overSelect IsNot Nothing Then
                    ChangeItemSelectState(overSelect, True)
                End If
            Else
                Dim page As Device.IconPage = Nothing
                Dim iconCount As Integer = 0
                ' A non-negative list index means the source lies inside a folder: the page comes
                ' from iPhoneDragIcon.ListPages and the folder name is committed, falling back to
                ' oldDisplayName when the box is empty.
                If GetListIndex(indexSelect) >= 0 Then
                    page = iPhoneDragIcon.ListPages(indexSelect.PageIndex)
                    dragingList.DisplayName = textBox.Text
                    If Len(dragingList.DisplayName) = 0 Then
                        dragingList.DisplayName = oldDisplayName
                    End If
                ElseIf indexSelect.IsMain Then
                    page = Me.CurrentPage
                Else
                    page = Me.MainPage
                End If
                ' Captured before any edit so the count can be compared after the move.
                iconCount = page.ListIcons.Count

                Dim srcItem As Device.IconBase = page.ListIcons(indexSelect.Index)
                Dim destPage As Device.IconPage = Nothing
                Dim listItem As Device.IconBase = Nothing
                Dim dragItem As Device.IconBase = Nothing
                If dgIcon.IsMain AndAlso Not is_in_list Then
                    destPage = Me.CurrentPage
                ElseIf sms_page IsNot Nothing Then
                    destPage = sms_page
                Else
                    destPage = Me.MainPage
                End If
                dragItem = dgIcon.Item

                ' Dragging out of the folder removes the item now; it is added to destPage further
                ' down.
                If is_in_list Then
                    listItem = dragingList.Items(overSelect.Index)
                    dragingList.Items.Remove(DirectCast(listItem, Device.IconItem))
                End If

                ' Finds dragItem's position in destPage; when absent, index falls back to the
                ' selected cell's index. Example: 5 icons and no match leave index at 5, so
                ' indexSelect.Index is used.
                Dim index As Integer = 0
                For Each item As Device.IconBase In destPage.ListIcons
                    If item Is dragItem Then
                        Exit For
                    End If
                    index += 1
                Next
                If index >= destPage.ListIcons.Count Then
                    index = indexSelect.Index
                End If

                Dim moved As Boolean = True
                ' Same source and target cell: the item leaves the source folder, and the folder
                ' is dropped from its page once empty.
                If is_in_list AndAlso indexSelect Is dgIcon Then
                    Dim srcList As Device.IconList = DirectCast(srcItem, Device.IconList)
                    srcList.Items.Remove(DirectCast(listItem, Device.IconItem))
                    If srcList.Items.Count = 0 Then
                        page.ListIcons.Remove(srcList)
                    End If
                ElseIf listItem Is srcItem Then
                    moved = False
                Else
                    ' The target's old item is replaced at the same position by the folder, unless
                    ' the folder is now empty, and the source item is removed from its page.
                    destPage.ListIcons.Remove(dragItem)
                    If dragingList.Items.Count <> 0 Then
                        dragingList.Index = index
                        destPage.ListIcons.Insert(index, dragingList)
                    End If
                    page.ListIcons.Remove(srcItem)
                End If

                If moved Then
                    If listItem IsNot Nothing Then
                        ' Appended while the page has fewer icons than main grid cells, otherwise
                        ' placed in the last cell; with 4 cells and 4 icons it is inserted at 3,
                        ' pushing the old last icon to 4.
                        If destPage.ListIcons.Count < iconListMain.Count Then
                            destPage.ListIcons.Add(listItem)
                        Else
                            destPage.ListIcons.Insert(iconListMain.Count - 1, listItem)
                        End If
                    End If

                    ' The selection is only rebuilt when the source page is the main page or page
                    ' 0.
                    If page.Index = MainPage.Index OrElse page.Index = 0 Then
                        Dim selectState As Boolean = GetSelectState(indexSelect)
                        If is_in_list Then
                            indexSelect.Selected = False
                            ' The selection moves to the main grid cell of the page's last icon,
                            ' capped at the last cell; 2 icons with 4 cells pick cell 1.
                            If page.Index <> 0 Then
                                If page.ListIcons.Count <= iconListMain.Count Then
                                    indexSelect = iconListMain(page.ListIcons.Count - 1)
                                Else
                                    indexSelect = iconListMain(iconListMain.Count - 1)
                                End If
                            Else
                                If MainPage.ListIcons.Count <= iconListMain.Count Then
                                    indexSelect = iconListMain(MainPage.ListIcons.Count - 1)
                                Else
                                    indexSelect = iconListMain(iconListMain.Count - 1)
                                End If
                            End If
                            indexSelect.PageIndex = MainPage.Index
                            swapList(indexSelect, indexSelect.Index)
                            indexSelect.Selected = True
                        Else
                            If Not dgIcon.IsMain Then
                                indexSelect.Selected = False
                                ' The new cell is picked at index, clamped to the destination's
                                ' last icon, or taken as dgIcon or the previous cell depending on
                                ' the old selection.
                                If indexSelect.Index >= index Then
                                    indexSelect = iconListMain(index)
                                ElseIf indexSelect.Item IsNot Nothing Then
                                    If index >= destPage.ListIcons.Count Then
                                        index = destPage.ListIcons.Count - 1
                                    End If
                                    indexSelect = iconListMain(index)
                                ElseIf indexSelect.IsMain <> dgIcon.IsMain Then
                                    indexSelect = dgIcon
                                Else
                                    indexSelect = iconListMain(index - 1)
                                End If
                                indexSelect.Selected = True
                            Else
                                indexSelect.Selected = False
                                indexSelect = dgIcon
                                indexSelect.Selected = True
                            End If
                            ChangeItemSelectState(indexSelect, selectState)
                        End If
                        '记录最后一次的选择
                        lastSelect = indexSelect
                    End If
                End If

                ' After a commit the drag, hover and rename state is cleared, so overSelect is
                ' Nothing and the delete step below only runs after the hover branch.
                dgIcon = Nothing
                deleteSelect = Nothing
                overSelect = Nothing
                Me.textBox.Visible = False
                Me.isRenameMode = False
                If Not is_in_list Then
                    ' Selection indices reset when the source page is the current page and the
                    ' icon count differs from the count captured earlier.
                    If Me.CurrentPage Is page AndAlso PageMain.ListIcons.Count <> iconCount Then
                        Me.SetItemSelectIndex(0, -1, -1, -1)
                    End If
                End If
                EndDragPage(is_in_list)
                ' Main grid cells use page index 0 and others the source page's index before
                ' swapList.
                If page.Index = MainPage.Index Then
                    If indexSelect.IsMain Then
                        indexSelect.PageIndex = 0
                    Else
                        indexSelect.PageIndex = page.Index
                    End If
                    swapList(indexSelect, indexSelect.Index)
                End If
                RefreshIcons()
            End If

            If overSelect Is Nothing Then
                Return
            End If
            overSelect.IsMouseDown = True
            ' Uninstall is only offered when the press lands on the hovered cell's delete badge
            ' and the item is an IconItem of type iPhone.
            If Not overSelect.RectDelete.Contains(pt) Then
                Return
            End If
            Dim deleteIcon As Device.IconBase = dragingList.Items(overSelect.Index)
            If Not TypeOf deleteIcon Is Device.IconItem Then
                Return
            End If
            Dim iPhoneDrag As Device.IconItem = DirectCast(deleteIcon, Device.IconItem)
            If iPhoneDrag.Type <> ApplicationType.iPhone Then
                Return
            End If
            Dim ev As New UninstallEventArgs(iPhoneDrag.Guid, iPhoneDrag.DisplayName)
            Me.isDragDeleteIcon = False
            RaiseEvent UnInstall(Me, ev)
            ' A cancelled event leaves the folder unchanged; otherwise the item is removed, the
            ' panel reloaded and the target cell pointed at the updated folder.
            If ev.Cancel Then
                Return
            End If
            dragingList.Items.Remove(iPhoneDrag)
            ReloadDragingList()
            dgIcon.Item = dragingList
            Me.Invalidate()
        End Sub

        ''' <summary>
        ''' Moves the floating image and updates grid hover while dragging outside a folder.
        ''' </summary>
        Private Sub MoveDragIcon(ByVal pt As Point)
            If App.CheckTime(1804) Then
                Return
            End If
            Dim screenPoint As Point = PointToScreen(pt)
            If dragImage Is Nothing Then
                Me.is_drag_in_page = False
                ShowDragForm(screenPoint)
                Return
            End If
            ' Centres the form on the cursor; an 80x80 form at screen point (500,300) goes to
            ' (460,260).
            pngForm.Location = New Point(screenPoint.X - pngForm.Width \ 2, screenPoint.Y - pngForm.Height \ 2)

            Dim cur_original_empty As Boolean = False
            Dim x_item_Temp As Device.IconBase = Nothing
            If indexSelect.Index = -1 Then
                x_item_Temp = indexSelect.Item
            End If
            ' Both grids are hit-tested; the flag and item passed in are read afterwards.
            CalIconInlistSelected(iconListMain, pt, cur_original_empty, x_item_Temp)
            CalIconInlistSelected(iconListPage, pt, cur_original_empty, x_item_Temp)

            If indexSelect.IsMain Then
                ' Icon-sized rectangle centred on the pointer; a 60x60 icon at (100,200) gives
                ' (70,170,60,60).
                Dim PointNewDragRect As New Rectangle(pt.X - Me.screenInfo.IconSize.Width \ 2, pt.Y - Me.screenInfo.IconSize.Height \ 2, Me.screenInfo.IconSize.Width, Me.screenInfo.IconSize.Height)
                If Me.dragPanelRect.IntersectsWith(PointNewDragRect) Then
                    If cur_original_empty Then
                        If Me.isDragInPanel Then
                            Me.isDragInPanel = False
                        End If
                    End If
                ElseIf Not Me.isDragInPanel Then
                    Me.isDragInPanel = True
                    Me.SetItemSelectIndex(Me.CurrentPage.ListIcons.Count - 1, Me.indexSelect.Index, -1, -1)
                    Me.Invalidate()
                End If
            ElseIf Me.isDragInPanel Then
                Dim dragRect As New Rectangle(pt.X - Me.screenInfo.IconSize.Width \ 2, pt.Y - Me.screenInfo.IconSize.Height \ 2, Me.screenInfo.IconSize.Width, Me.screenInfo.IconSize.Height)
                ' For other icons the flag is cleared and selection reset once the rectangle
                ' leaves the panel.
                If Not Me.dragPanelRect.IntersectsWith(dragRect) Then
                    Me.isDragInPanel = False
                    Me.SetItemSelectIndex(0, -1, -1, -1)
                    Me.Invalidate()
                End If
            End If

            If Me.dgIcon IsNot Nothing AndAlso Not Me.dgIcon.DropEnter Then
                Me.dgIcon = Nothing
                Me.Invalidate()
            End If

            ' An empty page grid counts as a valid empty spot after its selection is set and it is
            ' hit-tested again.
            If Not cur_original_empty AndAlso iconListPage.Count = 0 Then
                cur_original_empty = True
                Me.SetItemSelectIndex(1, -1, -1, -1)
                CalIconInlistSelected(Me.iconListPage, pt, cur_original_empty, x_item_Temp)
            End If

            If cur_original_empty Then
                If Me.Cursor = Cursors.No Then
                    Me.Cursor = Cursors.Default
                End If
                Return
            End If

            ' A band 60 pixels wider than the page view along its long side; 400x80 at screen
            ' (100,500) gives (40,500,520,80). The screen cursor position is used instead of pt.
            Dim tmpPoint As Point = IconControl.PageView.PointToScreen(Point.Empty)
            Dim TempRectTab As Rectangle = Rectangle.Empty
            Dim diff2 As Integer = 60
            If IconControl.PageView.Width >= IconControl.PageView.Height Then
                TempRectTab = New Rectangle(tmpPoint.X - diff2, tmpPoint.Y, m_IconControl.PageView.Width + diff2 * 2, m_IconControl.PageView.Height)
            Else
                TempRectTab = New Rectangle(tmpPoint.X, tmpPoint.Y - diff2, m_IconControl.PageView.Width, m_IconControl.PageView.Height + diff2 * 2)
            End If
            If TempRectTab.Contains(System.Windows.Forms.Cursor.Position) Then
                If Me.Cursor = Cursors.No Then
                    Me.Cursor = Cursors.Default
                End If
                ' Inside the band the page view is asked to change page; elsewhere the No cursor
                ' shows the spot is not a drop target.
                DirectCast(IconControl.PageView, tbPageView).MoveToNewPage(False)
            ElseIf Me.Cursor = Cursors.Default Then
                Me.Cursor = Cursors.No
            End If
        End Sub

        ''' <summary>
        ''' Moves the floating image while dragging an item that starts in the open folder.
        ''' </summary>
        Private Sub MoveDragIconInFolder(ByVal pt As Point)
            If App.CheckTime(1808) Then
                Return
            End If
            Dim screenPoint As Point = PointToScreen(pt)
            If dragImage Is Nothing Then
                Me.is_drag_in_page = False
                ShowDragForm(screenPoint)
                Return
            End If
            pngForm.Location = New Point(screenPoint.X - pngForm.Width \ 2, screenPoint.Y - pngForm.Height \ 2)

            Dim PointNowMouseRect As New Rectangle(pt.X - Me.screenInfo.IconSize.Width \ 2, pt.Y - Me.screenInfo.IconSize.Height \ 2, Me.screenInfo.IconSize.Width, Me.screenInfo.IconSize.Height)
            ' Leaving the folder panel after being inside it commits with is_in_list True, then
            ' marks the selection pressed and records it as the last selection.
            If Me.dragDeletePANEL.IntersectsWith(PointNowMouseRect) Then
                Me.isDraging = True
                CalIconInFolderSelected(Me.iconListPageDelete, pt)
            ElseIf Me.isDraging Then
                Me.DropIcon(Point.Empty, True)
                Me.indexSelect.IsMouseDown = True
                Me.lastSelect = Me.indexSelect
            End If
        End Sub

        Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
            MyBase.OnMouseDown(e)
            ' Every press starts from cleared selection and delete state and records where it
            ' began.
            Me.lastSelect = Nothing
            Me.deleteSelect = Nothing
            Me.isDragDeleteIcon = True
            Me.isDragInPanel = False
            Me.pointMouseDown = e.Location
            If Me.isRenameMode Then
                ' A press inside the rename box clears the text and leaves rename mode active; a
                ' press elsewhere commits the pending drop.
                If Me.renameRect.Contains(e.Location) Then
                    Me.textBox.Text = String.Empty
                    Return
                End If
                Me.DropIcon(e.Location, False)
            Else
                Me.SelectIcon(e.Location)
            End If
            If Not Me.isDragDeleteIcon Then
                OnMouseUp(e)
            End If
        End Sub

    End Class
End Namespace
