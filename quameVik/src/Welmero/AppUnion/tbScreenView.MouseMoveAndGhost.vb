' Handles mouse input for the icon screen view: hover feedback for two buttons, starting icon
' drags with a floating ghost window, opening folders on double-click, and rebinding icon slots to
' page contents. mIsListing selects the mode. While it is set, pointer moves update the button
' hover states and drag the folder item in mMouseSource. Otherwise they drag the page icon in
' dragFrom. Both drag starts share one lazily created ghost form, sized to mSCM.IconSize and
' centred on the pointer. The refresh methods copy page or folder contents into slot lists by
' index and empty the leftover slots.
Imports Welmero.AppUnion

Namespace Welmero.AppUnion
    Partial Public Class tbScreenView
        Inherits Control

        ''' <summary>
        ''' 当前使用的mSCM
        ''' </summary>
        Private mSCM As tbScreenInfo
        Private mPageMain As Welmero.Device.IconPage
        ''' <summary>
        ''' 应用 桌面
        ''' </summary>
        Private mPageDetail As Welmero.Device.IconPage
        ''' <summary>
        ''' 应用 列表
        ''' </summary>
        Private mIconDetail As List(Of tbIconInfo)
        ''' <summary>
        ''' 应用抽屉 列表
        ''' </summary>
        Private mIconMain As List(Of tbIconInfo)
        ''' <summary>
        ''' 应用抽屉 文件夹子项
        ''' </summary>
        Private mIconListItems As List(Of tbIconInfo)

        ''' <summary>
        ''' Created on first use by ShowGhostForm and kept for later drags; its MouseUp and
        ''' MouseMove are routed to GhostForm_MouseUp and GhostForm_MouseMove.
        ''' </summary>
        Private mGhostForm As Welmero.Components.PNGForm
        ''' <summary>
        ''' Bitmap currently shown in the ghost form; each ShowGhostForm call replaces it.
        ''' </summary>
        Private ghostIMG As Bitmap
        ''' <summary>
        ''' 拖放源
        ''' </summary>
        Private dragFrom As tbIconInfo
        ''' <summary>
        ''' Set from dragFrom on the first drag move when still Nothing, so it keeps the first icon
        ''' dragged.
        ''' </summary>
        Private mCurrentListIcon As tbIconInfo
        ''' <summary>
        ''' Drag source in listing mode; its Index points into mListQueryIcons.Items.
        ''' </summary>
        Private mMouseSource As tbIconInfo
        Private mListQueryIcons As Welmero.Device.IconList
        Private mDoubleClickIcon As tbIconInfo

        ''' <summary>
        ''' Chooses the listing-mode branch in OnMouseMove and blocks double-click handling while
        ''' True.
        ''' </summary>
        Private mIsListing As Boolean

        Private mButtonRect As Rectangle
        Private mClearIconRect As Rectangle
        Private mDeleteState As Welmero.Components.MouseStates
        Private mClearIconState As Welmero.Components.MouseStates
        Private mClearIcon As Image
        ''' <summary>
        ''' 设置 是否可以 拖放
        ''' </summary>
        Private mEnableDrop As Boolean
        ''' <summary>
        ''' A move reported at exactly this point is ignored by OnMouseMove.
        ''' </summary>
        Private mDragStart As Point

        Protected Overrides Sub OnMouseMove(e As MouseEventArgs)
            MyBase.OnMouseMove(e)
            If Not mEnableDrop Then Return
            ' Without this return, a move event at the stored start point would run the hover and
            ' drag logic.
            If mDragStart = e.Location Then Return

            If mIsListing Then
                Dim blnClearChanged As Boolean = False
                Dim blnButtonChanged As Boolean = False

                ' Three zones are tested: the button, the clear icon, and elsewhere. Hovering the
                ' button also marks the clear icon hovered and swaps in the icon_clear_d image.
                If mButtonRect.Contains(e.Location) Then
                    If mDeleteState <> Welmero.Components.MouseStates.MouseHover Then
                        mDeleteState = Welmero.Components.MouseStates.MouseHover
                        mClearIconState = Welmero.Components.MouseStates.MouseHover
                        mClearIcon = My.Resources.icon_clear_d
                        blnButtonChanged = True
                    End If
                ElseIf mClearIconRect.Contains(e.Location) Then
                    If mClearIconState <> Welmero.Components.MouseStates.MouseHover Then
                        mDeleteState = Welmero.Components.MouseStates.MouseLeave
                        mClearIconState = Welmero.Components.MouseStates.MouseHover
                        mClearIcon = My.Resources.icon_clear_h
                        blnClearChanged = True
                    End If
                Else
                    ' On leaving both zones, only the one that was not already MouseLeave is
                    ' flagged for repaint; the clear icon is checked first.
                    If mClearIconState <> Welmero.Components.MouseStates.MouseLeave Then
                        blnClearChanged = True
                    ElseIf mDeleteState <> Welmero.Components.MouseStates.MouseLeave Then
                        blnButtonChanged = True
                    End If
                    mDeleteState = Welmero.Components.MouseStates.MouseLeave
                    mClearIconState = Welmero.Components.MouseStates.MouseLeave
                    mClearIcon = My.Resources.icon_clear
                End If

                ' At most one flag can be set on this pass, so only that rectangle's region is
                ' invalidated. The region is disposed right after use.
                If blnClearChanged Then
                    Dim rgnClear As New Region(mClearIconRect)
                    Invalidate(rgnClear)
                    rgnClear.Dispose()
                ElseIf blnButtonChanged Then
                    Dim rgnButton As New Region(mButtonRect)
                    Invalidate(rgnButton)
                    rgnButton.Dispose()
                End If

                blnClearChanged = False
                ' A second pass on the clear icon state alone. While the pointer is over the
                ' button rectangle, it keeps the state the first pass set.
                If mClearIconRect.Contains(e.Location) Then
                    If mClearIconState <> Welmero.Components.MouseStates.MouseHover Then
                        mClearIconState = Welmero.Components.MouseStates.MouseHover
                        blnClearChanged = True
                    End If
                ElseIf mClearIconState <> Welmero.Components.MouseStates.MouseLeave AndAlso Not mButtonRect.Contains(e.Location) Then
                    mClearIconState = Welmero.Components.MouseStates.MouseLeave
                    blnClearChanged = True
                End If

                ' A listing-mode drag only proceeds while the pressed source reports IsMouseDown.
                If mMouseSource Is Nothing Then Return
                If Not mMouseSource.IsMouseDown Then Return
                DragListIcon(e.Location)
            Else
                ' Outside listing mode, both hover states are reset without invalidating anything.
                mDeleteState = Welmero.Components.MouseStates.MouseLeave
                mClearIconState = Welmero.Components.MouseStates.MouseLeave

                If dragFrom Is Nothing Then Return
                If Not dragFrom.IsMouseDown Then Return
                If mCurrentListIcon Is Nothing Then
                    mCurrentListIcon = dragFrom
                End If
                DragIcon(e.Location)
            End If
        End Sub

        Protected Overrides Sub OnMouseDoubleClick(e As MouseEventArgs)
            MyBase.OnMouseDoubleClick(e)
            If mIsListing Then Return

            ' The loop runs to PageDetail.ListIcons.Count but indexes mIconDetail, so mIconDetail
            ' needs at least that many slots. Detail icons are checked before main-page icons.
            For i As Integer = 0 To PageDetail.ListIcons.Count - 1
                Dim info As tbIconInfo = mIconDetail(i)
                If info.RectIcon.Contains(e.Location) Then
                    Dim icon As Welmero.Device.IconBase = Me.PageDetail.ListIcons(i)
                    ' Only a folder-type IconList opens. A hit on any other icon returns at once,
                    ' so the main page is then not searched.
                    If Not (TypeOf icon Is Welmero.Device.IconList) OrElse CType(icon, Welmero.Device.IconList).ListType <> Welmero.Device.iListType.Folder Then
                        Return
                    End If
                    mDoubleClickIcon = info
                    WriteLog("")
                    OpenDetailList(Nothing, Nothing)
                    Return
                End If
            Next

            For i As Integer = 0 To PageMain.ListIcons.Count - 1
                Dim info As tbIconInfo = mIconMain(i)
                If info.RectIcon.Contains(e.Location) Then
                    Dim icon As Welmero.Device.IconBase = PageMain.ListIcons(i)
                    If Not (TypeOf icon Is Welmero.Device.IconList) Then Return
                    If CType(icon, Welmero.Device.IconList).ListType <> Welmero.Device.iListType.Folder Then Return
                    mDoubleClickIcon = info
                    WriteLog("")
                    OpenMainList(Nothing, Nothing)
                    Return
                End If
            Next
        End Sub

        ''' <summary>
        ''' The form is built only once, with manual positioning, no taskbar entry, not movable,
        ''' topmost. Every call sets the new image and location but does not show the form.
        ''' </summary>
        Private Sub ShowGhostForm(icon As Welmero.Device.IconBase, pt As Point)
            If mGhostForm Is Nothing Then
                mGhostForm = New Welmero.Components.PNGForm()
                With mGhostForm
                    AddHandler .MouseUp, AddressOf GhostForm_MouseUp
                    AddHandler .MouseMove, AddressOf GhostForm_MouseMove
                End With
                mGhostForm.StartPosition = FormStartPosition.Manual
                mGhostForm.Size = mSCM.IconSize
                mGhostForm.ShowInTaskbar = False
                mGhostForm.Text = ""
                mGhostForm.CanBeMove = False
                mGhostForm.AllowDrop = True
                mGhostForm.TopMost = True
            End If

            ghostIMG = CType(GetIconImage(icon), Bitmap)
            mGhostForm.SetPngBackground(ghostIMG, 180)
            mGhostForm.Location = pt
        End Sub

        ''' <summary>
        ''' Needs dragFrom to be set. IsDetail chooses which page its Index reads from, and that
        ''' page's Index and the icon index are recorded on dragFrom.
        ''' </summary>
        Private Sub StartDragIcon(pt As Point)
            Dim icon As Welmero.Device.IconBase = Nothing
            If dragFrom.IsDetail Then
                icon = mPageDetail.ListIcons(dragFrom.Index)
                dragFrom.PageIndex = mPageDetail.Index
            Else
                icon = mPageMain.ListIcons(dragFrom.Index)
                dragFrom.PageIndex = mPageMain.Index
            End If
            dragFrom.IconIndex = dragFrom.Index

            ' Centres the ghost on pt; with a 72x72 icon size and pt (200,150) the ghost is placed
            ' at (164,114).
            Dim ptGhost As New Point(pt.X - mSCM.IconSize.Width \ 2, pt.Y - mSCM.IconSize.Height \ 2)
            ShowGhostForm(icon, ptGhost)
            ' Clearing Item before Invalidate makes the source slot paint empty while its image
            ' follows the pointer.
            dragFrom.Item = Nothing
            Invalidate()
            mGhostForm.Show(Me)

            ' Walks up to the top-level parent and focuses it if it is a Form, so focus stays with
            ' the window rather than the ghost.
            Dim ctl As Control = Me
            Do While ctl.Parent IsNot Nothing
                ctl = ctl.Parent
            Loop
            If TypeOf ctl Is Form Then
                CType(ctl, Form).Focus()
            End If
        End Sub

        Private Sub StartDragListIcon(pt As Point)
            Dim icon As Welmero.Device.IconBase = Nothing
            ' An out-of-range index ends the call quietly, e.g. Index 3 with 3 items, and no ghost
            ' appears.
            If mMouseSource.Index >= mListQueryIcons.Items.Count Then Return

            icon = mListQueryIcons.Items(mMouseSource.Index)
            mMouseSource.IconIndex = mMouseSource.Index

            Dim ptGhost As New Point(pt.X - mSCM.IconSize.Width \ 2, pt.Y - mSCM.IconSize.Height \ 2)
            ShowGhostForm(icon, ptGhost)
            mMouseSource.Item = Nothing
            Invalidate()
            mGhostForm.Show(Me)

            Dim ctl As Control = Me
            Do While ctl.Parent IsNot Nothing
                ctl = ctl.Parent
            Loop
            If TypeOf ctl Is Form Then
                CType(ctl, Form).Focus()
            End If
        End Sub

        ''' <summary>
        ''' Rebinds each slot to the page icon at the same index. With 20 main slots and 5 icons,
        ''' slots 5 to 19 become empty. When blnDragging is True, the dragFrom slot is left empty in
        ''' both lists.
        ''' </summary>
        Private Sub RefreshIcons(Optional blnDragging As Boolean = False)
            For i As Integer = 0 To mIconDetail.Count - 1
                Dim info As tbIconInfo = mIconDetail(i)
                If blnDragging AndAlso info Is dragFrom Then
                    info.Item = Nothing
                ElseIf i < mPageDetail.ListIcons.Count Then
                    info.Item = mPageDetail.ListIcons(i)
                Else
                    info.Item = Nothing
                End If
            Next

            For i As Integer = 0 To mIconMain.Count - 1
                Dim info As tbIconInfo = mIconMain(i)
                If blnDragging AndAlso info Is dragFrom Then
                    info.Item = Nothing
                    Continue For
                End If

                If i < mPageMain.ListIcons.Count Then
                    info.Item = mPageMain.ListIcons(i)
                Else
                    info.Item = Nothing
                End If
                ' Only main slots reset PageIndex and IconIndex to -1, and the Continue For above
                ' skips this for the dragged slot, so it keeps the indices StartDragIcon recorded.
                info.PageIndex = -1
                info.IconIndex = -1
            Next
        End Sub

        ''' <summary>
        ''' Same index-by-index binding for the folder item slots against mListQueryIcons.Items.
        ''' Every slot's PageIndex and IconIndex are reset to -1.
        ''' </summary>
        Private Sub RefreshListItems()
            For i As Integer = 0 To mIconListItems.Count - 1
                Dim info As tbIconInfo = mIconListItems(i)
                If i < mListQueryIcons.Items.Count Then
                    info.Item = mListQueryIcons.Items(i)
                Else
                    info.Item = Nothing
                End If
                info.PageIndex = -1
                info.IconIndex = -1
            Next
        End Sub

    End Class
End Namespace
