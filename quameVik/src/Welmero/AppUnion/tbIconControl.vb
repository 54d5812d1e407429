' Shows a device's home-screen icon pages: a page strip inside the scrolling panel pnlLeft and a
' screen view of the chosen page, arranged by screen type. Load assigns the device, which also
' creates a per-device icon cache folder. It then reads pages into the icon manager and calls
' InitializeIcons, which on the UI thread sets the wallpaper, screen info and pages, lays out the
' children, and starts one background thread running Initialize. That thread fills in missing icon
' images from disk or the device, repaints through LoadPageInfo, and then writes the fetched
' images to the cache. The plist, intelligent-load and save members hand off to the manager, which
' only Load creates.
Imports Welmero.Device
Imports Welmero.CoreFoundation
Imports System.Threading

Namespace Welmero.AppUnion
Partial Public Class tbIconControl
    Inherits System.Windows.Forms.Control

    Private _device As iPhoneDevice
    Private _iconManager As iPhoneIcon
    ''' <summary>
    ''' Per-device folder holding icon PNGs named after each icon's display identifier. It stays
    ''' empty until a connected device is assigned.
    ''' </summary>
    Private _iconsCache_Path As String
    ''' <summary>
    ''' The single background icon loader. InitializeIcons stops a running one before starting a new
    ''' one.
    ''' </summary>
    Private _thLoadBackground As Thread

    Public Event UninstallClick As EventHandler(Of quameVik.UninstallEventArgs)

    ''' <summary>
    ''' Lets the background thread marshal LoadPageInfo onto the UI thread.
    ''' </summary>
    Private Delegate Sub LoadPageInfoEventHandler(ByVal page As IconPage)

    Public ReadOnly Property IconManager As iPhoneIcon
        Get
            Return _iconManager
        End Get
    End Property

    Public ReadOnly Property PageView As quameVik.tbPageView
        Get
            Return tbPageView
        End Get
    End Property

    Public ReadOnly Property ScreenView As quameVik.tbScreenView
        Get
            Return tbScreenView
        End Get
    End Property

    Public Property Device As iPhoneDevice
        Get
            Return _device
        End Get
        Set(value As iPhoneDevice)
            ' The value is stored even when it is Nothing or disconnected, but only a connected
            ' device changes the cache path.
            _device = value

            If _device Is Nothing OrElse _device.IsConnected = False Then Exit Property

            ' Plain concatenation, so any path separator must already end TempFolder.
            _iconsCache_Path = Folder.TempFolder & _device.Identifier
            Folder.CheckFolder(_iconsCache_Path)
        End Set
    End Property

    ''' <summary>
    ''' Builds the children without final geometry. CaculateScreenTheme later positions them and
    ''' resizes the control from this 328x480 start.
    ''' </summary>
    Public Sub New()
        _iconsCache_Path = String.Empty
        Me.Size = New Size(328, 480)

        tbPageView = New quameVik.tbPageView(Me)

        With tbPageView
            .Margin = Padding.Empty
            .Dock = DockStyle.None
            .BackColor = Color.FromArgb(230, 230, 230)
            AddHandler .SelectIndexChanged, AddressOf tbPageView_SelectIndexChanged
        End With

        pnlLeft = New Panel()

        With pnlLeft
            .Name = "pnlLeft"
            .Margin = Padding.Empty
            .AutoScroll = True
            .BackColor = Color.FromArgb(233, 233, 233)
        End With

        tbScreenView = New quameVik.tbScreenView(Me)

        With tbScreenView
            .Margin = Padding.Empty
            AddHandler .UninstallClick, AddressOf tbScreenView_UninstallClick
        End With

        ' The page strip lives inside pnlLeft so the panel's AutoScroll can scroll it, while the
        ' screen view sits directly on the control.
        pnlLeft.Controls.Add(tbPageView)
        Me.Controls.Add(pnlLeft)
        Me.Controls.Add(tbScreenView)

    End Sub

    ''' <summary>
    ''' InitializeIcons shows ListPages(0) as PageMain, so strip index n maps to ListPages(n + 1).
    ''' </summary>
    Private Sub tbPageView_SelectIndexChanged(e As Object, m As quameVik.SelectPageIndexChanged)
        Dim intSelectIndex As Integer

        If _iconManager Is Nothing Then Exit Sub
        intSelectIndex = m.SelectIndex

        ' With 4 pages, index 2 shows ListPages(3), while index 3 gives 4 >= 4 and clears the
        ' detail view instead of indexing past the end.
        If intSelectIndex + 1 >= _iconManager.ListPages.Count Then
            tbScreenView.PageDetail = Nothing
            Exit Sub
        End If

        tbScreenView.PageDetail = _iconManager.ListPages(intSelectIndex + 1)
    End Sub

    ''' <summary>
    ''' Re-raises the screen view's event with the same sender and arguments.
    ''' </summary>
    Private Sub tbScreenView_UninstallClick(e As Object, m As quameVik.UninstallEventArgs)
        RaiseEvent UninstallClick(e, m)
    End Sub


    Private Sub ldeMain_ItemClick(e As Object, m As EventArgs)
        Stop

    End Sub


#Region " LoadOrSave "

    ''' <summary>
    ''' Runs on the background thread; its argument is unused. The first pass loads images and the
    ''' second caches them, and each pass consumes its own queue copy of the same pages.
    ''' </summary>
    Private Sub Initialize(e As Object)
        Dim x As Integer = 0

        Try

            ' Springboard services must be running before the device calls in LoadIconFromCache.
            Me.Device.StartSpringboardservices()

            Dim dicPages As New Queue(Of IconPage)()
            Dim dicPages2 As New Queue(Of IconPage)()

            For x = 0 To _iconManager.ListPages.Count - 1
                dicPages.Enqueue(_iconManager.ListPages(x))
                dicPages2.Enqueue(_iconManager.ListPages(x))
            Next

            Do While dicPages.Count > 0

                Dim pageCurrent As IconPage = dicPages.Dequeue()
                Dim lstIcons As New Queue(Of IconBase)

                For x = 0 To pageCurrent.ListIcons.Count - 1
                    lstIcons.Enqueue(pageCurrent.ListIcons(x))
                Next

                Do While lstIcons.Count > 0

                    Dim current As IconBase = lstIcons.Dequeue()

                    ' Anything that is not an IconItem is treated as an IconList, and only its
                    ' direct items are loaded.
                    If TypeOf current Is IconItem Then
                        LoadIconFromCache(DirectCast(current, IconItem))
                    Else
                        Dim pending As New Queue(Of IconItem)
                        Dim iconList As IconList = DirectCast(current, IconList)

                        For x = 0 To iconList.Items.Count - 1
                            pending.Enqueue(iconList.Items(x))
                        Next

                        Do While pending.Count > 0
                            Dim item As IconItem = pending.Dequeue()
                            LoadIconFromCache(item)
                        Loop

                    End If

                    ' Repaints after each top-level icon, so images appear progressively rather
                    ' than when the page is done.
                    LoadPageInfo(pageCurrent)
                Loop
            Loop

            ' Saving runs only after every page is loaded, so the cache receives everything
            ' fetched in the first pass.
            Do While dicPages2.Count > 0
                Dim pageCurrent As IconPage = dicPages2.Dequeue()
                Dim lstIcons As New Queue(Of IconBase)

                For x = 0 To pageCurrent.ListIcons.Count - 1
                    lstIcons.Enqueue(pageCurrent.ListIcons(x))
                Next

                Dim current As IconBase
                Do While lstIcons.Count > 0
                    current = lstIcons.Dequeue
                    If TypeOf current Is IconItem Then
                        SaveIconToCache(DirectCast(current, IconItem))
                    Else
                        Dim pending As New Queue(Of IconItem)
                        Dim iconList As IconList = DirectCast(current, IconList)

                        For x = 0 To iconList.Items.Count - 1
                            pending.Enqueue(iconList.Items(x))
                        Next

                        Do While pending.Count > 0
                            Dim item As IconItem = pending.Dequeue()
                            SaveIconToCache(item)
                        Loop

                    End If
                Loop
            Loop

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Never overwrites an existing cache file. Icons still Nothing after loading are skipped.
    ''' </summary>
    Private Sub SaveIconToCache(e As IconItem)
        Dim strPathBin As String

        If e.Icon Is Nothing Then Exit Sub

        ' The file name is the display identifier plus ".png", passed through
        ' ReplaceWinIllegalName so it is valid on Windows.
        strPathBin = IO.Path.Combine(_iconsCache_Path, Utility.ReplaceWinIllegalName(String.Format("{0}.png", e.DisplayIdentifier)))
        If IO.File.Exists(strPathBin) Then Exit Sub

        e.Icon.Save(strPathBin, Imaging.ImageFormat.Png)
    End Sub

    ''' <summary>
    ''' Fills only icons that have no image yet, preferring the cache file over the device. Any
    ''' exception is swallowed and leaves Icon as Nothing.
    ''' </summary>
    Private Sub LoadIconFromCache(e As IconItem)
        Dim strPath As String

        If e.Icon IsNot Nothing Then Exit Sub

        Try
            strPath = IO.Path.Combine(_iconsCache_Path, Utility.ReplaceWinIllegalName(String.Format("{0}.png", e.DisplayIdentifier)))

            If IO.File.Exists(strPath) = False Then
                ' If the first device request returns Nothing, it is asked exactly once more.
                e.Icon = _device.GetIconPNGData(e.DisplayIdentifier)
                If e.Icon Is Nothing Then e.Icon = _device.GetIconPNGData(e.DisplayIdentifier)
            Else
                e.Icon = CoreFoundation.Common.ImageFromFile(strPath)
            End If

        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Called from the background thread. Invoke blocks that thread until the UI repaint finishes.
    ''' The screen view is invalidated only when the page is on display, and DoEvents lets the
    ''' paints run.
    ''' </summary>
    Private Sub LoadPageInfo(e As IconPage)
        If Me.InvokeRequired = False Then
            tbPageView.Invalidate()

            If tbScreenView.PageDetail Is e OrElse tbScreenView.PageMain Is e Then
                tbScreenView.Invalidate()
            End If

            Application.DoEvents()
        Else
            Me.Invoke(New LoadPageInfoEventHandler(AddressOf LoadPageInfo), e)

        End If
    End Sub

    ''' <summary>
    ''' Needs tbScreenView.ScreenInfo and _iconManager set, as InitializeIcons does. Resetting
    ''' SelectIndex to 0 reselects ListPages(1) through the index handler.
    ''' </summary>
    Friend Sub CaculateScreenTheme()
        pnlLeft.Controls.Clear()
        pnlLeft.Controls.Add(tbPageView)

        ' Sets orientation for every page type. The Select below places the panel only for the
        ' listed types, and any other type keeps the old panel geometry.
        If tbScreenView.ScreenInfo.PageType = iPageType.PageType_Horizontal Then
            tbPageView.ViewAlgin = ViewAlign.Horizontal
        Else
            tbPageView.ViewAlgin = ViewAlign.Vertical
        End If

        tbPageView.ScreenInfo = tbScreenView.ScreenInfo
        tbPageView.ListPages = _iconManager.ListPages
        tbPageView.SelectIndex = 0

        Select Case tbScreenView.ScreenInfo.PageType
            Case iPageType.PageType_Horizontal
                ' Horizontal: the strip sits below the screen at its width, with room added for a
                ' horizontal scrollbar.
                pnlLeft.Location = New Point(0, tbScreenView.Bottom)
                pnlLeft.Size = New Size(tbScreenView.Width, tbPageView.Height + SystemInformation.HorizontalScrollBarHeight)

                tbPageView.ViewAlgin = ViewAlign.Horizontal
                tbPageView.Anchor = AnchorStyles.Top Or AnchorStyles.Left
                tbPageView.Location = Point.Empty
                tbPageView.Size = New Size(tbScreenView.Width, tbPageView.Height)

            Case iPageType.PageType_iPhone, iPageType.PageType_iPad, iPageType.PageType_Vertical
                ' Vertical types: the strip sits to the right of the screen at its height, with
                ' room added for a vertical scrollbar.
                pnlLeft.Location = New Point(tbScreenView.Right, 0)
                pnlLeft.Size = New Size(tbPageView.Width + SystemInformation.VerticalScrollBarWidth, tbScreenView.Height)

                tbPageView.ViewAlgin = ViewAlign.Vertical
                tbPageView.Anchor = AnchorStyles.Top Or AnchorStyles.Left
                tbPageView.Location = Point.Empty
                tbPageView.Size = New Size(tbPageView.Width, tbScreenView.Height)

        End Select

        pnlLeft.AutoScroll = True

        If tbPageView.ViewAlgin = ViewAlign.Vertical Then
            ' The control is sized to enclose both children.
            Me.Size = New Size(pnlLeft.Right, tbScreenView.Height)
        Else
            Me.Size = New Size(tbScreenView.Width, pnlLeft.Bottom)
        End If

        If Me.Parent IsNot Nothing Then
            ' Centres in the parent. For example, a 400x480 control in an 800x600 parent goes to
            ' (200, 60).
            Me.Location = New Point((Me.Parent.Width - Me.Width) \ 2, (Me.Parent.Height - Me.Height) \ 2)
        End If
    End Sub

    ''' <summary>
    ''' Reloads from the device only when refresh is asked for or there are no pages yet. Otherwise
    ''' it just assigns the device.
    ''' </summary>
    Public Sub Load(ByVal device As iPhoneDevice, Optional blnRefresh As Boolean = False)
        Me.Device = device

        If _device Is Nothing Then Exit Sub
        If _device.IsConnected = False Then Exit Sub

        If blnRefresh OrElse _iconManager Is Nothing OrElse _iconManager.ListPages.Count = 0 Then
            If _iconManager Is Nothing Then
                ' The manager is created once and afterwards retargeted to the current device.
                _iconManager = New iPhoneIcon(_device)
            Else
                _iconManager.Device = _device
            End If

            tbScreenView.ResetData()
            _iconManager.LoadFromDevice()

            InitializeIcons()
        End If

    End Sub

    ''' <summary>
    ''' Always runs its body on the UI thread. It indexes ListPages(1), so it expects at least two
    ''' pages.
    ''' </summary>
    Private Sub InitializeIcons()
        Dim i As Integer

        If Me.InvokeRequired Then
            Me.Invoke(New ThreadStart(AddressOf InitializeIcons))
            Exit Sub
        End If

        i = 1

        If _iconManager.ListPages.Count <= 0 Then Exit Sub

        tbScreenView.ImageWallpaper = Me._device.GetHomeScreenWallpaper()

        ' If no wallpaper comes back, the springboard services are restarted after half a second
        ' and asked once more.
        If tbScreenView.ImageWallpaper Is Nothing Then
            _device.CloseSpringboardservices()

            Utility.WaitSeconds(0.5)

            _device.StartSpringboardservices()
            tbScreenView.ImageWallpaper = Me._device.GetHomeScreenWallpaper()
        End If

        With tbScreenView
            .iPhoneIcon = _iconManager
            .ScreenInfo = quameVik.tbScreenHelper.CalcScreenSize(_iconManager.ListPages(i))

            .PageMain = _iconManager.ListPages(0)
            .PageDetail = _iconManager.ListPages(i)
            .Location = Point.Empty
        End With

        ' Layout depends on the ScreenInfo set just above.
        CaculateScreenTheme()

        Try
            ' Ensures only one loader thread fills icons at a time.
            If _thLoadBackground IsNot Nothing Then
                If _thLoadBackground.ThreadState <> Threading.ThreadState.Stopped Then
                    _thLoadBackground.Abort()
                End If
            End If
        Catch ex As Exception

        End Try

        ' Start is called without an argument, so Initialize receives Nothing.
        _thLoadBackground = New Thread(New ParameterizedThreadStart(AddressOf Initialize))
        _thLoadBackground.IsBackground = True
        _thLoadBackground.Start()
    End Sub

    ''' <summary>
    ''' Needs a manager created by Load. The display is rebuilt whatever the manager returns.
    ''' </summary>
    Public Function LoadFromPlist(strPlist As String) As Boolean
        Dim bln As Boolean

        bln = _iconManager.LoadFromPlist(strPlist)

        InitializeIcons()

        Return bln
    End Function

    ''' <summary>
    ''' Returns False without a connected device, otherwise the manager's result.
    ''' </summary>
    Public Function Save() As Boolean
        If _device Is Nothing OrElse _device.IsConnected = False Then Return False

        Return _iconManager.SaveToDevice()
    End Function


    ''' <summary>
    ''' Same pattern as LoadFromPlist: the manager builds the layout, then the display is rebuilt.
    ''' </summary>
    Public Function LoadByIntelligent(para As IntelligentPara) As Boolean
        Dim bln As Boolean

        bln = _iconManager.LoadByIntelligent(para)
        InitializeIcons()

        Return bln
    End Function


    ''' <summary>
    ''' Writes the current layout without changing the display.
    ''' </summary>
    Public Function SaveToPlist(strPlist As String) As Boolean
        Return _iconManager.SaveToPlist(strPlist)
    End Function

#End Region

End Class

End Namespace
