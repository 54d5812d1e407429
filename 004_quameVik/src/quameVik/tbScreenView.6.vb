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
        Private IconHoverControl As Welmero.AppUnion.tbIconControl

        ''' <summary>
        ''' 显示在上面的信息
        ''' </summary>
        Private info As tbScreenInfo

        Private iconlistRect As Rectangle

        ''' <summary>
        ''' 当前页数据源
        ''' </summary>
        Private mainPage As IconPage

        ''' <summary>
        ''' 主屏数据源
        ''' </summary>
        Private dockPage As IconPage

        ''' <summary>
        ''' Slot rects for the page icons, the dock icons (IsMain) and the icons of the open folder,
        ''' in that order.
        ''' </summary>
        Private listViewRect As List(Of tbIconInfo)
        Private listMainRect As List(Of tbIconInfo)
        Private listDockRect As List(Of tbIconInfo)

        Private screenListImg As Dictionary(Of Image, Image)

        Private controlImg As PNGForm

        Private rgbaViewImg As Bitmap

        Private _icon As iPhoneIcon

        ''' <summary>
        ''' 拖拽的原位置
        ''' </summary>
        Private selectedInfo As tbIconInfo

        ''' <summary>
        ''' 拖拽移动到的位置
        ''' </summary>
        Private moveDockInfo As tbIconInfo

        Private hoverInfo As tbIconInfo

        ''' <summary>
        ''' 文件夹内拖拽的原位置
        ''' </summary>
        Private listDragInfo As tbIconInfo

        ''' <summary>
        ''' 文件夹内移动到的位置
        ''' </summary>
        Private listMoveInfo As tbIconInfo

        ''' <summary>
        ''' 打开的文件夹
        ''' </summary>
        Private selectList As IconList

        ''' <summary>
        ''' 拖入的目标
        ''' </summary>
        Private dropInfo As tbIconInfo

        ''' <summary>
        ''' 悬停计时器
        ''' </summary>
        Private hoverTimer As System.Windows.Forms.Timer

        Private showMain As Boolean
        Private isdragNote As Boolean
        Private isUniEnabled As Boolean
#End Region

#Region "属性"

        ''' <summary>
        ''' Set by __MovePModel. While False, the dragged icon's own slot is skipped during hit
        ''' testing.
        ''' </summary>
        Private hoverTime As Boolean
#End Region

#Region "文件夹内移动"
        ''' <summary>
        ''' 文件夹内图标移动
        ''' </summary>
        Private Sub __MovePModel()
            ' Once set, the dragged icon's own slot is no longer skipped as a target in either
            ' mouse-move routine.
            hoverTime = True
            Dim dropItem As IconBase = dropInfo.Item
            listDragInfo.Selected = False
            Dim minIndex As Integer = 0
            ' The folder's data is never reordered here, only what each slot shows. Example: items
            ' A B C D, drag 3 and move 1 give A, gap, B, C. Drag 0 and move 2 give B, C, gap, D.
            ' Slots at or past Items.Count are emptied.
            For index As Integer = minIndex To listDockRect.Count - 1
                If index = listMoveInfo.Index OrElse index >= selectList.Items.Count Then
                    '移动到的位置
                    listDockRect(index).Item = Nothing
                    listDockRect(index).Selected = False
                ElseIf listMoveInfo.Index < listDragInfo.Index Then
                    If index < listMoveInfo.Index Then
                        listDockRect(index).Item = selectList.Items(index)
                    ElseIf index > listDragInfo.Index Then
                        listDockRect(index).Item = selectList.Items(index)
                    Else
                        '移动载荷往后移
                        listDockRect(index).Item = selectList.Items(index - 1)
                    End If
                ElseIf index < listDragInfo.Index Then
                    listDockRect(index).Item = selectList.Items(index)
                ElseIf index > listMoveInfo.Index Then
                    listDockRect(index).Item = selectList.Items(index)
                ElseIf index + 1 < selectList.Items.Count Then
                    '移动载荷往前移
                    listDockRect(index).Item = selectList.Items(index + 1)
                Else
                    listDockRect(index).Item = Nothing
                End If
            Next
            Invalidate()
        End Sub
#End Region

#Region "主屏移动"
        ''' <summary>
        ''' 主屏图标移动
        ''' </summary>
        Private Sub __MoveMain(Optional addIndex As Boolean = False)
            Dim moveIndex As Integer = moveDockInfo.Index
            Dim oldCount As Integer
            ' A dock icon moved within the dock shifts the existing icons the same way as a
            ' folder. Example: A B C D, selected 3, target 1 gives A, gap, B, C.
            If selectedInfo.IsMain Then
                oldCount = listMainRect.Count
                __SetMainRect(dockPage.ListIcons.Count, -1, -1, -1)
                ' Dropping right of the last dock slot points the gap at the slot that was just
                ' added, if the rebuild produced one more rect.
                If addIndex AndAlso oldCount - 1 = moveDockInfo.Index Then
                    If oldCount < listMainRect.Count Then
                        moveIndex = oldCount
                    End If
                End If
                Dim minIndex As Integer = 0
                Dim maxIndex As Integer = listMainRect.Count - 1
                For index As Integer = minIndex To maxIndex
                    Dim rectInfo As tbIconInfo = listMainRect(index)
                    If rectInfo.Index = moveDockInfo.Index Then
                        '移动到的位置
                        rectInfo.Item = Nothing
                    ElseIf selectedInfo.Index > moveDockInfo.Index Then
                        If index < moveDockInfo.Index Then
                            rectInfo.Item = dockPage.ListIcons(index)
                        ElseIf index <= selectedInfo.Index Then
                            '移动载荷往后移
                            rectInfo.Item = dockPage.ListIcons(index - 1)
                        Else
                            rectInfo.Item = dockPage.ListIcons(index)
                        End If
                    ElseIf index < selectedInfo.Index Then
                        rectInfo.Item = dockPage.ListIcons(index)
                    ElseIf index > moveDockInfo.Index Then
                        rectInfo.Item = dockPage.ListIcons(index)
                    Else
                        '移动载荷往前移
                        rectInfo.Item = dockPage.ListIcons(index + 1)
                    End If
                Next
            ElseIf listMainRect.Count < info.IconMainCount Then
                '有增加
                If addIndex Then
                    moveIndex += 1
                End If
                __SetMainRect(dockPage.ListIcons.Count + 1, -1, moveIndex, moveIndex)
                ' Marks that the dock was widened for an icon from another page.
                isdragNote = True
            End If
            ' Keeps moveIndex on an existing rect when the rebuilt dock list is shorter than the
            ' requested gap position.
            If Not (moveIndex < listMainRect.Count OrElse listMainRect.Count <= 0) Then
                moveIndex = listMainRect.Count - 1
            End If
            moveDockInfo = listMainRect(moveIndex)
            Invalidate()
        End Sub
