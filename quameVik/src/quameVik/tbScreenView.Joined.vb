Imports Welmero.Components
Imports Welmero.Device

Namespace quameVik
''' <summary>
''' What the pieces of this class call and none of them holds: the constructor, the layout of the
''' screen's areas, opening a folder (by a double click, or by dropping an application onto
''' another) and ending a drag.
''' </summary>
Partial Public Class tbScreenView

    Public Sub New(ByVal ctl As Welmero.AppUnion.tbIconControl)
        MyBase.New()
        SetStyle(ControlStyles.DoubleBuffer, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint, True)
        SetStyle(ControlStyles.UserPaint, True)
        SetStyle(ControlStyles.ResizeRedraw, True)
        Me.UpdateStyles()
        _IconViewControl = ctl
        _CurrentDockList = New List(Of tbIconInfo)
        _CurrentMainList = New List(Of tbIconInfo)
        _NoPagaMainList = New List(Of tbIconInfo)
        _PageControlList = New List(Of Rectangle)
        _ImageDic = New Dictionary(Of Image, Image)
        mutex = New Object
        BackColor = Color.Black
        mForeColor = Color.White
        penBorder = Color.FromArgb(41, 155, 226)
        menuContent = My.Resources.icon_txt_bg
        MenuSplit = My.Resources.icon_button
        splitStruc = New tbSplitStructure(4)
        isUniEnabled = True

        ' Held while the drag rests on an icon it can go into.
        timerPageStop = New Timer()
        timerPageStop.Interval = 500
        ' A slot the drag rests beside is laid out as the gap once the drag stays there a moment.
        hoverTimer = New Timer()
        hoverTimer.Interval = 300
        AddHandler hoverTimer.Tick, AddressOf CloseIconTip

        ' The name of an open folder.
        allIconCollection = New TextBox()
        allIconCollection.Visible = False
        allIconCollection.BorderStyle = BorderStyle.None
        allIconCollection.TextAlign = HorizontalAlignment.Center
        Me.Controls.Add(allIconCollection)
    End Sub

    ''' <summary>
    ''' The areas of the screen from its sizes: the page's grid at the top, the page dots under it
    ''' and the dock at the bottom; then the slots of each.
    ''' </summary>
    Private Sub ReSetView()
        rectDockSource = ClientRectangle
        If _ScreenInfo IsNot Nothing Then
            Dim width As Integer = _ScreenInfo.ItemSize.Width * _ScreenInfo.ColumnCount
            _BorderRect = New Rectangle(_ScreenInfo.Padding.Left, _ScreenInfo.Padding.Top, width, _ScreenInfo.ItemSize.Height * _ScreenInfo.RowCount)
            _PageControlRect = New Rectangle(_BorderRect.Left, _BorderRect.Bottom, width, _ScreenInfo.ScreenDotHeight)
            _MainRect = New Rectangle(_BorderRect.Left, _PageControlRect.Bottom, width, _ScreenInfo.MainSize.Height)
        End If
        LoadIconList()
        HitTest(0, -1, -1, -1)
        If _iPhoneIcon IsNot Nothing Then
            RefreshPageTextRect()
        End If
        If _isFolderOpen Then
            LayoutFolder()
        End If
    End Sub

    ''' <summary>The page's slots are made anew: marks on the old ones go.</summary>
    Private Sub ResetIconState()
        hoverInfo = Nothing
        If Not _isFolderOpen Then
            dropInfo = Nothing
        End If
    End Sub

    ''' <summary>
    ''' The open folder's panel (rectClip) under its icon (over it for a folder in the dock), the
    ''' mark pointing at the icon, the name box and its button, and the slots of the folder's items.
    ''' </summary>
    Private Sub LayoutFolder()
        If _ScreenInfo Is Nothing OrElse _IconList Is Nothing OrElse dropInfo Is Nothing Then
            Return
        End If
        Dim columns As Integer = Math.Max(1, _ScreenInfo.ColumnCount)
        Dim count As Integer = Math.Max(1, Math.Min(_IconList.Items.Count, Math.Max(1, _ScreenInfo.IconListCount)))
        Dim rows As Integer = (count + columns - 1) \ columns
        Dim nameHeight As Integer = Math.Max(24, menuContent.Height)
        Dim height As Integer = 8 + nameHeight + 8 + rows * _ScreenInfo.ItemSize.Height + 8
        Dim slot As Rectangle = dropInfo.Rectangle
        Dim triangle As Image = My.Resources.icon_triangle_top
        Dim top As Integer = slot.Bottom
        If dropInfo.IsMain Then
            triangle = My.Resources.icon_triangle_bottom
            top = slot.Top - height
        End If
        top = Math.Max(0, Math.Min(top, Me.Height - height))
        rectClip = New Rectangle(0, top, Me.Width, height)
        If dropInfo.IsMain Then
            rectIconStatus = New Rectangle(slot.Left + (slot.Width - triangle.Width) \ 2, rectClip.Bottom, triangle.Width, triangle.Height)
        Else
            rectIconStatus = New Rectangle(slot.Left + (slot.Width - triangle.Width) \ 2, rectClip.Top - triangle.Height, triangle.Width, triangle.Height)
        End If
        rectMenu = New Rectangle(rectClip.Left + 16, rectClip.Top + 8, rectClip.Width - 32, nameHeight)
        rectHome = New Rectangle(rectMenu.Right - MenuSplit.Width - 4, rectMenu.Top + (rectMenu.Height - MenuSplit.Height) \ 2, MenuSplit.Width, MenuSplit.Height)
        allIconCollection.Bounds = New Rectangle(rectMenu.Left + 6, rectMenu.Top + (rectMenu.Height - allIconCollection.Height) \ 2, Math.Max(10, rectHome.Left - rectMenu.Left - 12), allIconCollection.Height)

        _NoPagaMainList.Clear()
        Dim left As Integer = rectClip.Left + (rectClip.Width - columns * _ScreenInfo.ItemSize.Width) \ 2
        For i As Integer = 0 To rows * columns - 1
            Dim rect As New Rectangle(left + (i Mod columns) * _ScreenInfo.ItemSize.Width, rectMenu.Bottom + 8 + (i \ columns) * _ScreenInfo.ItemSize.Height, _ScreenInfo.ItemSize.Width, _ScreenInfo.ItemSize.Height)
            _NoPagaMainList.Add(New tbIconInfo(_ScreenInfo, rect, False, i))
        Next
        UpdateFolderIconInfo()
    End Sub

    ''' <summary>Opens the folder at dropInfo (a double click on it): its items show, its name can be changed.</summary>
    Private Sub OpenFolder(ByVal sender As Object, ByVal e As EventArgs)
        If dropInfo Is Nothing OrElse Not TypeOf dropInfo.Item Is IconList Then
            Return
        End If
        ' The folder is itself the pressed icon, on its own page, so closing it keeps it in place.
        _IconHot = dropInfo
        If dropInfo.IsMain Then
            _IconHot.PageIndex = _PageMain.Index
        Else
            _IconHot.PageIndex = _PageDetail.Index
        End If
        _IconHot.IconIndex = _IconHot.Index
        ShowFolder(DirectCast(dropInfo.Item, IconList))
    End Sub

    Private Sub ShowFolder(ByVal folder As IconList)
        _IconList = folder
        _folderOpenName = folder.DisplayName
        _Page_Draging_Index = dropInfo.Index
        _isFolderOpen = True
        LayoutFolder()
        allIconCollection.Text = folder.DisplayName
        allIconCollection.Visible = True
        Invalidate()
    End Sub

    ''' <summary>
    ''' The drag ends on the icon it is highlighting (dropInfo): the dragged application joins that
    ''' folder, or a new folder holding both applications is made there, and the folder opens for
    ''' its name. The pages change when the folder closes (SelectInFolderOrClose). A point outside the view, or
    ''' isCancel, moves nothing.
    ''' </summary>
    Private Sub UpdateDragPosition(ByVal pt As Point, ByVal isCancel As Boolean)
        If isCancel OrElse Not ClientRectangle.Contains(pt) Then
            Return
        End If
        If dropInfo Is Nothing OrElse Not dropInfo.DropEnter OrElse _IconHot Is Nothing OrElse _iPhoneIcon Is Nothing Then
            Return
        End If
        If _IconHot.PageIndex < 0 OrElse _IconHot.PageIndex >= _iPhoneIcon.ListPages.Count Then
            Return
        End If
        Dim source As IconPage = _iPhoneIcon.ListPages(_IconHot.PageIndex)
        If _IconHot.IconIndex < 0 OrElse _IconHot.IconIndex >= source.ListIcons.Count Then
            Return
        End If
        Dim dragged As IconItem = TryCast(source.ListIcons(_IconHot.IconIndex), IconItem)
        Dim targetPage As IconPage = _PageDetail
        If dropInfo.IsMain Then
            targetPage = _PageMain
        End If
        If dragged Is Nothing OrElse dropInfo.Index >= targetPage.ListIcons.Count Then
            Return
        End If
        Dim target As IconBase = targetPage.ListIcons(dropInfo.Index)
        If target Is dragged Then
            Return
        End If
        Dim folder As IconList = TryCast(target, IconList)
        If folder Is Nothing Then
            Dim properties As New Dictionary(Of Object, Object)
            properties("displayName") = _iPhoneIcon.TextFolder
            properties("listType") = "folder"
            folder = New IconList(properties)
            folder.Items.Add(DirectCast(target, IconItem))
        End If
        folder.Items.Add(dragged)
        dropInfo.DropEnter = False
        dropInfo.Item = target
        ' The picture that followed the mouse goes.
        __LongClicked(Me, Nothing)
        ShowFolder(folder)
    End Sub

    ''' <summary>Closes the open folder, taking out the item held in it when there is one.</summary>
    Private Sub LoadDockIcons(ByVal pt As Point, ByVal takeOut As Boolean)
        SelectInFolderOrClose(pt, takeOut AndAlso IconListDown IsNot Nothing)
    End Sub

    ''' <summary>
    ''' A drag is over (keepDragging: it goes on with an item taken out of a folder): waiting
    ''' layouts stop, the picture that followed the mouse goes, and the slots show the pages again.
    ''' </summary>
    Private Sub SetDragState(ByVal keepDragging As Boolean)
        hoverTimer.Stop()
        hoverInfo = Nothing
        SetPageStop(False.ToString())
        If Not keepDragging Then
            If _BitmapImage IsNot Nothing Then
                _BitmapImage.Dispose()
                _BitmapImage = Nothing
            End If
            If _ACMDeviceView IsNot Nothing Then
                _ACMDeviceView.Hide()
            End If
        End If
        UpdateIconDetail(keepDragging)
        Invalidate()
    End Sub

    ''' <summary>hoverTimer: the drag stayed beside a slot, so the slots open a gap there.</summary>
    Private Sub CloseIconTip(ByVal sender As Object, ByVal e As EventArgs)
        hoverTimer.Stop()
        If hoverInfo Is Nothing OrElse _IconHot Is Nothing OrElse _IconTmp Is Nothing Then
            Return
        End If
        hoverInfo = Nothing
        UpdateIconDragOver()
    End Sub

    ''' <summary>
    ''' Marks (SetPageStop) whether the drag rests on an icon it can go into, which a release then
    ''' acts on (OnMouseUp). The tip the callers pass is empty.
    ''' </summary>
    Private Sub __SetDragTip(ByVal tip As String)
        SetPageStop((dropInfo IsNot Nothing AndAlso dropInfo.DropEnter).ToString())
    End Sub

    ''' <summary>The two points are closer than a drag needs (the system's drag size).</summary>
    Private Function IsNearPoint(ByVal p1 As Point, ByVal p2 As Point) As Boolean
        Dim size As Size = SystemInformation.DragSize
        Return Math.Abs(p1.X - p2.X) <= size.Width \ 2 AndAlso Math.Abs(p1.Y - p2.Y) <= size.Height \ 2
    End Function

    ''' <summary>The web clip mark: a third of the icon, on its bottom right corner.</summary>
    Private Function GetWebClipRect(ByVal d As tbIconInfo) As Rectangle
        Dim w As Integer = d.RectIcon.Width \ 3
        Dim h As Integer = d.RectIcon.Height \ 3
        Return New Rectangle(d.RectIcon.Right - w, d.RectIcon.Bottom - h, w, h)
    End Function

    Private Sub ReleaseResources()
        timerPageStop.Stop()
        timerPageStop.Dispose()
        hoverTimer.Stop()
        hoverTimer.Dispose()
        If _BitmapImage IsNot Nothing Then
            _BitmapImage.Dispose()
            _BitmapImage = Nothing
        End If
        __ClearImage()
    End Sub

End Class
End Namespace
