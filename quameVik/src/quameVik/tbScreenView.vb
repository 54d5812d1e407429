' A custom control that lays out a phone-style home screen: a rows-by-columns icon grid for the
' detail page, a single centred strip for the main page, and a row of page-indicator dots. Setting
' PageDetail rebuilds _CurrentDockList through LoadIconList, unless data is loading, in which case
' the page is only held in _PageDetailTemp. Setting PageMain rebuilds _CurrentMainList through
' HitTest. All placement is computed from _BorderRect, _MainRect and _PageControlRect, and
' ReSetView runs on every resize and in RefreshIcon before repainting. Both grid builders clear
' their list first and then exit early when _ScreenInfo or the page is Nothing.
Imports Welmero.Components
Imports Welmero.Device
Imports System.Drawing.Drawing2D
Imports System.ComponentModel

Namespace quameVik
Partial Public Class tbScreenView
    Inherits Control
    '事件
    ''' <summary>
    ''' 自定义应用程序点击卸载事件
    ''' </summary>
    ''' <remarks></remarks>
    Public Event UninstallClick As EventHandler(Of UninstallEventArgs)

    '字段
    Private _IconViewControl As Welmero.AppUnion.tbIconControl '主界面控件
    Private _ScreenInfo As tbScreenInfo '屏幕配置信息
    Private _StatusHeaderRect As Rectangle '状态栏区域
    Private _BorderRect As Rectangle '客户端区域
    Private _MainRect As Rectangle '内容区域
    Private _PageControlRect As Rectangle 'Page圆圈区域
    Private _SearchMargin As Rectangle '窗体搜索
    Private _DockRect As Rectangle 'dock区域
    Private _StateTextRect As Rectangle '分页显示部分
    Private _ToolRect As Rectangle
    Private _ListPages As List(Of IconPage) '主屏幕集合页集合
    Private _PageDetail As IconPage '显示的页
    Private _PageMain As IconPage '当前主屏幕页
    Private _ImageWallpaper As Image
    Private _PageDetailTemp As IconPage
    ''' <summary>
    ''' Slot cells of the detail grid, one per row and column, rebuilt by LoadIconList.
    ''' </summary>
    Private _CurrentDockList As List(Of tbIconInfo)
    ''' <summary>
    ''' Slot cells of the main strip, rebuilt by HitTest.
    ''' </summary>
    Private _CurrentMainList As List(Of tbIconInfo)
    Private _NoPagaMainList As List(Of tbIconInfo)
    Private _ShowPath As Drawing2D.GraphicsPath '弹块对象内渐变色所展示的区域
    Private _PageControlList As List(Of Rectangle) '管理圆圈集合
    Private _BorderColor As Color '边框颜色
    Private _LightLineColor As Color '分割线颜色
    Private _ItemSize As Size '图片大小
    Private _BackgroundColor As Color '背景色
    Private _ImageDic As Dictionary(Of Image, Image) '图片字典
    Private _ACMDeviceView As PNGForm  '自定义菜单
    Private _BitmapImage As Bitmap
    Private _iPhoneIcon As iPhoneIcon
    Private _IconHot As tbIconInfo
    Private _IconTmp As tbIconInfo
    Private _SelectedIcon As tbIconInfo
    Private _CutIcon As tbIconInfo
    Private _PasteItem As tbIconInfo
    Private _IconList As IconList
    Private _DockTmp As tbIconInfo
    Private timerPageEnd As Timer
    Private timerPageStop As Timer
    Private PageStop As Boolean
    Private allIconCollection As TextBox
    Private IsLoadingData As Boolean
    Private _NewFolder As String
    Private canDrag As Boolean
    Private isOnDragLine As Boolean
    Private dragLinePos As Integer
    Private isDockDragging As Boolean
    Private prevDockRect As Rectangle
    Private nextDockRect As Rectangle
    Private prevDockState As MouseStates
    Private nextDockState As MouseStates
    Private bufferPrev As Image
    Private bufferNext As Image
    Private dragLineSplitData As tbSplitStructure
    Private dockEditing As Boolean
    ''' <summary>
    ''' Lock object for PageStop in SetPageStop; it must be assigned before the first call, because
    ''' SyncLock on Nothing throws.
    ''' </summary>
    Private mutex As Object
    Private firstIndex As Integer
    Private mouseDownPoint As Point
    Private isUp As Boolean
    Private lockobj As Object
    Private movetime As DateTime

    ''' <summary>
    ''' Doubles as getter and setter. An empty value returns the current PageStop, boxed. Any other
    ''' value is parsed with Boolean.Parse, so only text such as "True" or "False" is accepted and
    ''' anything else throws FormatException. A parsed value then starts or stops timerPageStop and
    ''' returns False.
    ''' </summary>
    Private Function SetPageStop(Optional ByVal value As String = "") As Object
        Dim result As Boolean = False
        SyncLock mutex
            If String.IsNullOrEmpty(value) Then
                Return PageStop
            End If
            PageStop = Boolean.Parse(value)
            If PageStop Then
                timerPageStop.Start()
            Else
                timerPageStop.Stop()
            End If
        End SyncLock
        Return result
    End Function

    Public ReadOnly Property IconControl() As Welmero.AppUnion.tbIconControl
        Get
            Return _IconViewControl
        End Get
    End Property

    ''' <summary>
    ''' The value is stored as text and converted back with CInt on every read.
    ''' </summary>
    Public Property NewFolder() As Integer
        Get
            Return CInt(_NewFolder)
        End Get
        Set(ByVal value As Integer)
            _NewFolder = CStr(value)
        End Set
    End Property

    <Browsable(False)> _
    Public Property iPhoneIcon() As iPhoneIcon
        Get
            Return _iPhoneIcon
        End Get
        Set(ByVal value As iPhoneIcon)
            _iPhoneIcon = value
            ' Assigning a new source clears the hot and temporary icons through ResetData, so no
            ' stale references to the previous icon set survive.
            Me.ResetData()
        End Set
    End Property

    <Browsable(False)> _
    Public Property ScreenInfo() As tbScreenInfo
        Get
            Return _ScreenInfo
        End Get
        Set(ByVal value As tbScreenInfo)
            _ScreenInfo = value
            If _ScreenInfo IsNot Nothing Then
                ' Changing Size raises OnResize when the size actually differs, which recomputes
                ' the layout through ReSetView.
                Me.Size = _ScreenInfo.ScreenSize
            End If
        End Set
    End Property

    <Browsable(False)> _
    Public Property PageList() As List(Of IconPage)
        Get
            Return _ListPages
        End Get
        Set(ByVal value As List(Of IconPage))
            _ListPages = value
        End Set
    End Property

    <Browsable(False)> _
    Public Property PageDetail() As IconPage
        Get
            Return _PageDetail
        End Get
        Set(ByVal value As IconPage)
            ' While loading, the page is only parked in _PageDetailTemp and the grid is not
            ' rebuilt. Otherwise the parked value is cleared, so a stale page cannot be picked up
            ' later.
            If Not IsLoadingData Then
                If Me._isFolderOpen Then
                    Me.ResetData()
                End If
                Me._PageDetailTemp = Nothing
                Me._PageDetail = value
                LoadIconList()
                Me.Invalidate()
            Else
                Me._PageDetailTemp = value
            End If
        End Set
    End Property

    Public ReadOnly Property PageDetailTemp() As IconPage
        Get
            Return _PageDetailTemp
        End Get
    End Property

    <Browsable(False)> _
    Public Property PageMain() As IconPage
        Get
            Return _PageMain
        End Get
        Set(ByVal value As IconPage)
            _PageMain = value
            ' With the defaults, column 0 means one slot per icon, with nothing skipped or
            ' shifted.
            HitTest(0, -1, -1, -1)
            Me.Invalidate()
        End Set
    End Property

    Public Property ImageWallpaper() As Image
        Get
            Return _ImageWallpaper
        End Get
        Set(ByVal value As Image)
            _ImageWallpaper = value
            Me.Invalidate()
        End Set
    End Property

    Public ReadOnly Property PageCount() As Integer
        Get
            ' One less than the number of pages, so 4 pages give 3. This throws if iPhoneIcon has
            ' not been set.
            Return _iPhoneIcon.ListPages.Count - 1
        End Get
    End Property

    Public Sub ResetData()
        If _isFolderOpen Then
            UpdateDragPosition(New Point(-1, 1), False)
            LoadDockIcons(Nothing, True)
        End If
        ' The hot and temporary icons are always cleared, whatever _isFolderOpen is.
        _IconTmp = Nothing
        _IconHot = Nothing
    End Sub

    Public Sub RefreshIcon()
        ReSetView()
        Me.Invalidate()
    End Sub

    Private Sub LoadIconList()
        ' Clearing comes before the early exits, so a missing ScreenInfo or page leaves an empty
        ' grid.
        _CurrentDockList.Clear()
        ResetIconState()
        If _ScreenInfo Is Nothing Then
            Exit Sub
        End If
        If _PageDetail Is Nothing Then
            Exit Sub
        End If

        ' The grid is centred using integer division. For example, a left of 0, a width of 320 and
        ' 4 columns of 76 give x = (320 - 304) \ 2 = 8.
        Dim x As Integer = _BorderRect.Left + (_BorderRect.Width - _ScreenInfo.ColumnCount * _ScreenInfo.ItemSize.Width) \ 2
        Dim y As Integer = _BorderRect.Top + (_BorderRect.Height - _ScreenInfo.RowCount * _ScreenInfo.ItemSize.Height) \ 2

        For row As Integer = 0 To _ScreenInfo.RowCount - 1
            Dim itemY As Integer = y + _ScreenInfo.ItemSize.Height * row
            For i As Integer = 0 To _ScreenInfo.ColumnCount - 1
                Dim itemX As Integer = x + _ScreenInfo.ItemSize.Width * i
                Dim iconInfo As New tbIconInfo(_ScreenInfo, New Rectangle(itemX, itemY, _ScreenInfo.ItemSize.Width, _ScreenInfo.ItemSize.Height), False, i + _ScreenInfo.ColumnCount * row)
                ' Row-major order: with 4 columns, row 1 and column 2 map to index 6.
                Dim listIndex As Integer = i + _ScreenInfo.ColumnCount * row
                If listIndex < _PageDetail.ListIcons.Count Then
                    ' A cell gets no item when the hot icon is pressed on this page at this index,
                    ' so the icon being held is not also drawn in its old cell.
                    If _IconHot Is Nothing OrElse Not _IconHot.IsMouseDown OrElse _IconHot.PageIndex <> _PageDetail.Index OrElse _IconHot.Index <> iconInfo.Index Then
                        iconInfo.Item = _PageDetail.ListIcons.Item(listIndex)
                    End If
                End If
                _CurrentDockList.Add(iconInfo)
            Next
        Next

        ' The temporary icon moves to the first free slot after the page's icons, or to the last
        ' slot when the page fills the grid. For example, 20 slots and 7 icons give slot 7.
        If _IconTmp IsNot Nothing Then
            If _CurrentDockList.Count > _PageDetail.ListIcons.Count Then
                _IconTmp = _CurrentDockList.Item(_PageDetail.ListIcons.Count)
            Else
                _IconTmp = _CurrentDockList.Item(_CurrentDockList.Count - 1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds one main-strip cell per column. The optional arguments are checked in order: pages
    ''' empties that slot; row makes each slot from row onward show icon i+1, closing a gap; opera
    ''' makes each slot from opera onward show icon i-1, opening a gap. For example, with icons A, B
    ''' and C, column=4, pages=1 and opera=1 give A, empty, B, C.
    ''' </summary>
    Private Sub HitTest(Optional ByVal column As Integer = 0, Optional ByVal row As Integer = -1, Optional ByVal pages As Integer = -1, Optional ByVal opera As Integer = -1)
        ' Counts every call, including calls that exit early.
        firstIndex += 1
        _CurrentMainList.Clear()

        If _ScreenInfo Is Nothing Then
            Exit Sub
        End If

        If _PageMain Is Nothing Then
            Exit Sub
        End If

        If column = 0 Then
            ' An empty page gives column 0, so the loop below creates no cells.
            column = _PageMain.ListIcons.Count
        End If

        Dim widthicon As Integer = 0
        If column > 0 Then
            ' Cells share the strip width, capped at MainSize.Width. For example, a width of 300
            ' and 4 columns give 75; with a cap of 60, the cells are 60 wide and x is offset by
            ' (300 - 240) \ 2 = 30.
            widthicon = _MainRect.Width \ column
            If widthicon > _ScreenInfo.MainSize.Width Then
                widthicon = _ScreenInfo.MainSize.Width
            End If
        Else
            widthicon = _ScreenInfo.MainSize.Width
        End If

        Dim x As Integer = _MainRect.Left + (_MainRect.Width - column * widthicon) \ 2
        Dim y As Integer = _MainRect.Top + (_MainRect.Height - _ScreenInfo.MainSize.Height) \ 2

        For i As Integer = 0 To column - 1
            Dim itemX As Integer = x + widthicon * i
            ' Cell height comes from ItemSize, while the vertical centring above uses
            ' MainSize.Height.
            Dim iconInfo As New tbIconInfo(_ScreenInfo, New Rectangle(itemX, y, widthicon, _ScreenInfo.ItemSize.Height), True, i)
            If pages >= 0 AndAlso i = pages Then
                iconInfo.Item = Nothing
            ElseIf row >= 0 AndAlso i >= row Then
                If i + 1 < _PageMain.ListIcons.Count Then
                    iconInfo.Item = _PageMain.ListIcons(i + 1)
                End If
            ElseIf opera >= 0 AndAlso i >= opera Then
                If i - 1 < _PageMain.ListIcons.Count Then
                    iconInfo.Item = _PageMain.ListIcons(i - 1)
                End If
            ElseIf i < _PageMain.ListIcons.Count Then
                iconInfo.Item = _PageMain.ListIcons(i)
            End If
            _CurrentMainList.Add(iconInfo)
        Next
    End Sub

    Private Sub RefreshPageTextRect()
        Dim diameter As Integer = 5
        Dim radiu As Integer = 10
        ' The dots are centred in the indicator area. For example, 3 dots take 3 * 5 + 2 * 10 = 35
        ' pixels, so an area 100 wide starts them at left + 32, and each following dot is 15
        ' pixels further right.
        Dim pagex As Integer = _PageControlRect.Left + (_PageControlRect.Width - Me.PageCount * diameter - (Me.PageCount - 1) * radiu) \ 2
        Dim pagey As Integer = _PageControlRect.Top + (_PageControlRect.Height - diameter) \ 2

        _PageControlList.Clear()
        For pageIndex As Integer = 0 To Me.PageCount - 1
            _PageControlList.Add(New Rectangle(pagex, pagey, diameter, diameter))
            pagex = pagex + (diameter + radiu)
        Next
    End Sub

    Private Function LoadBufferWallPaper(ByVal img As Image) As Image

        ' Images are looked up by reference. Each distinct image is cloned once and the same clone
        ' is returned afterwards, and entries are only ever added here.
        If _ImageDic.ContainsKey(img) Then
            Return _ImageDic.Item(img)
        Else
            Dim value As Image = CType(img.Clone(), Image)
            _ImageDic.Add(img, value)
            Return value
        End If
    End Function

    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        ' The layout is recomputed before invalidating, so the next paint uses rectangles that
        ' match the new size.
        ReSetView()
        Me.Invalidate()
    End Sub

End Class
End Namespace
