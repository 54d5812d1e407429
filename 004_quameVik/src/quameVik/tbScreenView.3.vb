Namespace quameVik
Partial Public Class tbScreenView
    Inherits Control

    Private mIconControl As Welmero.AppUnion.tbIconControl
    Private PageHere As Welmero.Device.IconPage
    Private PageMain As Welmero.Device.IconPage
    Private PageNew As Welmero.Device.IconPage
    Private ListIconOrigin As List(Of tbIconInfo)
    Private ListIcon As List(Of tbIconInfo)
    Private mPhoneIcon As Welmero.Device.iPhoneIcon
    Private IconDown As tbIconInfo
    Private IconInsertHere As tbIconInfo
    Private IconListDown As tbIconInfo
    Private IconListInsert As tbIconInfo
    Private IconList As Welmero.Device.IconList
    Private IconTemp As tbIconInfo
    Private IsInIconList As Boolean
    Private IsMovingPage As Boolean
    Private IsMouseUpDone As Boolean
    Private IsMouseDown As Boolean
    Private PointDown As Point

#Region "插入到桌面"

    ''' <summary>
    ''' 把按下的图标放到目标位置
    ''' </summary>
    ''' <param name="isCancel"></param>
    ''' <param name="isNewPage"></param>
    ''' <remarks></remarks>
    Private Sub DropIconToPage(ByVal isCancel As Boolean, ByVal isNewPage As Boolean)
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
            pageSource = mPhoneIcon.ListPages(IconDown.PageIndex)
            iconMove = pageSource.ListIcons(IconDown.IconIndex)
            ' The icon is taken out of its source page before it is inserted, so a move within one
            ' page inserts at the index counted without the icon.
            pageSource.ListIcons.Remove(iconMove)

            pageTarget = PageHere
            If IconInsertHere.IsMain Then
                pageTarget = PageMain
                If PageMain.ListIcons.Count > IconInsertHere.Index Then
                    PageMain.ListIcons.Insert(IconInsertHere.Index, iconMove)
                Else
                    PageMain.ListIcons.Add(iconMove)
                End If
                If ListIcon.Count <> PageMain.ListIcons.Count Then
                    ReloadIcons(0, -1, -1, -1)
                End If
            Else
                If PageNew IsNot Nothing Then
                    pageTarget = PageNew
                    PageNew = Nothing
                End If
                ' A spare blank page is added when an empty page gets its first icon, unless a
                ' page other than the target is the last one and is already empty. This keeps one
                ' blank page at the end.
                If pageTarget.IsEmpty AndAlso Not (pageTarget.Index <> mPhoneIcon.ListPages.Count - 1 AndAlso mPhoneIcon.ListPages(mPhoneIcon.ListPages.Count - 1).IsEmpty) Then
                    isAddPage = True
                End If

                If pageTarget.Index = PageDetail.Index Then
                    If pageTarget.ListIcons.Count > IconInsertHere.Index Then
                        pageTarget.ListIcons.Insert(IconInsertHere.Index, iconMove)
                    Else
                        pageTarget.ListIcons.Add(iconMove)
                    End If
                ElseIf pageTarget.ListIcons.Count >= ListIconOrigin.Count Then
                    ' On a full page that is not being viewed, the icon takes the last slot. The
                    ' overflow below then pushes one icon on to the next page.
                    pageTarget.ListIcons.Insert(ListIconOrigin.Count - 1, iconMove)
                Else
                    pageTarget.ListIcons.Add(iconMove)
                End If

                '超出一页时把最后一个图标移到下一页
                If pageTarget.ListIcons.Count > ListIconOrigin.Count Then
                    pageIndex = pageTarget.Index
                    ' The overflow cascades. The last icon of each page becomes the first icon of
                    ' the next page, and the loop stops at the first page that fits. Example with
                    ' 20 slots: 21 icons go to 20, and the next page goes from 20 to 21, so the
                    ' loop runs again.
                    While pageIndex < mPhoneIcon.ListPages.Count
                        pageThis = mPhoneIcon.ListPages(pageIndex)
                        pageNext = Nothing
                        If pageIndex >= mPhoneIcon.ListPages.Count - 1 Then
                            ' A page is created when the overflow passes the last page, so there
                            ' is always a page to receive the icon.
                            mPhoneIcon.AddPage()
                        End If
                        pageNext = mPhoneIcon.ListPages(pageIndex + 1)
                        If pageNext.IsEmpty Then
                            ' The overflow has filled the trailing empty page, so a new blank page
                            ' must be added after it.
                            isAddPage = True
                        End If
                        iconLast = pageThis.ListIcons(pageThis.ListIcons.Count - 1)
                        pageThis.ListIcons.RemoveAt(pageThis.ListIcons.Count - 1)
                        '最后一个放到下一页的第一位置
                        pageNext.ListIcons.Insert(0, iconLast)
                        If pageNext.ListIcons.Count <= ListIconOrigin.Count Then
                            Exit While
                        End If
                        pageIndex += 1
                    End While
                End If
            End If

            If IconDown IsNot Nothing Then
                IconDown.Selected = False
                IconDown.Item = Nothing
            End If
            ' The selection follows the icon to the slot where it was dropped.
            IconDown = IconInsertHere
            IconDown.Selected = True
            IconDown.IsMouseDown = True
            IconDown.Item = Nothing
            IconInsertHere = Nothing

            If isAddPage Then
                '添加空白页
                IconControl.iPhoneIcon.AddPage()
                IconControl.IconManager.UpdatePageNumber()
                Me.Invalidate()
                IconControl.PageView.Refresh()
            End If

            '原来的页面空了则删除
            If pageSource.IsEmpty AndAlso pageSource.Index > 0 Then
                Dim emptyCount As Integer = 0
                For Each page As Welmero.Device.IconPage In mIconControl.iPhoneIcon.ListPages
                    If page.IsEmpty Then
                        emptyCount += 1
                    End If
                Next
                If emptyCount > 1 Then
                    mIconControl.iPhoneIcon.ListPages.Remove(pageSource)
                    IconControl.IconManager.UpdatePageNumber()
                    ' The viewed page was removed, so the view moves to the page now at that
                    ' index, or to the last page.
                    If PageHere Is pageSource Then
                        pageIndex = pageSource.Index
                        If pageIndex >= mIconControl.IconManager.ListPages.Count Then
                            pageIndex = mIconControl.iPhoneIcon.ListPages.Count - 1
                        End If
                        PageHere = IconControl.iPhoneIcon.ListPages(pageIndex)
                    End If
                    Me.Invalidate()
                    RefreshPages()
                    If pageSource.Index - 1 < IconControl.PageView.SelectIndex Then
                        IconControl.PageView.SelectIndex -= 1
                    End If
                    IconControl.PageView.UpdatePageValue()
                End If
            End If
        End If

        ' This runs on cancel too, so the drag state is always cleared.
        SetDragState(False)
        mIconControl.PageView.Invalidate()
    End Sub

