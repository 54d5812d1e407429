' Floating, always-on-top desktop lyrics window that draws lyrics through a LyricsDrawDouble
' drawer and docks a toolbar form (frmBar) above itself while the pointer is over it. The
' constructor subscribes to PluginLyrics events, sizes and centres the window, and starts a 500 ms
' timer. The timer and the bar's MouseLeaveForm event both call CheckTimerInterval, which hides
' the bar once neither form has the mouse. Playback code drives it through PositionChange and
' LyricsChange. mSong and mSinger must be set before the form loads, because OnLoad copies them
' into the drawer.
Imports Welmero.Components

Namespace Welmero.AppUnion
Public Class frmLyrics

    Dim timerHide As Timer
    Dim windowBar As frmBar = Nothing
    ''' <summary>
    ''' Set by CheckTimerInterval. While it is True, OnCheckMouseEnter treats the pointer as inside
    ''' without asking the drawer, and OnVisibleChanged copies this form's visibility to the bar.
    ''' </summary>
    Dim MouseInWindow As Boolean = False
    Dim Lyrics As LyricsDrawDouble

    Private mApplication As IApplication = Nothing
    Private mPluginLyrics As PluginLyrics = Nothing
    ''' <summary>
    ''' Gates PositionChange. It is copied from the plugin's ShowLrc here and again on every
    ''' non-menu click.
    ''' </summary>
    Private mShowLyrics As Boolean = True

    Public mSong As String = ""
    Public mSinger As String = ""

#Region "计时器逻辑显示"
    Public Sub New(ByVal app As IApplication)
        mApplication = app
        mPluginLyrics = CType(mApplication.GetService(GetType(PluginLyrics)), PluginLyrics)
        mShowLyrics = mPluginLyrics.ShowLrc
        ' Each handler is removed before it is added, so this instance ends up with one
        ' subscription per event.
        RemoveHandler mPluginLyrics.LrcClick, New EventHandler(Of ClickEventArgs)(AddressOf PluginLyricsClick)
        AddHandler mPluginLyrics.LrcClick, New EventHandler(Of ClickEventArgs)(AddressOf PluginLyricsClick)
        RemoveHandler mPluginLyrics.LrcSetting, New EventHandler(AddressOf UpdateLrcSetting)
        AddHandler mPluginLyrics.LrcSetting, AddressOf UpdateLrcSetting
        RemoveHandler mPluginLyrics.LrcClear, AddressOf PluginClear
        AddHandler mPluginLyrics.LrcClear, AddressOf PluginClear

        timerHide = New Timer()
        timerHide.Interval = 500
        RemoveHandler timerHide.Tick, AddressOf timerHide_Tick
        AddHandler timerHide.Tick, AddressOf timerHide_Tick

        Lyrics = New LyricsDrawDouble()
        ' The bar shares the same drawer object, and making this form its Owner keeps the bar tied
        ' to the lyrics window.
        windowBar = New frmBar(mApplication, Lyrics)
        windowBar.Owner = Me

        Dim workArea As Rectangle = SystemInformation.WorkingArea
        Dim strSize As String = IniSetting.GetLyricsFontSize()
        ' Width is 60% of the primary working area, for example 1152 on a 1920-wide screen. Height
        ' comes from the drawer for a stored font size, or 190 when none is stored.
        If strSize.Length > 0 Then
            Me.Size = New Size(CInt(Screen.PrimaryScreen.WorkingArea.Width * 0.6), Lyrics.UpdateRectangle(CInt(Val(strSize))))
        Else
            Me.Size = New Size(CInt(Screen.PrimaryScreen.WorkingArea.Width * 0.6), 190)
        End If
        Lyrics.OnResize(Me.ClientRectangle)
        AddHandler windowBar.MouseLeaveForm, AddressOf OnMouseLeaveForm
        AddHandler Lyrics.BackgroundImageCheck, AddressOf checkBackgroundImage
        AddHandler Lyrics.BackgroundImageUpdate, AddressOf Me.SetPngBackground
        Me.StartPosition = FormStartPosition.Manual
        ' Centres the window in the working area. For a 1920x1040 area and a 1152x190 window this
        ' gives (384, 425). OnLoad may later replace this with the saved location.
        Me.Location = New Point(CInt(workArea.X + (workArea.Width - Me.Width) / 2), CInt(workArea.Y + (workArea.Height - Me.Height) / 2))
        Me.ShowInTaskbar = False
        Me.TopMost = True
        timerHide.Start()
    End Sub

    ''' <summary>
    ''' Clicks that come from the menu are ignored here.
    ''' </summary>
    Private Sub PluginLyricsClick(ByVal sender As Object, ByVal e As ClickEventArgs)
        If e.EventFrom <> ClickType.Menu Then
            mShowLyrics = mPluginLyrics.ShowLrc
            Me.Visible = mPluginLyrics.ShowLrc
        End If
    End Sub

    Private Sub PluginClear(ByVal sender As Object, ByVal e As EventArgs)
        Me.LyricsChange("")
    End Sub

    ''' <summary>
    ''' Out parameter for the drawer, set True when either this form or the bar has the mouse.
    ''' </summary>
    Private Sub checkBackgroundImage(ByRef ableSet As Boolean)
        ableSet = Me.MouseState <> MouseAction.MouseOut Or windowBar.MouseEnterForm
    End Sub

    Private Sub timerHide_Tick(ByVal sender As Object, ByVal e As EventArgs)
        CheckTimerInterval()
    End Sub

    Private Sub OnMouseLeaveForm(ByVal sender As Object, ByVal e As EventArgs)
        CheckTimerInterval()
    End Sub

    ''' <summary>
    ''' Runs on every timer tick and whenever the mouse leaves the bar, and hides the bar only when
    ''' neither form reports the mouse.
    ''' </summary>
    Private Sub CheckTimerInterval()
        If Me.MouseState <> MouseAction.MouseOut OrElse windowBar.MouseEnterForm Then
            MouseInWindow = True
        Else
            windowBar.Visible = False
            Lyrics.ShowLrc(False)
        End If
    End Sub