#End Region

#Region "跟随和放置移动"
        Private Sub __MouseMove(listRect As List(Of tbIconInfo), p As Point, ByRef isDraged As Boolean, dragItem As IconBase)
            Dim minIndex As Integer = 0
            Dim addPage As IconPage = mainPage
            ' The dock slot list is recognised by its first entry being IsMain, and dock hits then
            ' resolve against dockPage instead of the current page.
            If listRect.Count > 0 AndAlso listRect(0).IsMain Then
                addPage = dockPage
            End If
            For Each item As tbIconInfo In listRect
                item.DropEnter = False
                ' isDraged is ByRef. After the first slot containing the point is handled, the
                ' remaining slots only have their drop highlight cleared.
                If isDraged Then Continue For

                Dim page As IconPage
                Dim dropItem As IconBase
                ' This test is skipped only when the dock row is narrower than ColumnCount, the
                ' point is inside the dock band, and it lies left of the first slot or right of
                ' the last one. Then the point goes straight to reordering, so a short, partly
                ' filled dock still takes drops beyond its outer icons.
                If Not item.IsMain OrElse listRect.Count >= info.ColumnCount OrElse p.Y <= iconlistRect.Top OrElse p.Y >= iconlistRect.Bottom OrElse
                    ((item.Index <> 0 OrElse p.X >= listRect(0).Rectangle.Left) AndAlso (item.Index <> listRect.Count - 1 OrElse p.X <= listRect(listRect.Count - 1).Rectangle.Right)) Then
                    If Not item.Rectangle.Contains(p) Then Continue For
                    isDraged = True
                    If item.Item Is Nothing Then
                        If item.IsMain Then
                            ' An empty dock slot is only a target when the dock has a single rect.
                            If listRect.Count <> 1 Then Continue For
                            moveDockInfo = listMainRect(0)
                            __MoveView()
                            Continue For
                        End If
                        If item.Index >= addPage.ListIcons.Count Then
                            '移到最后一个
                            If selectedInfo.PageIndex = addPage.Index Then
                                moveDockInfo = listViewRect(addPage.ListIcons.Count - 1)
                            Else
                                moveDockInfo = listViewRect(addPage.ListIcons.Count)
                            End If
                            __MoveView()
                        End If
                        Continue For
                    End If
                    If Not hoverTime AndAlso item Is selectedInfo Then Continue For
                    ' A point over the icon image means dropping into it. A point beside the
                    ' image, within the slot, means reordering.
                    If item.RectIcon.Contains(p) Then
                        '不能拖拽到主屏的应用图标上
                        If item.IsMain AndAlso item.Item IsNot Nothing AndAlso TypeOf item.Item Is IconItem Then Continue For
                        ' On pages after the first, slots past this page's icon count are not drop
                        ' targets when the drag started on this page.
                        If addPage.Index > 0 AndAlso item.Index >= addPage.ListIcons.Count AndAlso selectedInfo.PageIndex = addPage.Index Then Continue For
                        If dragItem Is Nothing Then
                            page = _icon.ListPages(selectedInfo.PageIndex)
                            dragItem = page.ListIcons(selectedInfo.IconIndex)
                        End If
                        '文件夹不能拖入
                        If Not TypeOf dragItem Is IconItem Then Continue For
                        dropItem = item.Item
                        ' A slot left empty by the preview falls back to the page data at the same
                        ' index.
                        If dropItem Is Nothing Then
                            If item.IsMain Then
                                dropItem = dockPage.ListIcons(item.Index)
                            Else
                                dropItem = addPage.ListIcons(item.Index)
                            End If
                        End If
                        '应用或者未满的文件夹
                        If TypeOf dropItem Is IconItem OrElse (DirectCast(dropItem, IconList).Items.Count < info.IconListCount AndAlso DirectCast(dropItem, IconList).ListType <> iListType.Newsstand) Then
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
                If Not item.IsMain OrElse selectedInfo.IsMain OrElse dockPage.ListIcons.Count <> info.IconMainCount Then
                    If p.X < item.RectIcon.Left Then
                        If moveDockInfo IsNot item Then
                            ' An empty slot just left of the target means the gap is already
                            ' there.
                            If item.Index > 0 AndAlso listRect(item.Index - 1).Item Is Nothing Then Continue For
                            If moveDockInfo IsNot item Then
                                If moveDockInfo IsNot Nothing Then
                                    ' The current gap is immediately left of this slot, so
                                    ' inserting before it would change nothing.
                                    If moveDockInfo.Index + 1 = item.Index Then Continue For
                                ElseIf selectedInfo.Index + 1 = item.Index Then
                                    Continue For
                                End If
                                ' Remembers whether a drop highlight was showing, so that clearing
                                ' it triggers a repaint.
                                addshowNo = dropInfo IsNot Nothing
                                dropInfo = Nothing
                                '移动到新位置
                                moveDockInfo = item
                                ' Dock targets are re-laid out at once. Page targets wait for
                                ' hoverTimer, which restarts only when the hovered slot changes.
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
                    ElseIf p.X > item.RectIcon.Right AndAlso moveDockInfo IsNot item Then
                        If moveDockInfo IsNot Nothing Then
                            If moveDockInfo.Index - 1 = item.Index Then Continue For
                        ElseIf selectedInfo.Index - 1 = item.Index Then
                            Continue For
                        End If
                        addshowNext = dropInfo IsNot Nothing
                        dropInfo = Nothing
                        '移动到新位置
                        moveDockInfo = item
                        If item.IsMain Then
                            ' True because the icon goes after the target slot.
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
                    If item.Index >= selectList.Items.Count Then
                        listMoveInfo = listDockRect(selectList.Items.Count - 1)
                        __MovePModel()
                    End If
                Else
                    If Not hoverTime AndAlso item Is listDragInfo Then Continue For
                    ' In a folder, the icon image itself is not a target, because icons cannot be
                    ' dropped into each other there.
                    If item.RectIcon.Contains(p) Then Continue For
                    If p.X < item.RectIcon.Left Then
                        If listMoveInfo IsNot item Then
                            If listMoveInfo IsNot Nothing Then
                                If listMoveInfo.Index + 1 = item.Index Then Continue For
                            ElseIf listDragInfo.Index + 1 = item.Index Then
                                Continue For
                            End If
                            listMoveInfo = listRect(item.Index)
                            __MovePModel()
                        End If
                    ElseIf p.X > item.RectIcon.Right AndAlso listMoveInfo IsNot item Then
                        If listMoveInfo IsNot Nothing Then
                            If listMoveInfo.Index - 1 = item.Index Then Continue For
                        ElseIf listDragInfo.Index - 1 = item.Index Then
                            Continue For
                        End If
                        listMoveInfo = listRect(item.Index)
                        If listMoveInfo.Index >= selectList.Items.Count Then
                            listMoveInfo = listRect(item.Index)
                        End If
                        __MovePModel()
                    End If
                End If
            Next
        End Sub