#End Region

#Region "图标库中移动图标"

    Private Sub MoveIconInList()
        Dim item As Welmero.Device.IconBase
        item = IconList.Items(IconListDown.Index)
        IconList.Items.Remove(item)
        ' The insert index is applied after the removal. Example: with 5 items, moving index 1 to
        ' index 4 leaves 4 items, so the item is appended.
        If IconListInsert.Index >= IconList.Items.Count Then
            IconList.Items.Add(item)
        Else
            IconList.Items.Insert(IconListInsert.Index, item)
        End If
        If IconListDown IsNot Nothing Then
            IconListDown.Selected = False
        End If
        IconListDown = IconListInsert
        IconListDown.Selected = True
        IconListDown.IsMouseDown = True
        IconListInsert = Nothing
        UpdateIconList()
    End Sub

#End Region

#Region "鼠标在桌面释放"

    Private Sub MouseUpInPage(ByVal e As MouseEventArgs, ByVal isCancel As Boolean)
        Dim isNewPage As Boolean
        Dim index As Integer

        If IconInsertHere IsNot Nothing Then
            IsMovingPage = True
            isNewPage = mIconControl.PageView.MoveToNewPage(True)
            IsMovingPage = False
            ' A drop happens only on cancel or when a drag position was recorded, which means
            ' IconIndex is at least 0.
            If isCancel OrElse (IconDown IsNot Nothing AndAlso IconDown.IconIndex >= 0) Then
                If isNewPage Then
                    index = -1
                    If PageNew IsNot Nothing Then
                        ' On a new page the target is the slot after its last icon, clamped to the
                        ' last slot. Example: 20 slots and 20 icons give 19.
                        index = PageNew.ListIcons.Count
                        If index >= ListIconOrigin.Count Then
                            index = ListIconOrigin.Count - 1
                        End If
                    End If
                    If index >= 0 Then
                        IconInsertHere = ListIconOrigin(index)
                    End If
                End If
                DropIconToPage(isCancel, isNewPage)
            Else
                IconInsertHere = Nothing
            End If
        End If

        If IconDown IsNot Nothing AndAlso IconDown.IsMouseDown Then
            IconDown.IsMouseDown = False
            ' The drag position is reset to -1 so a later release does not move the icon again.
            IconDown.PageIndex = -1
            IconDown.IconIndex = -1
            OnIconClick(Me, e)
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
            Dim count As Integer = IconList.Items.Count
            If IconListDown.Index < count Then
                IconListDown.Item = IconList.Items(IconListDown.Index)
            End If
        End If

        If IconListDown IsNot Nothing AndAlso IconListDown.IsMouseDown Then
            IconListDown.IsMouseDown = False
            OnIconListClick(Me, e)
        End If
    End Sub

