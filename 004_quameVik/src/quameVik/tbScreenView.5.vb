Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik

    Partial Public Class tbScreenView
        Inherits Control

#Region "Fields"
        Private _iconPageDetail As IconPage
        Private _iconPageMain As IconPage
        Private _listIconDetail As List(Of tbIconInfo)
        Private _listIconMain As List(Of tbIconInfo)
        Private _listIconFolder As List(Of tbIconInfo)
        Private _moveForm As PNGForm
        Private _bitmapDragDrop As Bitmap
        Private _iconDragDrop As tbIconInfo
        Private _iconDragOver As tbIconInfo
        Private _iconFolderDrag As tbIconInfo
        Private _folderOpened As IconList
        Private _iconFolder As tbIconInfo
        Private _isFolderOpen As Boolean
        Private _rectButton As Rectangle
        Private _rectDock As Rectangle
        Private _mouseStateButton As MouseStates
        Private _mouseStateDock As MouseStates
        Private _imageButton As Image
        Private _isMouseDown As Boolean
        Private _pointMouseDown As Point
        Private _iconMoved As Boolean
        Private _timeIconMoved As DateTime
#End Region

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If Not Me._isMouseDown Then
                Return
            End If
            ' Moves that IsNearPoint treats as close to the press point are ignored, so a plain
            ' click or double-click never starts a drag.
            If Me.IsNearPoint(Me._pointMouseDown, e.Location) Then
                Return
            End If

            If Me._isFolderOpen Then
                Dim invalidateDock As Boolean = False
                Dim invalidateButton As Boolean = False

                If Me._rectButton.Contains(e.Location) Then
                    If Me._mouseStateButton <> MouseStates.MouseOver Then
                        Me._mouseStateButton = MouseStates.MouseOver
                        Me._mouseStateDock = MouseStates.MouseOver
                        Me._imageButton = My.Resources.icon_button_hover
                        invalidateButton = True
                    End If
                ElseIf Me._rectDock.Contains(e.Location) Then
                    If Me._mouseStateDock <> MouseStates.MouseOver Then
                        Me._mouseStateButton = MouseStates.MouseLeave
                        Me._mouseStateDock = MouseStates.MouseOver
                        Me._imageButton = My.Resources.icon_button
                        invalidateDock = True
                    End If
                Else
                    If Me._mouseStateDock <> MouseStates.MouseLeave Then
                        invalidateDock = True
                    ElseIf Me._mouseStateButton <> MouseStates.MouseLeave Then
                        invalidateButton = True
                    End If
                    Me._mouseStateButton = MouseStates.MouseLeave
                    Me._mouseStateDock = MouseStates.MouseLeave
                    Me._imageButton = My.Resources.icon_button
                End If

                ' At most one region is repainted per move, and the dock takes precedence over the
                ' button. The region can be disposed right away because Invalidate has already
                ' added it to the update region.
                If invalidateDock Then
                    Dim regionDock As New Region(Me._rectDock)
                    Me.Invalidate(regionDock)
                    regionDock.Dispose()
                ElseIf invalidateButton Then
                    Dim regionButton As New Region(Me._rectButton)
                    Me.Invalidate(regionButton)
                    regionButton.Dispose()
                End If

                ' This corrects the dock state set above. When the pointer is on the button but
                ' outside the dock rectangle, the dock ends as MouseLeave.
                If Me._rectDock.Contains(e.Location) Then
                    If Me._mouseStateDock <> MouseStates.MouseOver Then
                        Me._mouseStateDock = MouseStates.MouseOver
                    End If
                ElseIf Me._mouseStateDock <> MouseStates.MouseLeave Then
                    Me._mouseStateDock = MouseStates.MouseLeave
                End If

                If Me._iconFolderDrag Is Nothing Then
                    Return
                End If
                If Not Me._iconFolderDrag.IsMouseDown Then
                    Return
                End If
                Me.DragFolderIcon(e.Location)
            Else
                ' With no folder open, nothing is highlighted and only page icons can be dragged.
                Me._mouseStateButton = MouseStates.MouseLeave
                Me._mouseStateDock = MouseStates.MouseLeave
                If Me._iconDragDrop Is Nothing Then
                    Return
                End If
                If Not Me._iconDragDrop.IsMouseDown Then
                    Return
                End If
                ' On the first drag move the hovered slot starts as the source slot, so the
                ' preview begins with nothing shifted.
                If Me._iconDragOver Is Nothing Then
                    Me._iconDragOver = Me._iconDragDrop
                End If
                Me.DragIcon(e.Location)
            End If
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
            Dim info As tbIconInfo
            Dim icon As IconBase
            MyBase.OnMouseDoubleClick(e)
            If Me._isFolderOpen Then
                Return
            End If

            ' The detail page is searched before the main page. The loop is bounded by the page's
            ' icon count but indexes _listIconDetail, so that list must have at least as many
            ' slots.
            For index As Integer = 0 To Me.PageDetail.ListIcons.Count - 1
                info = Me._listIconDetail(index)
                If info.RectIcon.Contains(e.Location) Then
                    icon = Me.PageDetail.ListIcons(index)
                    If TypeOf icon Is IconList AndAlso CType(icon, IconList).ListType = iListType.Folder Then
                        Me._iconFolder = info
                        Me.SetFolderTitle("")
                        Me.OpenFolder(Nothing, Nothing)
                    End If
                    ' Any hit ends the search, even on an icon that is not a folder, so the main
                    ' page is not checked after a detail-page hit.
                    Return
                End If
            Next

            For index As Integer = 0 To Me.PageMain.ListIcons.Count - 1
                info = Me._listIconMain(index)
                If info.RectIcon.Contains(e.Location) Then
                    icon = Me.PageMain.ListIcons(index)
                    If TypeOf icon Is IconList AndAlso CType(icon, IconList).ListType = iListType.Folder Then
                        Me._iconFolder = info
                        Me.SetFolderTitle("")
                        Me.OpenFolder(Nothing, Nothing)
                    End If
                    Return
                End If
            Next
        End Sub

        Private Sub PrepareMoveForm(ByVal icon As IconBase, ByVal location As Point)
            ' The floating form is created once and reused for later drags, so its handlers are
            ' attached only once. Its own MouseUp and MouseMove are handled because it sits under
            ' the cursor during a drag.
            If Me._moveForm Is Nothing Then
                Me._moveForm = New PNGForm()
                With Me._moveForm
                    AddHandler .MouseUp, AddressOf MoveForm_MouseUp
                    AddHandler .MouseMove, AddressOf MoveForm_MouseMove
                End With
                Me._moveForm.StartPosition = FormStartPosition.Manual
                Me._moveForm.Size = Me._screenInfo.IconSize
                Me._moveForm.ShowInTaskbar = False
                Me._moveForm.Text = ""
                Me._moveForm.CanbeMove = False
                Me._moveForm.TopLevel = True
                Me._moveForm.TopMost = True
            End If
            Me._bitmapDragDrop = Me.GetIconBitmap(icon)
            Me._moveForm.SetPngBackground(Me._bitmapDragDrop, 180)
            Me._moveForm.Location = location
        End Sub

        Private Sub MoveIconCore(ByVal location As Point)
            Dim icon As IconBase = Nothing
            If Me._iconDragDrop.IsMain Then
                ' Records the page and slot the drag came from before the slot is cleared below.
                icon = Me._iconPageMain.ListIcons(Me._iconDragDrop.Index)
                Me._iconDragDrop.PageIndex = Me.GetPageIndex(Me._iconPageMain)
            Else
                icon = Me._iconPageDetail.ListIcons(Me._iconDragDrop.Index)
                Me._iconDragDrop.PageIndex = Me.GetPageIndex(Me.PageDetail)
            End If
            Me._iconDragDrop.IconIndex = Me._iconDragDrop.Index

            ' Centres the floating copy on the cursor. An icon size of 60x60 at cursor (200,300)
            ' puts the form at (170,270).
            Dim pt As New Point(location.X - Me._screenInfo.IconSize.Width \ 2, location.Y - Me._screenInfo.IconSize.Height \ 2)
            Me.PrepareMoveForm(icon, pt)
            ' Clearing the slot draws it as a gap while the copy floats.
            Me._iconDragDrop.Item = Nothing
            Me.Invalidate()
            Me._moveForm.Show(Me)

            ' Showing the floating form activates it, so the top-level form holding this control
            ' is activated again.
            Dim ctl As Control = Me
            Do While ctl.Parent IsNot Nothing
                ctl = ctl.Parent
            Loop
            If TypeOf ctl Is Form Then
                CType(ctl, Form).Activate()
            End If
        End Sub

        Private Sub MoveFolderIconCore(ByVal location As Point)
            ' A slot past the folder's last item is empty, so there is nothing to drag.
            If Me._iconFolderDrag.Index >= Me._folderOpened.Items.Count Then
                Return
            End If
            Dim icon As IconBase = Me._folderOpened.Items(Me._iconFolderDrag.Index)
            Me._iconFolderDrag.IconIndex = Me._iconFolderDrag.Index

            Dim pt As New Point(location.X - Me._screenInfo.IconSize.Width \ 2, location.Y - Me._screenInfo.IconSize.Height \ 2)
            Me.PrepareMoveForm(icon, pt)
            Me._iconFolderDrag.Item = Nothing
            Me.Invalidate()
            Me._moveForm.Show(Me)

            Dim ctl As Control = Me
            Do While ctl.Parent IsNot Nothing
                ctl = ctl.Parent
            Loop
            If TypeOf ctl Is Form Then
                CType(ctl, Form).Activate()
            End If
        End Sub

        ''' <summary>
        ''' Rebuilds every slot from the pages. With dropSameIcon set, the dragged source slot stays
        ''' empty. Slots past a page's icon count are emptied. Only main-page slots have PageIndex
        ''' and IconIndex reset to -1 here.
        ''' </summary>
        Private Sub UpdateIconDetail(Optional ByVal dropSameIcon As Boolean = False)
            Dim info As tbIconInfo
            Dim i As Integer

            For i = 0 To Me._listIconDetail.Count - 1
                info = Me._listIconDetail(i)
                If dropSameIcon AndAlso info Is Me._iconDragDrop Then
                    info.Item = Nothing
                ElseIf i < Me._iconPageDetail.ListIcons.Count Then
                    info.Item = Me._iconPageDetail.ListIcons(i)
                Else
                    info.Item = Nothing
                End If
            Next

            For i = 0 To Me._listIconMain.Count - 1
                info = Me._listIconMain(i)
                If dropSameIcon AndAlso info Is Me._iconDragDrop Then
                    info.Item = Nothing
                Else
                    If i < Me._iconPageMain.ListIcons.Count Then
                        info.Item = Me._iconPageMain.ListIcons(i)
                    Else
                        info.Item = Nothing
                    End If
                    info.PageIndex = -1
                    info.IconIndex = -1
                End If
            Next
        End Sub

        ''' <summary>
        ''' Folder slots past the folder's item count are emptied. Every slot's page and icon index
        ''' is reset to -1.
        ''' </summary>
        Private Sub UpdateFolderIconInfo()
            Dim info As tbIconInfo
            For i As Integer = 0 To Me._listIconFolder.Count - 1
                info = Me._listIconFolder(i)
                If i >= Me._folderOpened.Items.Count Then
                    info.Item = Nothing
                Else
                    info.Item = Me._folderOpened.Items(i)
                End If
                info.PageIndex = -1
                Me.SetIconIndex(info, -1)
            Next
        End Sub

        ''' <summary>
        ''' Previews where icons will land without changing the pages. Dragging from slot 5 over
        ''' slot 2 empties slot 2 and shows items 2..4 in slots 3..5. Dragging from slot 2 over slot
        ''' 5 shows items 3..5 in slots 2..4 and empties slot 5. Slots outside that range keep their
        ''' own item.
        ''' </summary>
        Private Sub UpdateIconDragOver()
            Me._iconMoved = True

            If Me._iconDragOver.IsMain Then
                For i As Integer = 0 To Me._listIconMain.Count - 1
                    If i = Me._iconDragOver.Index Then
                        Me._listIconMain(i).Item = Nothing
                    ElseIf i < Me._iconPageMain.ListIcons.Count Then
                        If Me._iconDragOver.Index < Me._iconDragDrop.Index Then
                            If i < Me._iconDragOver.Index Then
                                Me._listIconMain(i).Item = Me._iconPageMain.ListIcons(i)
                            ElseIf i <= Me._iconDragDrop.Index Then
                                Me._listIconMain(i).Item = Me._iconPageMain.ListIcons(i - 1)
                            Else
                                Me._listIconMain(i).Item = Me._iconPageMain.ListIcons(i)
                            End If
                        Else
                            If i < Me._iconDragDrop.Index Then
                                Me._listIconMain(i).Item = Me._iconPageMain.ListIcons(i)
                            ElseIf i <= Me._iconDragOver.Index Then
                                If i + 1 < Me._iconPageMain.ListIcons.Count Then
                                    Me._listIconMain(i).Item = Me._iconPageMain.ListIcons(i + 1)
                                End If
                            Else
                                Me._listIconMain(i).Item = Me._iconPageMain.ListIcons(i)
                            End If
                        End If
                    Else
                        Me._listIconMain(i).Item = Nothing
                    End If
                Next

            ElseIf Me._iconDragDrop.PageIndex = Me.GetPageIndex(Me._iconPageDetail) Then
                ' Same shift as the main page, applied when the drag started on the shown detail
                ' page.
                For i As Integer = 0 To Me._listIconDetail.Count - 1
                    If i = Me._iconDragOver.Index Then
                        Me._listIconDetail(i).Item = Nothing
                    ElseIf i < Me._iconPageDetail.ListIcons.Count Then
                        If Me._iconDragOver.Index < Me._iconDragDrop.Index Then
                            If i < Me._iconDragOver.Index Then
                                Me._listIconDetail(i).Item = Me._iconPageDetail.ListIcons(i)
                            ElseIf i <= Me._iconDragDrop.Index Then
                                Me._listIconDetail(i).Item = Me._iconPageDetail.ListIcons(i - 1)
                            Else
                                Me._listIconDetail(i).Item = Me._iconPageDetail.ListIcons(i)
                            End If
                        Else
                            If i < Me._iconDragDrop.Index Then
                                Me._listIconDetail(i).Item = Me._iconPageDetail.ListIcons(i)
                            ElseIf i <= Me._iconDragOver.Index Then
                                If i + 1 < Me._iconPageDetail.ListIcons.Count Then
                                    Me._listIconDetail(i).Item = Me._iconPageDetail.ListIcons(i + 1)
                                Else
                                    Me._listIconDetail(i).Item = Nothing
                                End If
                            Else
                                Me._listIconDetail(i).Item = Me._iconPageDetail.ListIcons(i)
                            End If
                        End If
                    Else
                        Me._listIconDetail(i).Item = Nothing
                    End If
                Next

            Else
                ' Reached when the drag source is not the shown detail page. Every item from the
                ' hovered slot on moves right by one, and the hovered slot stays empty. lastIndex
                ' is one past the last item, so the item pushed out still has a slot, but never
                ' past the last slot. With 4 items and 20 slots over slot 1, slots 2..4 show items
                ' 1..3. When the page is full, its last item is not shown.
                Dim lastIndex As Integer = Me._iconPageDetail.ListIcons.Count
                If lastIndex > Me._listIconDetail.Count - 1 Then
                    lastIndex = Me._listIconDetail.Count - 1
                End If
                For i As Integer = 0 To lastIndex
                    If i < Me._iconDragOver.Index Then
                        Me._listIconDetail(i).Item = Me._iconPageDetail.ListIcons(i)
                    ElseIf i > Me._iconDragOver.Index Then
                        Me._listIconDetail(i).Item = Me._iconPageDetail.ListIcons(i - 1)
                    Else
                        Me._listIconDetail(i).Item = Nothing
                    End If
                Next
            End If

            Me._timeIconMoved = Now
            Me.Invalidate()
        End Sub

    End Class

End Namespace