#End Region

#Region "卸载"
        Private Function __IconDrop() As Boolean
            ' Uninstall only applies to IconItem entries of ApplicationType.User. Folders and
            ' other app types return False without raising the event.
            If selectedInfo.IsMain Then
                '主屏图标
                If dockPage Is Nothing OrElse dockPage.ListIcons.Count <= selectedInfo.Index Then
                    Return False
                End If
                Dim item As IconBase = dockPage.ListIcons(selectedInfo.Index)
                If Not TypeOf item Is IconItem Then
                    Return False
                End If
                Dim itemValue As IconItem = DirectCast(item, IconItem)
                If itemValue.AppType <> ApplicationType.User Then
                    Return False
                End If
                Dim ev As New UninstallEventArgs(itemValue.DisplayIdentifier, itemValue.Name)
                isUniEnabled = False
                ' Handlers may set Cancel. Nothing is removed from the page data unless they leave
                ' it False.
                RaiseEvent Uninstall(Me, ev)
                If ev.Cancel Then
                    Return False
                End If
                dockPage.ListIcons.Remove(itemValue)
                ' The dock rects are rebuilt because the dock just lost an icon. Refresh then
                ' paints synchronously, so the removal is visible before returning.
                __SetMainRect(0, -1, -1, -1)
                __RefreshIcons(False)
                Refresh()
                Return True
            End If

            If mainPage Is Nothing Then
                Return False
            End If
            If mainPage.ListIcons.Count <= selectedInfo.Index Then
                Return False
            End If
            Dim pageItem As IconBase = mainPage.ListIcons(selectedInfo.Index)
            If Not TypeOf pageItem Is IconItem Then
                Return False
            End If
            Dim pageItemValue As IconItem = DirectCast(pageItem, IconItem)
            If pageItemValue.AppType <> ApplicationType.User Then
                Return False
            End If
            Dim pageEv As New UninstallEventArgs(pageItemValue.DisplayIdentifier, pageItemValue.Name)
            isUniEnabled = False
            RaiseEvent Uninstall(Me, pageEv)
            If pageEv.Cancel Then
                Return False
            End If
            mainPage.ListIcons.Remove(pageItemValue)
            __RefreshIcons(False)
            Refresh()
            Return True
        End Function