#End Region

#Region "事件重写 "
    Protected Overrides Sub OnLoad(ByVal e As EventArgs)
        MyBase.OnLoad(e)
        Me.windowBar.Visible = False
        Lyrics.mSinger = mSinger
        Lyrics.mSong = mSong
        InitLrcLocation()
    End Sub

    ''' <summary>
    ''' Reports whether the pointer counts as inside, and shows, docks and activates the bar when it
    ''' does.
    ''' </summary>
    Protected Overrides Function OnCheckMouseEnter(ByVal pos As Point) As Boolean
        Dim inside As Boolean = False
        If MouseInWindow Then
            inside = True
        Else
            inside = Lyrics.OnMouseEnter(pos)
        End If

        If inside Then
            DockFormFromOutSide(Me, windowBar, FormDock.TopCenter)
            windowBar.Show()
            windowBar.BringToFront()
            windowBar.Activate()
            Lyrics.ShowLrc(False)
        End If

        ' When the lyrics are locked this returns False even if the pointer is inside, and it
        ' flags the bar as entered so CheckTimerInterval keeps the bar visible.
        If Lyrics.LockLrc Then
            windowBar.MouseEnterForm = True
            Return False
        End If
        Return inside
    End Function

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        MyBase.OnMouseLeave(e)
        windowBar.MouseEnterForm = False
    End Sub

    Protected Overrides Sub OnLocationChanged(ByVal e As EventArgs)
        MyBase.OnLocationChanged(e)
        ' windowBar can still be Nothing if a move event fires before the constructor creates it.
        If windowBar Is Nothing Then
            Exit Sub
        End If
        DockFormFromOutSide(Me, windowBar, FormDock.TopCenter)
    End Sub

    Protected Overrides Sub OnResize(ByVal e As EventArgs)
        MyBase.OnResize(e)
        ' The drawer is resized only while the window is visible, but vertical clamping and
        ' re-docking happen on every resize.
        If Me.Visible Then
            Lyrics.OnResize(Me.ClientRectangle)
        End If
        SetLrcTop()
        If windowBar IsNot Nothing Then
            DockFormFromOutSide(Me, windowBar, FormDock.TopCenter)
        End If
    End Sub

    ''' <summary>
    ''' Keeps the window vertically inside the primary working area. The top is checked first, so a
    ''' window taller than the area ends up bottom-aligned with a negative Top.
    ''' </summary>
    Private Sub SetLrcTop()
        If Me.Top < 0 Then
            Me.Location = New Point(Me.Left, 0)
        End If
        If Me.Bottom > Screen.PrimaryScreen.WorkingArea.Bottom Then
            Me.Location = New Point(Me.Left, Screen.PrimaryScreen.WorkingArea.Bottom - Me.Height)
        End If
    End Sub

    Protected Overrides Sub OnVisibleChanged(ByVal e As EventArgs)
        MyBase.OnVisibleChanged(e)
        If windowBar IsNot Nothing AndAlso MouseInWindow Then
            windowBar.Visible = Me.Visible
        End If
    End Sub
