' Turns mouse movement and double-clicks on the screen view into hover feedback and icon dragging.
' OnMouseMove does nothing until the button is held and the pointer has moved away from the press
' point. After that, an open folder gets hover tracking for a home button and a menu strip plus
' dragging of the pressed folder icon, and otherwise the hot page icon is dragged. MoveIconCore
' and MoveFolderIconCore lift an icon into a floating top-most PNGForm centred on the pointer and
' empty its slot. UpdateIconDragOver previews the reorder by reassigning slot Items, with _IconHot
' as the origin slot and _IconTmp as the slot under the pointer, while UpdateIconDetail and
' UpdateFolderIconInfo refill slots from the pages or folder list.
Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik

    Partial Public Class tbScreenView
        Inherits Control

#Region "Fields"
        ''' <summary>
        ''' True while a folder is open; this switches both mouse handlers to folder behaviour.
        ''' </summary>
        Private _isFolderOpen As Boolean
        ''' <summary>
        ''' Hover state of the home button area (rectHome), compared before each change so the area
        ''' is repainted only when the state actually flips.
        ''' </summary>
        Private _mouseStateButton As MouseStates
        ''' <summary>
        ''' Hover state of the menu strip area (rectMenu), tracked the same way as the button state.
        ''' </summary>
        Private _mouseStateDock As MouseStates
        ''' <summary>
        ''' Gate for OnMouseMove: movement is ignored unless a press is in progress.
        ''' </summary>
        Private _isMouseDown As Boolean
        ''' <summary>
        ''' Set by UpdateIconDragOver once a reorder preview has been drawn.
        ''' </summary>
        Private _iconMoved As Boolean
        ''' <summary>
        ''' Time of the last reorder preview, stamped by UpdateIconDragOver.
        ''' </summary>
        Private _timeIconMoved As DateTime
#End Region

        Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If Not Me._isMouseDown Then
                Return
            End If
            ' Moves that IsNearPoint judges close to the press point are ignored, so a press with
            ' slight jitter does not start hover changes or a drag.
            If Me.IsNearPoint(Me.mouseDownPoint, e.Location) Then
                Return
            End If

            If Me._isFolderOpen Then
                Dim invalidateDock As Boolean = False
                Dim invalidateButton As Boolean = False

                If Me.rectHome.Contains(e.Location) Then
                    ' Entering the home button marks both states MouseOver and swaps in the hover
                    ' image for the split button.
                    If Me._mouseStateButton <> MouseStates.MouseOver Then
                        Me._mouseStateButton = MouseStates.MouseOver
                        Me._mouseStateDock = MouseStates.MouseOver
                        Me.MenuSplit = My.Resources.icon_button_hover
                        invalidateButton = True
                    End If
                ElseIf Me.rectMenu.Contains(e.Location) Then
                    If Me._mouseStateDock <> MouseStates.MouseOver Then
                        Me._mouseStateButton = MouseStates.MouseLeave
                        Me._mouseStateDock = MouseStates.MouseOver
                        Me.MenuSplit = My.Resources.icon_button
                        invalidateDock = True
                    End If
                Else
                    ' On leaving both areas, at most one area is repainted, and the menu strip
                    ' takes precedence over the button.
                    If Me._mouseStateDock <> MouseStates.MouseLeave Then
                        invalidateDock = True
                    ElseIf Me._mouseStateButton <> MouseStates.MouseLeave Then
                        invalidateButton = True
                    End If
                    Me._mouseStateButton = MouseStates.MouseLeave
                    Me._mouseStateDock = MouseStates.MouseLeave
                    Me.MenuSplit = My.Resources.icon_button
                End If

                ' The ElseIf means a single move never repaints both rectangles. Each Region is
                ' disposed right after Invalidate because it wraps a GDI+ resource.
                If invalidateDock Then
                    Dim regionDock As New Region(Me.rectMenu)
                    Me.Invalidate(regionDock)
                    regionDock.Dispose()
                ElseIf invalidateButton Then
                    Dim regionButton As New Region(Me.rectHome)
                    Me.Invalidate(regionButton)
                    regionButton.Dispose()
                End If

                ' This re-syncs the dock state with the actual pointer position. When the pointer
                ' is in rectHome but outside rectMenu, it undoes the MouseOver set above, so a
                ' later move into rectMenu still counts as a change and repaints.
                If Me.rectMenu.Contains(e.Location) Then
                    If Me._mouseStateDock <> MouseStates.MouseOver Then
                        Me._mouseStateDock = MouseStates.MouseOver
                    End If
                ElseIf Me._mouseStateDock <> MouseStates.MouseLeave Then
                    Me._mouseStateDock = MouseStates.MouseLeave
                End If

                ' A folder icon is dragged only if one was pressed and it still reports its button
                ' as down.
                If Me.IconListDown Is Nothing Then
                    Return
                End If
                If Not Me.IconListDown.IsMouseDown Then
                    Return
                End If
                Me.DragFolderIcon(e.Location)
            Else
                ' Both hover states are reset here, so reopening a folder starts from a clean
                ' MouseLeave state.
                Me._mouseStateButton = MouseStates.MouseLeave
                Me._mouseStateDock = MouseStates.MouseLeave
                If Me._IconHot Is Nothing Then
                    Return
                End If
                If Not Me._IconHot.IsMouseDown Then
                    Return
                End If
                ' At the start of a drag, the hover slot is seeded with the origin slot, so the
                ' first preview shows no shift.
                If Me._IconTmp Is Nothing Then
                    Me._IconTmp = Me._IconHot
                End If
                Me.DragIcon(e.Location)
            End If
        End Sub

        ''' <summary>
        ''' A double-click opens a folder icon on the detail or main page, and only while no folder
        ''' is already open. A hit on a non-folder icon still ends the search without doing
        ''' anything.
        ''' </summary>
        Protected Overrides Sub OnMouseDoubleClick(ByVal e As MouseEventArgs)
            Dim info As tbIconInfo
            Dim icon As IconBase
            MyBase.OnMouseDoubleClick(e)
            If Me._isFolderOpen Then
                Return
            End If

            ' The detail page is searched before the main page. The loop is bounded by the page's
            ' icon count but indexes _CurrentDockList, so that list must have at least as many
            ' slots.
            For index As Integer = 0 To Me.PageDetail.ListIcons.Count - 1
                info = Me._CurrentDockList(index)
                If info.RectIcon.Contains(e.Location) Then
                    icon = Me.PageDetail.ListIcons(index)
                    If TypeOf icon Is IconList AndAlso CType(icon, IconList).ListType = iListType.Folder Then
                        ' dropInfo records the clicked slot before OpenFolder is called with no
                        ' sender or arguments.
                        Me.dropInfo = info
                        Welmero.CoreFoundation.Common.Log("")
                        Me.OpenFolder(Nothing, Nothing)
                    End If
                    Return
                End If
            Next

            ' The main page is searched the same way, with its icon list paired index by index
            ' against _CurrentMainList.
            For index As Integer = 0 To Me.PageMain.ListIcons.Count - 1
                info = Me._CurrentMainList(index)
                If info.RectIcon.Contains(e.Location) Then
                    icon = Me.PageMain.ListIcons(index)
                    If TypeOf icon Is IconList AndAlso CType(icon, IconList).ListType = iListType.Folder Then
                        Me.dropInfo = info
                        Welmero.CoreFoundation.Common.Log("")
                        Me.OpenFolder(Nothing, Nothing)
                    End If
                    Return
                End If
            Next
        End Sub

        ''' <summary>
        ''' Positions the floating drag window and paints it with the icon's image.
        ''' </summary>
        Private Sub PrepareMoveForm(ByVal icon As IconBase, ByVal location As Point)
            ' The window and its MouseUp and MouseMove handlers are created only once, so later
            ' drags reuse it without attaching the handlers twice.
            If Me._ACMDeviceView Is Nothing Then
                Me._ACMDeviceView = New PNGForm()
                With Me._ACMDeviceView
                    AddHandler .MouseUp, AddressOf __LongClicked
                    AddHandler .MouseMove, AddressOf __PressControl
                End With
                ' Manual start position makes the assigned Location take effect, instead of the
                ' window being placed automatically.
                Me._ACMDeviceView.StartPosition = FormStartPosition.Manual
                Me._ACMDeviceView.Size = Me._screenInfo.IconSize
                Me._ACMDeviceView.ShowInTaskbar = False
                Me._ACMDeviceView.Text = ""
                Me._ACMDeviceView.CanbeMove = False
                Me._ACMDeviceView.TopLevel = True
                Me._ACMDeviceView.TopMost = True
            End If
            ' The image is rebuilt from the given icon on every call, so a reused window always
            ' shows the icon currently being dragged.
            Me._BitmapImage = Me.__GetScreenImg(icon)
            Me._ACMDeviceView.SetPngBackground(Me._BitmapImage, 180)
            Me._ACMDeviceView.Location = location
        End Sub

        ''' <summary>
        ''' Lifts the hot icon out of its page: it takes the icon from the main or detail list by
        ''' IsMain and records the page and icon index as the drag origin.
        ''' </summary>
        Private Sub MoveIconCore(ByVal location As Point)
            Dim icon As IconBase = Nothing
            If Me._IconHot.IsMain Then
                icon = Me._PageMain.ListIcons(Me._IconHot.Index)
                Me._IconHot.PageIndex = Me._PageMain.Index
            Else
                icon = Me._PageDetail.ListIcons(Me._IconHot.Index)
                Me._IconHot.PageIndex = Me.PageDetail.Index
            End If
            Me._IconHot.IconIndex = Me._IconHot.Index

            ' The window is centred on the pointer. For example, a 60×60 icon size with the
            ' pointer at (200,150) places the window at (170,120).
            Dim pt As New Point(location.X - Me._screenInfo.IconSize.Width \ 2, location.Y - Me._screenInfo.IconSize.Height \ 2)
            Me.PrepareMoveForm(icon, pt)
            ' Clearing Item before Invalidate makes the origin slot paint as empty while the icon
            ' floats.
            Me._IconHot.Item = Nothing
            Me.Invalidate()
            Me._ACMDeviceView.Show(Me)

            ' The window is shown owned by this control. The control chain is then walked up to
            ' the top and, if the root is a Form, it is activated again.
            Dim ctl As Control = Me
            Do While ctl.Parent IsNot Nothing
                ctl = ctl.Parent
            Loop
            If TypeOf ctl Is Form Then
                CType(ctl, Form).Activate()
            End If
        End Sub

        Private Sub MoveFolderIconCore(ByVal location As Point)
            ' An index past the end of the folder's items aborts the lift before anything is
            ' changed.
            If Me.IconListDown.Index >= Me._IconList.Items.Count Then
                Return
            End If
            Dim icon As IconBase = Me._IconList.Items(Me.IconListDown.Index)
            Me.IconListDown.IconIndex = Me.IconListDown.Index

            Dim pt As New Point(location.X - Me._screenInfo.IconSize.Width \ 2, location.Y - Me._screenInfo.IconSize.Height \ 2)
            Me.PrepareMoveForm(icon, pt)
            Me.IconListDown.Item = Nothing
            Me.Invalidate()
            Me._ACMDeviceView.Show(Me)

            Dim ctl As Control = Me
            Do While ctl.Parent IsNot Nothing
                ctl = ctl.Parent
            Loop
            If TypeOf ctl Is Form Then
                CType(ctl, Form).Activate()
            End If
        End Sub

        ''' <summary>
        ''' Refills every dock and main slot from its page by position. Slots beyond a page's icon
        ''' count are emptied, and with dropSameIcon the _IconHot slot is left empty. Only main-page
        ''' slots that are refilled have their PageIndex and IconIndex reset to -1.
        ''' </summary>
        Private Sub UpdateIconDetail(Optional ByVal dropSameIcon As Boolean = False)
            Dim info As tbIconInfo
            Dim i As Integer

            For i = 0 To Me._CurrentDockList.Count - 1
                info = Me._CurrentDockList(i)
                If dropSameIcon AndAlso info Is Me._IconHot Then
                    info.Item = Nothing
                ElseIf i < Me._PageDetail.ListIcons.Count Then
                    info.Item = Me._PageDetail.ListIcons(i)
                Else
                    info.Item = Nothing
                End If
            Next

            For i = 0 To Me._CurrentMainList.Count - 1
                info = Me._CurrentMainList(i)
                If dropSameIcon AndAlso info Is Me._IconHot Then
                    info.Item = Nothing
                Else
                    If i < Me._PageMain.ListIcons.Count Then
                        info.Item = Me._PageMain.ListIcons(i)
                    Else
                        info.Item = Nothing
                    End If
                    info.PageIndex = -1
                    info.IconIndex = -1
                End If
            Next
        End Sub

        ''' <summary>
        ''' Folder slots are filled by position from _IconList. Surplus slots are emptied, and every
        ''' slot's origin indices are reset to -1.
        ''' </summary>
        Private Sub UpdateFolderIconInfo()
            Dim info As tbIconInfo
            For i As Integer = 0 To Me._NoPagaMainList.Count - 1
                info = Me._NoPagaMainList(i)
                If i >= Me._IconList.Items.Count Then
                    info.Item = Nothing
                Else
                    info.Item = Me._IconList.Items(i)
                End If
                info.PageIndex = -1
                info.IconIndex = -1
            Next
        End Sub

        Private Sub UpdateIconDragOver()
            Me._iconMoved = True

            ' Reorder within the main page. If the pointer slot is before the origin, for example
            ' Tmp=2 and Hot=5, slot 2 is emptied and slots 3–5 show items 2–4. If it is after, for
            ' example Hot=2 and Tmp=5, slots 2–4 show items 3–5 and slot 5 is empty.
            If Me._IconTmp.IsMain Then
                For i As Integer = 0 To Me._CurrentMainList.Count - 1
                    If i = Me._IconTmp.Index Then
                        Me._CurrentMainList(i).Item = Nothing
                    ElseIf i < Me._PageMain.ListIcons.Count Then
                        If Me._IconTmp.Index < Me._IconHot.Index Then
                            If i < Me._IconTmp.Index Then
                                Me._CurrentMainList(i).Item = Me._PageMain.ListIcons(i)
                            ElseIf i <= Me._IconHot.Index Then
                                Me._CurrentMainList(i).Item = Me._PageMain.ListIcons(i - 1)
                            Else
                                Me._CurrentMainList(i).Item = Me._PageMain.ListIcons(i)
                            End If
                        Else
                            If i < Me._IconHot.Index Then
                                Me._CurrentMainList(i).Item = Me._PageMain.ListIcons(i)
                            ElseIf i <= Me._IconTmp.Index Then
                                If i + 1 < Me._PageMain.ListIcons.Count Then
                                    Me._CurrentMainList(i).Item = Me._PageMain.ListIcons(i + 1)
                                End If
                            Else
                                Me._CurrentMainList(i).Item = Me._PageMain.ListIcons(i)
                            End If
                        End If
                    Else
                        Me._CurrentMainList(i).Item = Nothing
                    End If
                Next

            ElseIf Me._IconHot.PageIndex = Me._PageDetail.Index Then
                For i As Integer = 0 To Me._CurrentDockList.Count - 1
                    If i = Me._IconTmp.Index Then
                        Me._CurrentDockList(i).Item = Nothing
                    ElseIf i < Me._PageDetail.ListIcons.Count Then
                        If Me._IconTmp.Index < Me._IconHot.Index Then
                            If i < Me._IconTmp.Index Then
                                Me._CurrentDockList(i).Item = Me._PageDetail.ListIcons(i)
                            ElseIf i <= Me._IconHot.Index Then
                                Me._CurrentDockList(i).Item = Me._PageDetail.ListIcons(i - 1)
                            Else
                                Me._CurrentDockList(i).Item = Me._PageDetail.ListIcons(i)
                            End If
                        Else
                            If i < Me._IconHot.Index Then
                                Me._CurrentDockList(i).Item = Me._PageDetail.ListIcons(i)
                            ElseIf i <= Me._IconTmp.Index Then
                                If i + 1 < Me._PageDetail.ListIcons.Count Then
                                    Me._CurrentDockList(i).Item = Me._PageDetail.ListIcons(i + 1)
                                Else
                                    Me._CurrentDockList(i).Item = Nothing
                                End If
                            Else
                                Me._CurrentDockList(i).Item = Me._PageDetail.ListIcons(i)
                            End If
                        End If
                    Else
                        Me._CurrentDockList(i).Item = Nothing
                    End If
                Next

            Else
                ' An icon coming from another page is previewed as an insertion: a gap opens at
                ' _IconTmp and later items shift right by one. For example, with 3 detail icons, 4
                ' slots and Tmp=1, the slots show item 0, gap, item 1, item 2. The loop end is
                ' capped at the last slot.
                Dim lastIndex As Integer = Me._PageDetail.ListIcons.Count
                If lastIndex > Me._CurrentDockList.Count - 1 Then
                    lastIndex = Me._CurrentDockList.Count - 1
                End If
                For i As Integer = 0 To lastIndex
                    If i < Me._IconTmp.Index Then
                        Me._CurrentDockList(i).Item = Me._PageDetail.ListIcons(i)
                    ElseIf i > Me._IconTmp.Index Then
                        Me._CurrentDockList(i).Item = Me._PageDetail.ListIcons(i - 1)
                    Else
                        Me._CurrentDockList(i).Item = Nothing
                    End If
                Next
            End If

            Me._timeIconMoved = Now
            Me.Invalidate()
        End Sub

    End Class

End Namespace