#End Region

#Region "设置图片背景"
        Private Sub __ClearImage()
            Try
                ' Only the values are disposed here, not the key images.
                For Each img As Image In screenListImg.Values
                    img.Dispose()
                Next
                screenListImg.Clear()
            Catch ex As Exception

            End Try
        End Sub
#End Region

#Region "截图"
        Private Function __GetScreenImg(item As IconBase) As Bitmap
            Dim newImg As Bitmap
            Dim g As Graphics
            Dim iconSize As Size = info.IconSize
            ' The image is one icon wide and as tall as __ConHeight reports for info. The caller
            ' receives a new Bitmap.
            newImg = New Bitmap(iconSize.Width, __ConHeight(info).Height)
            g = Graphics.FromImage(newImg)
            g.InterpolationMode = InterpolationMode.HighQualityBicubic
            ' Cleared to transparent so that anything outside the drawn icon stays see-through.
            g.Clear(Color.Transparent)
            __DrawableItem(g, item, New tbIconInfo(New Rectangle(0, 0, newImg.Width, newImg.Height)), True, False)
            Return newImg
        End Function
#End Region

#Region "长按退出，取消选取"
        ''' <summary>
        ''' 取消选取
        ''' </summary>
        Private Sub __LongClicked(sender As Object, e As MouseEventArgs)
            ' Drop highlights are cleared only when showMain is False.
            If Not showMain Then
                For Each item As tbIconInfo In listMainRect
                    item.DropEnter = False
                Next
                For Each item As tbIconInfo In listViewRect
                    item.DropEnter = False
                Next
            End If
            ' The drag image is disposed and set to Nothing so a later drag starts without it.
            If rgbaViewImg IsNot Nothing Then
                rgbaViewImg.Dispose()
                rgbaViewImg = Nothing
            End If
            If controlImg IsNot Nothing Then
                controlImg.Hide()
            End If
            Invalidate()
            __UpdatePageView(__GetPageOwner(IconHoverControl), __GetPageState(IconHoverControl.PageView))
        End Sub
#End Region

#Region "按下控件"
        Private Sub __PressControl(sender As Object, e As MouseEventArgs)
            Dim pointIn As Point = ControlUtils.GetClientPoint(controlImg, e.Location)
            Dim locationPoint As New Point(pointIn.X + controlImg.Width \ 2, pointIn.Y + controlImg.Height \ 2)
            controlImg.Location = locationPoint
        End Sub
#End Region
    End Class
End Namespace
