' The control lays out a phone home screen: a grid of icon cells for the detail page, a horizontal
' dock of main-page icons, and a row of page dots. Setting PageDetail, PageMain or iPhoneIcon
' rebuilds the matching layout list (lstDetailIcons, lstMainIcons or lstRounds) from the
' rectangles rcMainIcons, rcMainDock and rcPageDots, and the page setters then invalidate to
' repaint. The mouse-down flag is read and written under m_MoveLock, and changing it starts or
' stops dtTimer. While an edit is under way, a new detail page is held back instead of shown.
' Resizing regenerates the region and the generated image.
Imports Welmero.Device
Imports Welmero.Components
Imports System.ComponentModel
Imports System.Drawing.Drawing2D
Namespace Welmero.AppUnion
Partial Public Class tbScreenView
    Inherits Control
    Private m_IconControl As tbIconControl
    Private m_ScreenInfo As tbScreenInfo
    Private rcMainT As Rectangle, rcMainIcons As Rectangle, rcMainDock As Rectangle
    Private rcPageDots As Rectangle, rcMinDock As Rectangle, rcMini As Rectangle
    Private rcStartup As Rectangle, rcMiniIcons As Rectangle
    Private m_PageList As List(Of IconPage)
    Private m_pageDetail As IconPage, m_pageMain As IconPage
    Private imgWallpaper As Image
    ''' <summary>
    ''' Detail page set while m_IsOnEdit is true; it is held here and exposed through PageDetailTemp
    ''' instead of replacing m_pageDetail.
    ''' </summary>
    Private dtPageDetail As IconPage
    Private lstDetailIcons As List(Of tbIconInfo)
    Private lstMainIcons As List(Of tbIconInfo)
    Private tbNoMove As List(Of tbIconInfo)

    Private gpDeviceMask As GraphicsPath, lstRounds As List(Of Rectangle)

    Private clrBackStartGrad As Color, clrBackEndGrad As Color
    Private sizeBackDelta As Size, clrCoverMask As Color
    ''' <summary>
    ''' Cache from a source image to its disabled version, filled by GetDisabledImage.
    ''' </summary>
    Private htTempImage As Dictionary(Of Image, Image)
    Private frmbottombar As PNGForm
    Private bmpScreen As Bitmap
    Private m_iPhoneIcon As iPhoneIcon


    Private m_MouseDownItem As tbIconInfo, m_MouseMoveItem As tbIconInfo
    Private m_MouseUpItem As tbIconInfo, m_MouseOverItem As tbIconInfo
    Private m_MouseIndex As tbIconInfo
    Private lstIconList As IconList
    Private m_LineIndex As tbIconInfo
    Private tmrMove As Timer
    Private dtTimer As Timer
    Private blIsMouseDown As Boolean
    Private m_txt_Name As TextBox
    Private m_IsEdit As Boolean
    Private m_IsOnEdit As Boolean
    Private m_NewFolder As String
    Private m_IsFullDown, m_IsDetailDown As Boolean
    Private m_FullStartTop As Integer
    Private m_IsMainStartCheck As Boolean
    Private rcPageMain As Rectangle, rcPageDetail As Rectangle
    Private m_MouseStates As MouseStates, m_UpMouseStates As MouseStates
    Private imgUpButton As Image, imgDownButton As Image
    Private m_SplitLeft As tbSplitStructure
    Private CanUninstallDel As Boolean
    ''' <summary>
    ''' Lock object for MoveState, so reads and writes of blIsMouseDown and the matching timer start
    ''' or stop happen one at a time.
    ''' </summary>
    Private m_MoveLock As Object
    Public Event UninstallClick As EventHandler(Of UninstallEventArgs)
    ''' <summary>
    ''' Incremented on every OnSureLineIcon call, including calls that exit early.
    ''' </summary>
    Private m_SureLineCount As Integer
    Private FirstiPhoneEntry As Point
    Private TP_CONTROL As Boolean
    Private LastWorkICON_LINKMASK As Object
    Private FOLDERMODE As DateTime

    ''' <summary>
    ''' An empty argument reads the current mouse-down flag. Any other value is converted with
    ''' CBool, stored, and starts dtTimer when true or stops it when false; in that case the
    ''' function returns False.
    ''' </summary>
    Private Function MoveState(Optional ByVal value As String = "") As Object
        Dim result As Boolean = False
        SyncLock m_MoveLock
            If String.IsNullOrEmpty(value) Then
                result = blIsMouseDown
            Else
                blIsMouseDown = CBool(value)
                If blIsMouseDown Then
                    dtTimer.Start()
                Else
                    dtTimer.Stop()
                End If
            End If
        End SyncLock
        Return result
    End Function

    Public ReadOnly Property IconControl() As tbIconControl
        Get
            Return m_IconControl
        End Get
    End Property
    Public Property NewFolder() As Integer
        Get
            Return CInt(m_NewFolder)
        End Get
        Set(ByVal value As Integer)
            m_NewFolder = CStr(value)
        End Set
    End Property
    <Browsable(False)> _
    Public Property iPhoneIcon() As iPhoneIcon
        Get
            Return m_iPhoneIcon
        End Get
        Set(ByVal value As iPhoneIcon)
            m_iPhoneIcon = value
            ' PageCount depends on the icon set's page list, so the page dots are recomputed
            ' whenever it changes.
            OnSurePageRounds()
        End Set
    End Property
    <Browsable(False)> _
    Public Property ScreenInfo() As tbScreenInfo
        Get
            Return m_ScreenInfo
        End Get
        Set(ByVal value As tbScreenInfo)
            m_ScreenInfo = value
            If m_ScreenInfo IsNot Nothing Then
                ' Assigning Size raises OnResize when the size actually changes, which rebuilds
                ' the region and image.
                Me.Size = m_ScreenInfo.ScreenSize
            End If
        End Set
    End Property
    <Browsable(False)> _
    Public Property PageList() As List(Of IconPage)
        Get
            Return m_PageList
        End Get
        Set(ByVal value As List(Of IconPage))
            m_PageList = value
        End Set
    End Property


    <Browsable(False)> _
    Public Property PageDetail() As IconPage
        Get
            Return m_pageDetail
        End Get
        Set(ByVal value As IconPage)
            ' During an edit the visible page stays as it is. Otherwise any edit is ended first,
            ' the pending page is dropped, and the cell grid is rebuilt for the new page.
            If m_IsOnEdit Then
                dtPageDetail = value
            Else
                If m_IsEdit Then
                    ResetData()
                End If
                dtPageDetail = Nothing
                m_pageDetail = value
                OnSureIconList()
                Invalidate()
            End If
        End Set
    End Property
    Public ReadOnly Property PageDetailTemp() As IconPage
        Get
            Return dtPageDetail
        End Get
    End Property

    <Browsable(False)> _
    Public Property PageMain() As IconPage
        Get
            Return m_pageMain
        End Get
        Set(ByVal value As IconPage)
            m_pageMain = value
            ' A count of 0 means one dock slot per icon, with no removal, blank or insertion
            ' shift.
            OnSureLineIcon(0, -1, -1, -1)
            Invalidate()
        End Set
    End Property
    Public Property ImageWallpaper() As Image
        Get
            Return imgWallpaper
        End Get
        Set(ByVal value As Image)
            imgWallpaper = value
            OnGenImage(Me)
        End Set
    End Property


    Public ReadOnly Property PageCount() As Integer
        Get
            ' One less than the number of pages; for example, four entries in ListPages give three
            ' dots. Needs m_iPhoneIcon to be set.
            Return m_iPhoneIcon.ListPages.Count - 1
        End Get
    End Property
    Public Sub ResetData()
        If m_IsEdit Then
            Me.SetIconPoint(New Point(-1, 1), False)
            EndEditIcon(Nothing, True)
        End If
        m_MouseMoveItem = Nothing
        m_MouseDownItem = Nothing
    End Sub
    Public Sub RefreshIcon()
        tbIconControl.InitScreen(Me)
        Invalidate()
    End Sub
    Private Sub OnSureIconList()
        ' Cleared before the early exits, so a missing ScreenInfo or page leaves an empty grid.
        lstDetailIcons.Clear()
        ResetIconLayout(Me)
        If m_ScreenInfo Is Nothing Then Exit Sub
        If m_pageDetail Is Nothing Then Return

        ' Centers the grid in rcMainIcons using integer division; for example, a width of 320 with
        ' 4 columns of 76 gives a left offset of (320 - 304) \ 2 = 8.
        Dim left As Integer = rcMainIcons.Left + (rcMainIcons.Width - m_ScreenInfo.ColumnCount * m_ScreenInfo.ItemSize.Width) \ 2
        Dim top As Integer = rcMainIcons.Top + (rcMainIcons.Height - m_ScreenInfo.RowCount * m_ScreenInfo.ItemSize.Height) \ 2
        For j As Integer = 0 To m_ScreenInfo.RowCount - 1
            Dim y As Integer = top + m_ScreenInfo.ItemSize.Height * j
            For i As Integer = 0 To m_ScreenInfo.ColumnCount - 1
                Dim x As Integer = left + m_ScreenInfo.ItemSize.Width * i
                Dim iconinfo As New tbIconInfo(m_ScreenInfo, New Rectangle(x, y, m_ScreenInfo.ItemSize.Width, m_ScreenInfo.ItemSize.Height), False, _
                    i + m_ScreenInfo.ColumnCount * j)
                ' Cells are numbered row by row; in a 4-column grid, row 2, column 1 is index 9.
                Dim nIdx As Integer = i + m_ScreenInfo.ColumnCount * j
                If nIdx < m_pageDetail.ListIcons.Count Then
                    ' The icon currently held down on this page is not placed in its own cell, so
                    ' that cell stays empty while it is dragged.
                    If m_MouseDownItem Is Nothing OrElse Not m_MouseDownItem.IsMouseDown OrElse _
                            m_MouseDownItem.PageIndex <> m_pageDetail.PageIndex OrElse _
                            m_MouseDownItem.Index <> iconinfo.Index Then
                        iconinfo.Item = m_pageDetail.ListIcons(nIdx)
                    End If
                End If
                lstDetailIcons.Add(iconinfo)
            Next
        Next

        ' During a drag, the move target becomes the first cell after the last icon, or the last
        ' cell when the page is full; 20 cells holding 13 icons give cell 13.
        If m_MouseMoveItem IsNot Nothing Then
            If lstDetailIcons.Count > m_pageDetail.ListIcons.Count Then
                m_MouseMoveItem = lstDetailIcons(m_pageDetail.ListIcons.Count)
            Else
                m_MouseMoveItem = lstDetailIcons(lstDetailIcons.Count - 1)
            End If
        End If
    End Sub
    Private Sub OnSureLineIcon(Optional ByVal nCount As Integer = 0, Optional ByVal nRemove As Integer = -1, Optional ByVal nEmpty As Integer = -1, Optional ByVal nInsert As Integer = -1)
        m_SureLineCount += 1
        lstMainIcons.Clear()
        If m_ScreenInfo Is Nothing Then Exit Sub
        If m_pageMain Is Nothing Then Exit Sub

        ' A caller may pass more slots than there are icons to make room for an insertion.
        If nCount = 0 Then
            nCount = m_pageMain.ListIcons.Count
        End If
        Dim len As Integer = 0
        If nCount > 0 Then
            ' Slot width is the dock width split evenly and capped at MainSize.Width. With a
            ' 300-wide dock and 5 slots this gives 60. With 2 slots it would be 150, capped to a
            ' MainSize width of 76, and the row then starts at (300 - 152) \ 2 = 74 from the
            ' dock's left edge.
            len = rcMainDock.Width \ nCount
            If len > m_ScreenInfo.MainSize.Width Then
                len = m_ScreenInfo.MainSize.Width
            End If
        Else
            len = m_ScreenInfo.MainSize.Width
        End If
        Dim ix As Integer = rcMainDock.Left + (rcMainDock.Width - nCount * len) \ 2
        Dim iy As Integer = rcMainDock.Top + (rcMainDock.Height - m_ScreenInfo.ItemSize.Height) \ 2
        For i As Integer = 0 To nCount - 1
            Dim info As New tbIconInfo(m_ScreenInfo, New Rectangle(ix + len * i, iy, len, m_ScreenInfo.ItemSize.Height), True, i)
            ' Checks run in order: blank slot, removal shift, insertion shift, then a direct copy.
            ' With icons A, B, C, nCount 4 and both nInsert and nEmpty set to 1, the slots are A,
            ' empty, B, C. With nCount 2 and nRemove 1, the slots are A, C.
            If nEmpty >= 0 AndAlso i = nEmpty Then
                info.Item = Nothing
            ElseIf nRemove >= 0 AndAlso i >= nRemove Then
                If i + 1 < m_pageMain.ListIcons.Count Then
                    info.Item = m_pageMain.ListIcons(i + 1)
                End If
            ElseIf nInsert >= 0 AndAlso i >= nInsert Then
                If i - 1 < m_pageMain.ListIcons.Count Then
                    info.Item = m_pageMain.ListIcons(i - 1)
                End If
            ElseIf i < m_pageMain.ListIcons.Count Then
                info.Item = m_pageMain.ListIcons(i)
            End If
            lstMainIcons.Add(info)
        Next
    End Sub
    Private Sub OnSurePageRounds()
        ' Dots are 5 pixels wide with 10-pixel gaps and centered as a block; three pages give a
        ' width of 3*5 + 2*10 = 35.
        Dim size As Integer = 5
        Dim space As Integer = 10
        Dim ix As Integer = rcPageDots.Left + (rcPageDots.Width - PageCount * size - (PageCount - 1) * space) \ 2
        Dim iy As Integer = rcPageDots.Top + (rcPageDots.Height - size) \ 2
        lstRounds.Clear()
        For i As Integer = 0 To PageCount - 1
            lstRounds.Add(New Rectangle(ix, iy, size, size))
            ix += size + space
        Next
    End Sub
    ''' <summary>
    ''' Each source image is converted once and then served from htTempImage, keyed by the image
    ''' object.
    ''' </summary>
    Private Function GetDisabledImage(ByVal img As Image) As Image
        Dim imgResult As Image = Nothing
        If htTempImage.ContainsKey(img) Then
            imgResult = htTempImage(img)
        Else
            imgResult = GuiHelper.CreateDisabledImage(img)
            htTempImage.Add(img, imgResult)
        End If
        Return imgResult
    End Function


    Protected Overrides Sub OnResize(ByVal e As System.EventArgs)
        MyBase.OnResize(e)
        ' The region is rebuilt before the image is regenerated for the new size.
        GenerateRgn()
        OnGenImage(Me)
    End Sub
End Class
End Namespace