#End Region

#Region "鼠标事件"

    Protected Overrides Sub OnMouseUp(ByVal e As System.Windows.Forms.MouseEventArgs)
        Dim isCancel As Boolean
        Dim pageIndex As Integer

        MyBase.OnMouseUp(e)
        IsMouseDown = False
        isCancel = False
        PointDown = Point.Empty

        If IconTemp IsNot Nothing AndAlso IsIconReady("") Then
            ' The page index is read before UpdateDragPosition, so the check below can tell
            ' whether the drag moved IconDown to another page.
            pageIndex = IconDown.PageIndex
            CloseIconTip(Nothing, EventArgs.Empty)
            IsMouseUpDone = True
            UpdateDragPosition(Point.Empty, False)
            ' A release is cancelled when the drag began on a page other than the one shown now,
            ' or other than the new page.
            If pageIndex <> PageHere.Index Then
                isCancel = True
            ElseIf PageNew IsNot Nothing AndAlso pageIndex <> PageNew.Index Then
                isCancel = True
            End If
            If pageIndex <> IconDown.PageIndex AndAlso IconDown.IconIndex = 0 Then
                isCancel = True
                ReloadIcons(PageMain.ListIcons.Count, -1, -1, -1)
            End If
        End If

        If IsInIconList Then
            MouseUpInIconList(e)
        Else
            MouseUpInPage(e, isCancel)
        End If

        IsMouseUpDone = True
        IconInsertHere = Nothing
        If Cursor = Cursors.No Then
            Cursor = Cursors.Default
        End If
        ' After release, the new page becomes the detail page. Later drops onto it then insert at
        ' the exact slot.
        If PageNew IsNot Nothing Then
            PageDetail = PageNew
            PageNew = Nothing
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
        Dim iconFind As tbIconInfo

        If PageHere Is Nothing Then
            Return
        End If
        If PageMain Is Nothing Then
            Return
        End If

        iconFind = Nothing
        ' The first icon hit in either list wins, and every other icon is deselected.
        For Each it As tbIconInfo In ListIconOrigin
            If iconFind IsNot Nothing Then
                it.Selected = False
            ElseIf it.RectIcon.Contains(mPoint) OrElse it.RectDelete.Contains(mPoint) Then
                it.Selected = True
                iconFind = it
            Else
                it.Selected = False
            End If
        Next

        For Each it As tbIconInfo In ListIcon
            If iconFind IsNot Nothing Then
                it.Selected = False
            ElseIf it.RectIcon.Contains(mPoint) OrElse it.RectDelete.Contains(mPoint) Then
                it.Selected = True
                iconFind = it
            Else
                it.Selected = False
            End If
        Next

        If iconFind IsNot Nothing Then
            If iconFind.IsMain Then
                ' A hit on an empty slot past the page's icon count selects nothing.
                If iconFind.Index >= PageMain.ListIcons.Count Then
                    iconFind = Nothing
                End If
            ElseIf iconFind.Index >= PageHere.ListIcons.Count Then
                iconFind = Nothing
            End If
        End If

        ' A press on a different icon only selects it. The drag position is recorded only when the
        ' press lands on the icon already held in IconDown.
        If iconFind IsNot IconDown Then
            IconDown = iconFind
            Invalidate()
            If IconDown IsNot Nothing Then
                IconDown.IsMouseDown = True
            End If
            Return
        End If

        If IconDown Is Nothing Then
            Return
        End If
        If IconDown.IsMain Then
            IconDown.PageIndex = PageMain.Index
        Else
            IconDown.PageIndex = PageHere.Index
        End If
        IconDown.IconIndex = IconDown.Index
        IconDown.IsMouseDown = True
        If IconDown.RectDelete.Contains(mPoint) AndAlso CanDeleteIcon() Then
            Return
        End If
    End Sub

#End Region

End Class
End Namespace