#End Region

    Private Sub DockFormFromOutSide(ByVal toDock As Form, ByVal dockForm As Form, ByVal type As FormDock)
        Dim location As Point = Point.Empty
        Dim x As Integer = dockForm.Location.X
        Dim y As Integer = dockForm.Location.Y

        Select Case type
            Case FormDock.TopLeft
                location = toDock.Location
                x = location.X
                y = toDock.Location.Y - dockForm.Height
            Case FormDock.TopCenter
                location = toDock.Location
                x = CInt(location.X + (toDock.Width - dockForm.Width) / 2)
                location = toDock.Location
                y = location.Y - dockForm.Height
            Case FormDock.TopRight
                location = toDock.Location
                x = location.X + toDock.Width - dockForm.Width
                location = toDock.Location
                y = location.Y - dockForm.Height
            Case FormDock.BottomLeft
                location = toDock.Location
                x = location.X
                location = toDock.Location
                y = location.Y + toDock.Height
            Case FormDock.BottomCenter
                location = toDock.Location
                x = CInt(location.X + (toDock.Width - dockForm.Width) / 2)
                location = toDock.Location
                y = location.Y + toDock.Height
            Case FormDock.BottomRight
                location = toDock.Location
                x = location.X + toDock.Width - dockForm.Width
                location = toDock.Location
                y = location.Y + toDock.Height
        End Select

        Dim screenBounds As Rectangle = SystemInformation.VirtualScreen
        If y < screenBounds.Y Then
            location = toDock.Location
            y = location.Y + toDock.Height - 10
        ElseIf y + dockForm.Height > screenBounds.Bottom Then
            location = toDock.Location
            y = location.Y - dockForm.Height
        End If

        dockForm.Location = New Point(x, y + 5)
    End Sub

#Region "用来实现歌词的播放处理"
    ''' <summary>
    ''' Position updates are dropped while lyrics are switched off.
    ''' </summary>
    Public Sub PositionChange(ByVal pos As Double)
        If mShowLyrics Then Lyrics.PositionChange(pos)
    End Sub

    Public Sub LyricsChange(ByVal lrcFile As String, Optional ByVal strTitle As String = "", Optional ByVal strSinger As String = "")
        Lyrics.LyricsChange(lrcFile, strTitle, strSinger)
    End Sub

    ''' <summary>
    ''' Reloads the style, recomputes the layout for the current client area and rebuilds the
    ''' bitmap, in that sequence, then calls ShowLrc(False).
    ''' </summary>
    Public Sub UpdateLrcSetting(ByVal sender As Object, ByVal e As EventArgs)
        Lyrics.InitLyricsStyle()
        Lyrics.InitRect(Me.ClientRectangle)
        Lyrics.ResetBitmap()
        Lyrics.ShowLrc(False)
    End Sub

    ''' <summary>
    ''' Expects the "x,y" text written by SetSongLocation, for example "100,50" gives (100,50). Any
    ''' other number of parts is ignored, and Val turns non-numeric parts into 0.
    ''' </summary>
    Private Sub InitLrcLocation()
        Dim initlr As Point = New Point(0, 0)
        Dim strLocation As String = IniSetting.GetLyricsLocation()
        If strLocation.Length > 0 Then
            Dim list As String() = strLocation.Split(","c)
            If list.Length = 2 Then
                initlr.X = CInt(Val(list(0)))
                initlr.Y = CInt(Val(list(1)))
                Me.Location = initlr
            End If
        End If
    End Sub

    ''' <summary>
    ''' Saves the position on closing in the same "x,y" format that InitLrcLocation reads back on
    ''' the next load.
    ''' </summary>
    Private Sub SetSongLocation(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        Dim pt As Point = Me.Location
        Dim strLocation As String = CStr(pt.X) & "," & CStr(Me.Location.Y)
        IniSetting.SetLyricsLocation(strLocation)
    End Sub
#End Region

End Class
End Namespace
