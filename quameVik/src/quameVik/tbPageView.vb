' Draws a row or column of page thumbnails for an icon screen and lets the user reorder the pages
' by dragging. Entry 0 of ListPages is never drawn, so position i in mListPagesPos shows list
' entry i+1, and mSelectIndex, mOverIndex and mScaleIndex are all position indices. UpdatePagesPos
' resizes the control to fit the pages before it builds their rectangles. A drag starts on mouse
' down and shows a floating thumbnail form on the first move. It then tracks an insertion marker
' through UpdateOverIndex, or auto-scrolls a parent Panel through the scroll timer. On mouse up it
' moves the page inside the list. MoveToNewPage lets other code hit-test the cursor against the
' pages and select one, either at once or after the 500 ms select timer.
Imports System.Drawing.Drawing2D
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports Welmero.Components

Namespace quameVik
Public Class tbPageView
    Inherits Control

    ''' <summary>
    ''' Set once by the constructor. It supplies the icon manager, which renumbers pages after a
    ''' reorder, and the screen view, which is repainted after a reorder.
    ''' </summary>
    Dim mIconCtrl As Welmero.AppUnion.tbIconControl
    Dim mScreenInfo As tbScreenInfo '屏幕信息
    ''' <summary>
    ''' Created on the first drag and reused afterwards. Between drags it is hidden and parked at
    ''' (-200, -200).
    ''' </summary>
    Dim mFormDragPages As PNGForm '拖动图标时的浮动层
    ''' <summary>
    ''' Non-Nothing only while a drag is showing the floating form. OnMouseMove uses this to tell
    ''' the first move of a drag, which creates the form, from later moves, which only reposition
    ''' it.
    ''' </summary>
    Dim mIconDragPage As Bitmap '拖动的大图标
    Dim mListPages As List(Of IconPage) '屏幕上各页
    ''' <summary>
    ''' One rectangle per drawn page, so its count is ListPages.Count - 1. It is empty while there
    ''' is no screen info or fewer than two list entries.
    ''' </summary>
    Dim mListPagesPos As New List(Of Rectangle) '屏幕上各页的坐标集合
    Dim mViewAlign As ViewAlign = ViewAlign.Vertical
    Dim mSelectIndex As Integer = 0 '选中的页面
    ''' <summary>
    ''' Pending selection that MoveToNewPage stores and mTimerSelect_Tick commits. The tick resets
    ''' it to -1 after committing it.
    ''' </summary>
    Dim mScaleIndex As Integer = 0
    ''' <summary>
    ''' -1 means no insertion marker. Otherwise it is the position the dragged page would land at,
    ''' drawn as a bar by OnPaint.
    ''' </summary>
    Dim mOverIndex As Integer = -1 '拖动到指定页面
    Dim mDragging As Boolean = False '是否正在拖动
    ''' <summary>
    ''' Auto-scroll direction for the scroll timer: -1 toward the start, 1 toward the end, and 0
    ''' stops the timer on its next tick.
    ''' </summary>
    Dim mDragDirect As Integer = 0
    Dim mTimerScroll As Timer
    Dim mTimerSelect As Timer
    Dim mSelectColor As Color = Color.FromArgb(41, 155, 226)
    Dim mBackColor As Color = Color.FromArgb(191, 191, 191)
    Public Event SelectIndexChanged As EventHandler(Of SelectPageIndexChanged)
    ''' <summary>
    ''' Client point of the last mouse press. OnMouseMove ignores a move reported at exactly this
    ''' point, so a plain click does not start a drag window.
    ''' </summary>
    Dim mLocationMove As Point = Point.Empty

    <ComponentModel.Browsable(False)> Public Property ScreenInfo As tbScreenInfo
        Get
            Return mScreenInfo
        End Get
        Set(value As tbScreenInfo)
            mScreenInfo = value
        End Set
    End Property

    ''' <summary>
    ''' The setter stops any running auto-scroll before it swaps the list, because the timer indexes
    ''' the old positions.
    ''' </summary>
    <ComponentModel.Browsable(False)> Public Property ListPages As List(Of IconPage)
        Get
            Return mListPages
        End Get
        Set(ByVal value As List(Of IconPage))
            If Not mTimerScroll Is Nothing Then
                mTimerScroll.Stop()
            End If
            mListPages = value
            UpdatePagesPos()
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Negative values are clamped to 0, but no upper bound is enforced. Setting the value does not
    ''' raise SelectIndexChanged.
    ''' </summary>
    <ComponentModel.Browsable(False)> Public Property SelectIndex As Integer
        Get
            Return mSelectIndex
        End Get
        Set(ByVal value As Integer)
            mSelectIndex = value
            If mSelectIndex < 0 Then mSelectIndex = 0 '至少第一页
            Me.Invalidate()
        End Set
    End Property

    ''' <summary>
    ''' Changing the direction recomputes the control size and the page rectangles, because the
    ''' layout axis flips.
    ''' </summary>
    Public Property ViewAlgin As ViewAlign
        Get
            Return mViewAlign
        End Get
        Set(value As ViewAlign)
            mViewAlign = value
            UpdatePagesPos()
            Me.Invalidate()
        End Set
    End Property

    Public ReadOnly Property IconControl As Welmero.AppUnion.tbIconControl
        Get
            Return mIconCtrl
        End Get
    End Property

    Public Sub New(ByVal ctl As Welmero.AppUnion.tbIconControl)
        MyBase.New()

        ' Double buffering together with painting all in WM_PAINT avoids flicker while the marker
        ' bar and the selection are repainted many times a second during a drag.
        SetStyle(ControlStyles.DoubleBuffer, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
        SetStyle(ControlStyles.ContainerControl, False)
        SetStyle(ControlStyles.Selectable, True)
        Size = New Size(768, 140)
        Font = Common.CreateFont("", 9, FontStyle.Bold)
        Me.UpdateStyles()
        mIconCtrl = ctl

        ' Ticks every 10 ms while the cursor is held just beyond the parent panel's edge. Each
        ' tick scrolls one step and moves the marker one page.
        mTimerScroll = New Timer()
        With mTimerScroll
            .Enabled = False
            .Interval = 10
            AddHandler .Tick, AddressOf mTimerScroll_Tick
        End With

        ' Delays a hover selection from MoveToNewPage by 500 ms. The selection changes only if the
        ' cursor stays long enough for the tick to fire.
        mTimerSelect = New Timer()
        With mTimerSelect
            .Enabled = False
            .Interval = 500
            AddHandler .Tick, AddressOf mTimerSelect_Tick
        End With
    End Sub

    Private Sub mTimerScroll_Tick(ByVal sender As Object, ByVal e As System.EventArgs)
        If mDragDirect = 0 Then
            mTimerScroll.Stop()
            Return
        End If

        ' Auto-scroll works only when the control sits directly inside a Panel, whose scroll bars
        ' it drives.
        If Parent Is Nothing OrElse Not TypeOf Parent Is Panel Then
            mTimerScroll.Stop()
            Return
        End If

        Dim pnl As Panel = CType(Parent, Panel)
        If pnl.VerticalScroll.Visible Then
            Dim locY As Integer = pnl.VerticalScroll.Value
            ' The step is Maximum divided by ten times the page count. For example, Maximum 1000
            ' with 5 pages gives 1000 \ 50 = 20 per tick, so scrolling the whole range takes about
            ' 50 ticks.
            locY += mDragDirect * (pnl.VerticalScroll.Maximum \ (mListPagesPos.Count * 10))
            ' Reaching either end stops the timer and parks the marker on the first or last page.
            ' The marker is cleared instead when that page is the one being dragged, since
            ' dropping a page on itself changes nothing.
            If locY <= pnl.VerticalScroll.Minimum Then
                locY = pnl.VerticalScroll.Minimum
                mTimerScroll.Stop()
                If mSelectIndex = 0 Then
                    mOverIndex = -1
                Else
                    mOverIndex = 0
                End If
            ElseIf locY >= pnl.VerticalScroll.Maximum Then
                locY = pnl.VerticalScroll.Maximum
                mTimerScroll.Stop()
                If mSelectIndex = mListPagesPos.Count - 1 Then
                    mOverIndex = -1
                Else
                    mOverIndex = mListPagesPos.Count - 1
                End If
            Else
                ' Away from the ends the marker walks one page per tick, starting next to the
                ' selected page. It is clamped to the valid positions and cleared if it lands on
                ' the selected page.
                If mOverIndex = -1 Then
                    mOverIndex = mSelectIndex + mDragDirect
                Else
                    mOverIndex += mDragDirect
                End If
                If mOverIndex < 0 Then
                    mOverIndex = 0
                ElseIf mOverIndex >= mListPagesPos.Count Then
                    mOverIndex = mListPagesPos.Count - 1
                End If
                If mOverIndex = mSelectIndex Then
                    mOverIndex = -1
                End If
                Me.Invalidate()
            End If

            ' A marker just before the selected page while scrolling forward, or just after it
            ' while scrolling backward, would drop the page where it already is, so the marker is
            ' cleared.
            If mDragDirect > 0 Then
                If mOverIndex + 1 = mSelectIndex Then
                    mOverIndex = -1
                    Me.Invalidate()
                End If
            Else
                If mOverIndex - 1 = mSelectIndex Then
                    mOverIndex = -1
                    Me.Invalidate()
                End If
            End If

            '滚动条滚动
            pnl.VerticalScroll.Value = locY
            ' Pumps pending messages so the panel repaints the new scroll position before the next
            ' 10 ms tick.
            Application.DoEvents()

        ElseIf pnl.HorizontalScroll.Visible Then
            Dim locX As Integer = pnl.HorizontalScroll.Value
            ' Same step rule as the vertical branch, applied to the horizontal scroll bar. Here
            ' the end checks use strict comparisons.
            locX += mDragDirect * (pnl.HorizontalScroll.Maximum \ (mListPagesPos.Count * 10))
            If locX < pnl.HorizontalScroll.Minimum Then
                locX = pnl.HorizontalScroll.Minimum
                mTimerScroll.Stop()
                If mSelectIndex = 0 Then
                    mOverIndex = -1
                Else
                    mOverIndex = 0
                End If
            ElseIf locX > pnl.HorizontalScroll.Maximum Then
                locX = pnl.HorizontalScroll.Maximum
                mTimerScroll.Stop()
                If mSelectIndex = mListPagesPos.Count - 1 Then
                    mOverIndex = -1
                Else
                    mOverIndex = mListPagesPos.Count - 1
                End If
            Else
                If mOverIndex = -1 Then
                    mOverIndex = mSelectIndex + mDragDirect
                Else
                    mOverIndex += mDragDirect
                End If
                If mOverIndex < 0 Then
                    mOverIndex = 0
                ElseIf mOverIndex >= mListPagesPos.Count Then
                    mOverIndex = mListPagesPos.Count - 1
                End If
                If mOverIndex = mSelectIndex Then
                    mOverIndex = -1
                End If
                Me.Invalidate()
            End If

            If mDragDirect > 0 Then
                If mOverIndex + 1 = mSelectIndex Then
                    mOverIndex = -1
                    Me.Invalidate()
                End If
            Else
                If mOverIndex - 1 = mSelectIndex Then
                    mOverIndex = -1
                    Me.Invalidate()
                End If
            End If

            pnl.HorizontalScroll.Value = locX
            Application.DoEvents()
        End If
    End Sub

    Private Sub mTimerSelect_Tick(ByVal sender As Object, ByVal e As EventArgs)
        mTimerSelect.Stop()
        ' Commits the hovered page only when one is pending and differs from the current
        ' selection. The event is raised on every tick either way, with whatever mSelectIndex now
        ' holds.
        If mScaleIndex >= 0 AndAlso mSelectIndex <> mScaleIndex Then
            mSelectIndex = mScaleIndex
            mScaleIndex = -1
        End If
        Me.Invalidate()
        RaiseEvent SelectIndexChanged(Me, New SelectPageIndexChanged(mSelectIndex))
    End Sub

    ''' <summary>
    ''' Sizes the control to fit all drawn pages and then rebuilds one rectangle per page.
    ''' </summary>
    Friend Sub UpdatePagesPos()
        If mListPages Is Nothing OrElse mListPages.Count <= 1 Then
            mListPagesPos.Clear()
            Return
        End If

        If mScreenInfo Is Nothing Then
            mListPagesPos.Clear()
            Return
        End If

        ' Page size comes from list entry 1 alone, so every page is assumed to share its row and
        ' column counts. For example, 4 columns of 60-pixel icons with a 10-pixel gap and 10 + 20
        ' of horizontal padding give w = 10 + 240 + 30 + 20 = 300.
        mOverIndex = -1
        Dim pg As IconPage = mListPages(1)
        Dim w As Integer = mScreenInfo.LvwIconPadding.Horizontal + mScreenInfo.LvwIconSize.Width * pg.ColumnCount + mScreenInfo.LvwIconHorizontal * (pg.ColumnCount - 1) + mScreenInfo.LvwPadding.Horizontal
        Dim h As Integer = mScreenInfo.LvwIconPadding.Vertical + mScreenInfo.LvwIconSize.Height * pg.RowCount + mScreenInfo.LvwIconVertical * (pg.RowCount - 1) + mScreenInfo.LvwPadding.Vertical
        Dim pageNum As Integer = Me.ListPages.Count - 1
        Dim newWidth As Integer = 0
        Dim newHeight As Integer = 0

        ' Pages are stacked along one axis with DiffPage between them. For example, 3 horizontal
        ' pages with w = 300 and DiffPage = 20 need 900 + 40 = 940 pixels plus the control
        ' padding.
        If mViewAlign = ViewAlign.Horizontal Then
            newWidth = w * pageNum + mScreenInfo.DiffPage * (pageNum - 1) + Me.Padding.Horizontal
            newHeight = h + Me.Padding.Vertical
        Else
            newWidth = w + Me.Padding.Horizontal
            newHeight = h * pageNum + mScreenInfo.DiffPage * (pageNum - 1) + Me.Padding.Vertical
        End If

        ' Setting Size raises OnResize, which calls this method again. Positions are rebuilt only
        ' on the pass where both width and height already match, so returning here avoids building
        ' rectangles for a stale size.
        If newWidth <> Me.Width Then
            Me.Size = New Size(newWidth, Me.Height)
            Return
        End If

        If newHeight <> Me.Height Then
            Me.Size = New Size(Me.Width, newHeight)
            Return
        End If

        mListPagesPos.Clear()
        For i As Integer = 0 To pageNum - 1
            Dim rct As Rectangle = Rectangle.Empty
            If mViewAlign = ViewAlign.Horizontal Then
                ' Page i starts at padding + (w + DiffPage) * i. With w = 300 and DiffPage = 20,
                ' page 2 spans x = 640 to 940 when the left padding is 0.
                rct = New Rectangle(Me.Padding.Left + (w + mScreenInfo.DiffPage) * i, Me.Padding.Top, w, h)
            Else
                rct = New Rectangle(Me.Padding.Left, Me.Padding.Top + (h + mScreenInfo.DiffPage) * i, w, h)
            End If
            mListPagesPos.Add(rct)
        Next

        ' Hands focus back to the hosting Panel after a relayout, so the panel keeps handling
        ' scrolling.
        FocusParent()
    End Sub

    Private Sub FocusParent()
        If Parent Is Nothing Then
            Exit Sub
        End If
        If Not TypeOf Me.Parent Is Panel Then
            Exit Sub
        End If
        If Not Parent.Focused Then
            Parent.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Paints one page thumbnail into pos. The outer rectangle is the selection frame, and the
    ''' inset icon area is black, or grey for an empty page. Below the icon area goes the page
    ''' number. Any exception is caught, which ends drawing of that page without reporting it.
    ''' </summary>
    Private Sub DrawPage(ByVal g As Graphics, ByVal pg As IconPage, ByVal pos As Rectangle, ByVal blnSel As Boolean)
        Try
            ' The icon area is pos shrunk by LvwPadding. The strip left between its bottom and
            ' pos.Bottom is where the page number is written.
            Dim rctIconView As New Rectangle(pos.Left + Me.mScreenInfo.LvwPadding.Left, pos.Top + Me.mScreenInfo.LvwPadding.Top, pos.Width - Me.mScreenInfo.LvwPadding.Horizontal, pos.Height - Me.mScreenInfo.LvwPadding.Vertical)

            If blnSel Then
                g.FillRectangle(GuiHelper.GetCacheBrush(Me.mSelectColor), pos)
                g.DrawRectangle(GuiHelper.GetCachePen(Me.mSelectColor), pos)
            End If
            If pg.IsEmpty Then
                Dim br As New SolidBrush(Color.FromArgb(191, 191, 191))
                g.FillRectangle(br, rctIconView)
                br.Dispose()
            Else
                g.FillRectangle(Brushes.Black, rctIconView)
            End If

            Dim k As Integer = 0
            ' Icons fill the grid row by row. With 4 columns, icon k = 5 lands in column 5 Mod 4 =
            ' 1 and row Floor(5 / 4) = 1.
            For Each icon As IconBase In pg.ListIcons
                Dim rctIcon As New Rectangle(rctIconView.Left + Me.mScreenInfo.LvwIconPadding.Left + (k Mod pg.ColumnCount) * (Me.mScreenInfo.LvwIconSize.Width + Me.mScreenInfo.LvwIconHorizontal), CInt(rctIconView.Top + Me.mScreenInfo.LvwIconPadding.Top + Math.Floor(k / pg.ColumnCount) * (Me.mScreenInfo.LvwIconSize.Height + Me.mScreenInfo.LvwIconVertical)), Me.mScreenInfo.LvwIconSize.Width, Me.mScreenInfo.LvwIconSize.Height)
                'draw icon
                If TypeOf icon Is IconItem Then
                    Dim ic As IconItem = CType(icon, IconItem)
                    Dim img As Image = Nothing
                    If ic.Icon Is Nothing Then
                        img = My.Resources.icon_app_blank
                    Else
                        img = ic.Icon
                    End If
                    g.DrawImage(img, rctIcon)
                Else
                    ' Every icon that is not an IconItem is cast to IconList and drawn as a
                    ' folder, or as the news image for a Nav list. Up to 9 child icons are then
                    ' drawn on top of it.
                    Dim imgFolder As Image = My.Resources.icon_folder
                    If CType(icon, IconList).ListType = iListType.Nav Then
                        imgFolder = My.Resources.icon_news
                    End If
                    g.DrawImage(imgFolder, rctIcon)
                    Dim m As Integer = 0
                    Dim rctIconSub As New Rectangle(rctIcon.Left + Me.mScreenInfo.LvwIconPaddingSub.Left, rctIcon.Top + Me.mScreenInfo.LvwIconPaddingSub.Top, rctIcon.Width - Me.mScreenInfo.LvwIconPaddingSub.Horizontal, rctIcon.Height - Me.mScreenInfo.LvwIconPaddingSub.Vertical)
                    For Each icS As IconItem In CType(icon, IconList).Items
                        ' Children use a fixed 3 by 3 grid inside the folder's sub-padding. For
                        ' example, child m = 4 sits in column 1, row 1.
                        Dim rctSubIcon As New Rectangle(rctIconSub.Left + (m Mod 3) * (Me.mScreenInfo.LvwIconSizeSub.Width + Me.mScreenInfo.LvwIconHorizontalSub), CInt(rctIconSub.Top + Math.Floor(m / 3) * (Me.mScreenInfo.LvwIconSizeSub.Height + Me.mScreenInfo.LvwIconVerticalSub)), Me.mScreenInfo.LvwIconSizeSub.Width, Me.mScreenInfo.LvwIconSizeSub.Height)
                        Dim img As Image = icS.Icon
                        If img Is Nothing Then
                            img = My.Resources.icon_app_blank
                        End If
                        g.DrawImage(img, rctSubIcon)
                        m += 1
                        If m >= 9 Then
                            Exit For
                        End If
                    Next
                End If
                k += 1
            Next

            'draw text
            Dim clr As Color = Color.Black
            If blnSel Then clr = Color.White
            ' The number written under the thumbnail is the page's own Index value, not its
            ' position. It is white on the selected page so it stays readable on the selection
            ' colour.
            TextRenderer.DrawText(g, CStr(pg.Index), Me.Font, New Rectangle(rctIconView.Left, rctIconView.Bottom, rctIconView.Width, pos.Bottom - rctIconView.Bottom), clr, Color.Transparent, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        Catch ex As Exception
        End Try
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim g As Graphics = e.Graphics
        g.InterpolationMode = InterpolationMode.HighQualityBicubic
        g.SmoothingMode = SmoothingMode.AntiAlias
        g.Clear(Me.BackColor)

        If Not Me.mListPages Is Nothing AndAlso Me.mListPages.Count > 1 Then
            For i As Integer = 0 To Me.mListPagesPos.Count - 1
                ' Position i draws list entry i + 1, because list entry 0 has no thumbnail. The
                ' page at position mSelectIndex is drawn as selected.
                If i + 1 < Me.mListPages.Count Then
                    DrawPage(g, Me.mListPages.Item(i + 1), Me.mListPagesPos.Item(i), i = Me.mSelectIndex)
                End If
            Next
        End If

        ' The insertion marker is a 4-pixel bar centred on the edge where the page would land. It
        ' goes after the target page when that page is past the selection, and before it
        ' otherwise, matching how OnMouseUp inserts.
        If Me.mOverIndex >= 0 Then
            Dim rctOver As Rectangle = Rectangle.Empty
            Dim pos As Rectangle = Me.mListPagesPos.Item(Me.mOverIndex)
            Dim margin As Integer = 2
            If Me.mViewAlign = ViewAlign.Vertical Then
                If Me.mOverIndex > Me.mSelectIndex Then
                    rctOver = New Rectangle(pos.Left, pos.Bottom - margin, pos.Width, margin * 2)
                Else
                    rctOver = New Rectangle(pos.Left, pos.Top - margin, pos.Width, margin * 2)
                End If
            Else
                If Me.mOverIndex > Me.mSelectIndex Then
                    rctOver = New Rectangle(pos.Right - margin, pos.Top, margin * 2, pos.Height)
                Else
                    rctOver = New Rectangle(pos.Left - margin, pos.Top, margin * 2, pos.Height)
                End If
            End If
            g.FillRectangle(GuiHelper.GetCacheBrush(Color.FromArgb(41, 155, 226)), rctOver)
        End If
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        ' Resizing re-enters the layout, which finishes the size correction started in
        ' UpdatePagesPos and then rebuilds positions.
        UpdatePagesPos()
        Me.Invalidate()
    End Sub

    Protected Overrides Sub OnMouseDown(ByVal e As MouseEventArgs)
        MyBase.OnMouseDown(e)
        ' Recorded for any button, so OnMouseMove can ignore a move at the press point.
        mLocationMove = e.Location
        If e.Button <> MouseButtons.Left Then
            Exit Sub
        End If

        ' A press outside every page keeps the current selection. Selecting by press raises
        ' SelectIndexChanged at once.
        Dim index As Integer = mSelectIndex
        For i As Integer = 0 To mListPagesPos.Count - 1
            Dim rct As Rectangle = mListPagesPos.Item(i)
            If rct.Contains(e.Location) Then
                index = i
                Exit For
            End If
        Next

        If index <> mSelectIndex Then
            mSelectIndex = index
            Me.Invalidate()
            RaiseEvent SelectIndexChanged(Me, New SelectPageIndexChanged(mSelectIndex))
        End If
        ' Any left press arms a drag, even one in the gaps between pages. The drag only becomes
        ' visible on the first real mouse move.
        mDragging = True
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        If Not mDragging Then
            Exit Sub
        End If

        If mTimerScroll.Enabled Then
            mTimerScroll.Stop()
        End If
        If Cursor <> Cursors.Default Then
            Cursor = Cursors.Default
        End If

        ' Dropping on a marker moves the selected page inside ListPages. newIndex and oldIndex add
        ' 1 to turn positions into list indices, and the selection follows the page to its new
        ' position.
        If mOverIndex >= 0 Then
            Dim newIndex As Integer = mOverIndex + 1
            Dim oldIndex As Integer = mSelectIndex + 1
            mSelectIndex = mOverIndex
            Me.IconControl.IconManager.UpdatePageNumber()

            Dim pg As IconPage = mListPages(oldIndex)
            ' Moving forward inserts after the target first, so oldIndex is still valid for the
            ' removal. For example, [x,A,B,C,D] moving A (old 1) onto C (new 3) becomes
            ' [x,A,B,C,A,D] and then [x,B,C,A,D].
            If newIndex > oldIndex Then
                mListPages.Insert(newIndex + 1, pg)
                mListPages.RemoveAt(oldIndex)
            Else
                ' Moving backward inserts first, which shifts the old entry up by one, so oldIndex
                ' + 1 is removed. For example, moving D (old 4) onto B (new 2) gives [x,A,D,B,C,D]
                ' and then [x,A,D,B,C].
                mListPages.Insert(newIndex, pg)
                mListPages.RemoveAt(oldIndex + 1)
            End If
            Me.IconControl.IconManager.UpdatePageNumber()

            ' The reorder changes no sizes, but the rectangles are rebuilt and both this view and
            ' the screen view are repainted to show the new order.
            UpdatePagesPos()
            Me.Invalidate()
            Me.IconControl.ScreenView.Invalidate()
        End If

        ' Tears down the floating thumbnail form. mIconDragPage is cleared first, and
        ' DragForm_MouseUp then hides and parks the form.
        If mIconDragPage IsNot Nothing Then
            mIconDragPage.Dispose()
            mIconDragPage = Nothing
            DragForm_MouseUp(Me, e)
        End If
        mOverIndex = -1
        mDragging = False
        FocusParent()
    End Sub

    ''' <summary>
    ''' Moves the marker to the page under pt, a client point, but never onto the dragged page
    ''' itself. The position is left unchanged when a drop there would be a no-op.
    ''' </summary>
    Private Sub UpdateOverIndex(ByVal pt As Point)
        Dim blnFound As Boolean = False
        For i As Integer = 0 To Me.mListPagesPos.Count - 1
            If i = Me.mSelectIndex Then Continue For
            Dim rct As Rectangle = mListPagesPos.Item(i)
            If Not rct.Contains(pt) Then Continue For

            Dim overIdx As Integer = -2
            If mViewAlign = ViewAlign.Vertical Then
                ' In the lower or right half the page would land after page i. That is skipped
                ' when page i + 1 is the selected one, and the upper or left half likewise skips
                ' when page i - 1 is selected.
                If pt.Y >= rct.Top + rct.Height \ 2 Then
                    If i + 1 <> Me.mSelectIndex Then
                        overIdx = i
                    End If
                Else
                    If i - 1 <> Me.mSelectIndex Then
                        overIdx = i
                    End If
                End If
            Else
                If pt.X >= rct.Left + rct.Width \ 2 Then
                    If i + 1 <> Me.mSelectIndex Then
                        overIdx = i
                    End If
                Else
                    If i - 1 <> Me.mSelectIndex Then
                        overIdx = i
                    End If
                End If
            End If

            ' The value -2 means the hit was a no-op half. In that case the existing marker is
            ' left as it is, but the search still counts as found.
            If overIdx >= 0 AndAlso overIdx <> Me.mOverIndex Then
                mOverIndex = overIdx
                Me.Invalidate()
            End If
            blnFound = True
            Exit For
        Next

        ' The pointer is back inside the parent, so any auto-scroll stops. A miss on every page,
        ' for example in a gap or on the selected page, clears the marker.
        If mTimerScroll.Enabled Then
            mTimerScroll.Stop()
        End If
        If blnFound Then
            Exit Sub
        End If

        If mOverIndex >= 0 Then
            mOverIndex = -1
            Me.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' Called when the cursor is outside the parent panel. The cursor must be within 60 pixels
    ''' beyond the panel's leading or trailing edge along the layout axis, and inside the panel's
    ''' extent on the other axis, to start the scroll timer. Anywhere else stops scrolling and
    ''' removes the marker.
    ''' </summary>
    Private Sub CheckDragScroll()
        Dim rct As Rectangle = Rectangle.Empty
        Dim ctlPos As Point = Me.Parent.PointToScreen(Point.Empty)
        Dim m As Integer = 60
        If mViewAlign = ViewAlign.Vertical Then
            rct = New Rectangle(ctlPos.X, ctlPos.Y - m, Me.Parent.Width, Me.Parent.Height + m * 2)
        Else
            rct = New Rectangle(ctlPos.X - m, ctlPos.Y, Me.Parent.Width + m * 2, Me.Parent.Height)
        End If

        Dim pos As Point = System.Windows.Forms.Cursor.Position
        If rct.Contains(pos) Then
            If mViewAlign = ViewAlign.Vertical Then
                ' Above the panel's top edge (or left of its left edge) means scroll backward.
                ' Everything else inside the band means forward.
                mDragDirect = CInt(IIf(pos.Y <= ctlPos.Y, -1, 1))
            Else
                mDragDirect = CInt(IIf(pos.X <= ctlPos.X, -1, 1))
            End If
            If Not Me.mTimerScroll.Enabled Then
                Me.mTimerScroll.Start()
            End If
        Else
            If mOverIndex >= 0 Then
                mOverIndex = -1
                Me.Invalidate()
            End If
            If Me.mTimerScroll.Enabled Then
                Me.mTimerScroll.Stop()
            End If
        End If
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As System.Windows.Forms.MouseEventArgs)
        MyBase.OnMouseMove(e)

        ' Filters out the move event reported at the press location, so only real pointer movement
        ' starts or updates a drag.
        If mLocationMove = e.Location Then Exit Sub
        If Me.mListPages Is Nothing Then
            Exit Sub
        End If
        If Me.mListPagesPos.Count = 0 Then
            Exit Sub
        End If
        If Not mDragging OrElse Me.mSelectIndex < 0 Then
            Exit Sub
        End If
        ' mSelectIndex is a position, so it maps to list entry mSelectIndex + 1. This check only
        ' guards the index against the list size.
        If Me.mSelectIndex >= Me.mListPages.Count Then
            Exit Sub
        End If

        Dim pt As Point = PointToScreen(e.Location)
        ' The first real move of a drag builds and shows the floating form and then returns. Later
        ' moves only reposition it.
        If Me.mIconDragPage Is Nothing Then
            ShowDragWindow(pt)
            Exit Sub
        End If
        ' Keeps the floating thumbnail centred on the cursor.
        Me.mFormDragPages.Location = New Point(pt.X - Me.mFormDragPages.Width \ 2, pt.Y - Me.mFormDragPages.Height \ 2)

        If Not ClientRectangle.Contains(e.Location) Then
            If Cursor <> Cursors.No Then
                Cursor = Cursors.No
            End If
        Else
            If Cursor <> Cursors.Default Then
                Cursor = Cursors.Default
            End If
        End If

        If mIconCtrl Is Nothing Then
            Exit Sub
        End If

        Dim pos As Point = System.Windows.Forms.Cursor.Position
        Dim ctlPos As Point = Me.Parent.PointToScreen(Point.Empty)
        Dim rct As New Rectangle(ctlPos, Me.Parent.Size)
        ' Inside the parent panel the marker follows the page under the pointer. Outside it,
        ' auto-scroll may take over.
        If rct.Contains(pos) Then
            UpdateOverIndex(e.Location)
        Else
            CheckDragScroll()
        End If
    End Sub

    ''' <summary>
    ''' Handles mouse up on the floating form. It is also called directly from OnMouseUp, so it must
    ''' work whether or not the image is still alive.
    ''' </summary>
    Private Sub DragForm_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If mIconDragPage IsNot Nothing Then
            mIconDragPage.Dispose()
            mIconDragPage = Nothing
        End If
        If Not Me.mFormDragPages Is Nothing Then
            mFormDragPages.Hide()
            mFormDragPages.Location = New Point(-200, -200)
        End If
        Me.Invalidate()
    End Sub

    Private Sub DragForm_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ' While visible, the form is moved by half its size from the cursor. When hidden but still
        ' on screen, it is parked off-screen.
        If mFormDragPages.Visible Then
            Dim pos As Point = mFormDragPages.PointToScreen(e.Location)
            mFormDragPages.Location = New Point(pos.X + mFormDragPages.Width \ 2, pos.Y + mFormDragPages.Height \ 2)
        ElseIf mFormDragPages.Left > 0 Then
            mFormDragPages.Location = New Point(-200, -200)
        End If
    End Sub

    ''' <summary>
    ''' Renders the selected page at full page size, using the size of position 0 since all pages
    ''' share it, and returns a 42 by 43 thumbnail. The full-size bitmap is disposed, and the caller
    ''' owns the thumbnail.
    ''' </summary>
    Private Function CreateDragImage() As Bitmap
        Dim m_rct As Rectangle = Me.mListPagesPos.Item(0)
        Dim bmp As New Bitmap(m_rct.Width, Me.mListPagesPos.Item(0).Height)
        Dim gc As Graphics = Graphics.FromImage(bmp)
        gc.InterpolationMode = InterpolationMode.HighQualityBicubic
        gc.Clear(Color.Transparent)

        Dim pos1 As New Rectangle(0, 0, bmp.Width, bmp.Height)
        Dim pg As IconPage = Nothing
        ' Maps the selected position to list entry mSelectIndex + 1. When that entry does not
        ' exist, pg stays Nothing.
        If Me.mSelectIndex + 1 < Me.mListPages.Count Then pg = Me.mListPages.Item(Me.mSelectIndex + 1)

        DrawPage(gc, pg, pos1, True)
        gc.Dispose()
        Dim imgThumb As Bitmap = CType(Utility.GetThumbnail(bmp, New Size(42, 43), False, True, True, Color.Transparent), Bitmap)
        bmp.Dispose()
        Return imgThumb
    End Function

    ''' <summary>
    ''' The form is built once, owned by this control, kept topmost and out of the taskbar, and
    ''' sized to ScreenInfo.IconSize. Each drag gives it a fresh image.
    ''' </summary>
    Private Sub CreateDragWindow(ByVal pt As Point)
        If Me.mFormDragPages Is Nothing Then
            Me.mFormDragPages = New PNGForm()
            With Me.mFormDragPages
                AddHandler .MouseUp, AddressOf DragForm_MouseUp
                AddHandler .MouseMove, AddressOf DragForm_MouseMove
            End With
            Me.mFormDragPages.StartPosition = FormStartPosition.Manual
            Me.mFormDragPages.Size = Me.mScreenInfo.IconSize
            Me.mFormDragPages.ShowInTaskbar = False
            Me.mFormDragPages.Text = ""
            Me.mFormDragPages.CanbeMove = False
            Me.mFormDragPages.TopLevel = True
            Me.mFormDragPages.TopMost = True
        End If

        Me.mIconDragPage = CreateDragImage()
        Me.mFormDragPages.SetPngBackground(Me.mIconDragPage, 180)
        Me.mFormDragPages.Location = pt
    End Sub

    Private Sub ShowDragWindow(ByVal pt As Point)
        ' Centres the form on the cursor using the same IconSize the form was given.
        Dim pos As New Point(pt.X - Me.mScreenInfo.IconSize.Width \ 2, pt.Y - Me.mScreenInfo.IconSize.Height \ 2)
        CreateDragWindow(pos)
        Me.mFormDragPages.Show(Me)

        ' Walks up to the outermost parent and focuses it when it is a Form, so the main window
        ' keeps the keyboard after the floating form is shown.
        Dim ctl As Control = Me
        Do While ctl.Parent IsNot Nothing
            ctl = ctl.Parent
        Loop
        If TypeOf ctl Is Form Then
            ctl.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Hit-tests the current cursor against the pages and returns True when it is over one. With
    ''' blnMouseUp it reports that page through SelectIndexChanged at once. Otherwise it schedules
    ''' the page through mScaleIndex and the 500 ms select timer. A miss falls back to drag
    ''' auto-scroll. The marker is always cleared.
    ''' </summary>
    Public Function MoveToNewPage(Optional ByVal blnMouseUp As Boolean = False) As Boolean
        Dim blnResult As Boolean = False
        Dim pos As Point = System.Windows.Forms.Cursor.Position
        Dim ctlPos As Point = Me.Parent.PointToScreen(Point.Empty)
        Dim rctParent As New Rectangle(ctlPos, Me.Parent.Size)

        If rctParent.Contains(pos) Then
            Dim pt As Point = PointToClient(pos)
            For i As Integer = 0 To Me.mListPagesPos.Count - 1
                ' Each page's hit area is inset 10 pixels on every side, so the edges and the gaps
                ' near neighbours do not count as a hover.
                Dim m_rct As New Rectangle(mListPagesPos.Item(i).Left + 10, mListPagesPos.Item(i).Top + 10, mListPagesPos.Item(i).Width - 20, mListPagesPos.Item(i).Height - 20)
                If Not m_rct.Contains(pt) Then Continue For

                ' Every branch below picks page i, so the chosen page is simply the one under the
                ' cursor.
                Dim getindex As Integer = -2
                If mViewAlign = ViewAlign.Vertical Then
                    If pos.Y < m_rct.Top + m_rct.Height \ 2 Then
                        getindex = i
                    Else
                        getindex = i
                    End If
                Else
                    If pos.X >= m_rct.Left + m_rct.Width \ 2 Then
                        getindex = i
                    Else
                        getindex = i
                    End If
                End If

                Dim blnChange As Boolean = False
                If getindex >= 0 AndAlso getindex <> Me.mSelectIndex Then
                    blnChange = True
                ElseIf getindex >= 0 AndAlso mIconCtrl.ScreenView.PageDetailTemp IsNot Nothing AndAlso mIconCtrl.ScreenView.PageDetail.Index - 1 <> Me.mSelectIndex Then
                    blnChange = True
                ElseIf Me.mTimerSelect.Enabled Then
                    blnChange = True
                End If

                If blnChange Then
                    If blnMouseUp Then
                        Me.mTimerSelect.Stop()
                        ' The event reports the hovered position, but mSelectIndex itself is not
                        ' updated here.
                        RaiseEvent SelectIndexChanged(Me, New SelectPageIndexChanged(getindex))
                    Else
                        Me.mScaleIndex = getindex
                        Me.mTimerSelect.Start()
                    End If
                End If

                blnResult = True
                Exit For
            Next
        End If

        ' A hit stops auto-scroll. A miss lets CheckDragScroll decide whether to scroll, which
        ' requires the control to have a Parent.
        If blnResult Then
            Me.mTimerScroll.Stop()
        Else
            CheckDragScroll()
        End If
        Me.mOverIndex = -1

        Return blnResult
    End Function
End Class
End Namespace
