Imports System.IO
Imports System.Runtime.InteropServices
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device

Namespace Welmero.AppUnion
Partial Public Class LocalWallpaperForm
    Inherits Welmero.Components.tbBaseGuiForm

    ' Menu items and the hidden "local" button the page uses beside those of the designer.
    Friend WithEvents tsmiSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSelectRev As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSetToDesktop As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnLocal As Welmero.Components.tbRadioButton
    Private tssSync As System.Windows.Forms.ToolStripSeparator

    ' The wallpaper folder (the user's own wallpapers, shown with the iPad ones) and its folders.
    Private mPathWallpaper As String
    Private mPathLockWallpaper As String
    Private mPathHomeWallpaper As String
    Private mWatchPath As String
    Private mSelectedIcon As Image
    Private mUnselectedIcon As Image
    Private mIsClosed As Boolean
    Private mCanResize As Boolean = True

    Private Delegate Sub LoadThumbsCallback()
    Private Delegate Sub SetTextImgHanderEventHandler()
    Private Delegate Sub CancelRenIngEventHandler(ByVal oldName As String, ByVal newName As String)
    Private Delegate Sub OperationImageEventHandler(ByVal path As String)
    Private Delegate Sub CheckListViewItemEventHandler()

    <DllImport("user32.dll", CharSet:=CharSet.Auto, SetLastError:=True)>
    Private Shared Function SystemParametersInfo(ByVal uAction As Integer, ByVal uParam As Integer, ByVal lpvParam As String, ByVal fuWinIni As Integer) As Integer
    End Function

    Public Sub New(ByVal application As IApplication, ByVal functionMappingKey As FunctionKey, ByVal titleKey As String)
        MyBase.New()
        InitializeComponent()

        mApp = application
        mApplication = application
        Me.Language = application.Language
        Me.FunctionMappingKey = functionMappingKey
        Me.Text = Me.Language.GetString(titleKey)
        Me.Name = "WALLPAPER_DB"
        Me.CanbeMove = False

        ' The wallpapers of an iPhone screen lie in the folder "iphone", those of an iPad in
        ' "buildin"; the wallpaper folder itself holds the user's own, shown with the iPad ones.
        mPathWallpaper = Folder.WallPaperFolder
        mWatchPath = mPathWallpaper
        mPathLockWallpaper = Path.Combine(mPathWallpaper, "Lock")
        mPathHomeWallpaper = Path.Combine(mPathWallpaper, "Home")
        CustomFolderPath = mPathWallpaper
        BuildinFolderPath4Pad = Path.Combine(mPathWallpaper, "buildin")
        BuildinFolderPath4Phone = Path.Combine(mPathWallpaper, "iphone")
        ActiveTypes = New Dictionary(Of WallpaperType, Boolean)

        tsmiSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        tsmiSelectRev = New System.Windows.Forms.ToolStripMenuItem()
        tsmiSetToDesktop = New System.Windows.Forms.ToolStripMenuItem()
        btnLocal = New Welmero.Components.tbRadioButton()
        btnLocal.Visible = False
        Me.Controls.Add(btnLocal)

        Dim node As tbTreeNode = application.MainTreeView.Nodes(Consts.WELMERO_APP_UNION_KEY)
        If node Is Nothing Then
            node = application.MainTreeView.Nodes.Add(Consts.WELMERO_APP_UNION_KEY, Language.GetString(""), True)
        End If
        node.ChildNodes.Add(Me.Name, Language.GetString("WallpaperTitle"), My.Resources.TreeNode_Photo)
    End Sub

    Protected ReadOnly Property GrayTextColor() As Color
        Get
            Return Color.FromArgb(122, 117, 117)
        End Get
    End Property

    ''' <summary>
    ''' The page keeps the size of the main window's panel it lies in.
    ''' </summary>
    Public Property CanResize() As Boolean
        Get
            Return mCanResize
        End Get
        Set(ByVal value As Boolean)
            mCanResize = value
        End Set
    End Property

    Public Property IsClosed() As Boolean
        Get
            Return mIsClosed
        End Get
        Set(ByVal value As Boolean)
            mIsClosed = value
        End Set
    End Property

    Private Sub SetButtonStyle()
        For Each radio As tbRadioButton In New tbRadioButton() {btnLocal, btniPhone, btniPad}
            radio.Appearance = Appearance.Button
        Next
        tsmiSelectAll.Text = Language.GetString("SysSelectAll")
        tsmiSetToDesktop.Text = Language.GetString("WallpaperSetToDesktop")
    End Sub

    ''' <summary>
    ''' Prepares the drawing of the lists and shows the iPhone wallpapers first.
    ''' </summary>
    Private Sub InitList()
        ThumbSize4iPhone = New Size(120, 180)
        ThumbSize = New Size(140, 140)
        imgIsSelect = mSelectedIcon
        imgItemBk = New Bitmap(10, 10)
        Using g As Graphics = Graphics.FromImage(imgItemBk)
            g.Clear(Color.White)
        End Using
        brushBackground = New SolidBrush(Color.FromArgb(220, 236, 250))
        penBorder = New Pen(Color.FromArgb(18, 150, 219))
        MenuSysSeperator = New ToolStripSeparator()

        For Each lvw As tbListView In New tbListView() {lvwLocalWallpaper, lvwiPhoneWallpaper, lvwiPadWallpaper}
            lvw.ContextMenuStrip = menuWallpaper
            RemoveHandler lvw.SelectedIndexChanged, AddressOf OnSelectedIndexChanged
            AddHandler lvw.SelectedIndexChanged, AddressOf OnSelectedIndexChanged
            RemoveHandler lvw.ItemActivate, AddressOf OnListViewActivated
            AddHandler lvw.ItemActivate, AddressOf OnListViewActivated
        Next

        btniPhone.Checked = True
        If CurType <> WallpaperType.iPhone OrElse Not ActiveTypes(WallpaperType.iPhone) Then
            ShowIPhoneWallpapers()
        End If
        ShowNoHaveImage()
    End Sub

    ''' <summary>
    ''' The iPhone button shows the wallpapers of the iPhone screen size.
    ''' </summary>
    Private Sub btniPhone_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles btniPhone.CheckedChanged
        If btniPhone.Checked AndAlso ActiveTypes IsNot Nothing AndAlso ActiveTypes.Count > 0 Then
            ShowIPhoneWallpapers()
        End If
    End Sub

    Private Sub ShowIPhoneWallpapers()
        CurType = WallpaperType.iPhone
        _WallpaperSize = ST_WALLPAPER_SIZE.ST_IPHONE
        GetCurList().BringToFront()
        ShowItems(False)
        UpdateButtonStatus()
    End Sub

    Private Sub lvwWallpaper_Click(ByVal sender As Object, ByVal e As EventArgs)
        ViewWallpaper(CType(sender, tbListView))
    End Sub

    Private Sub lvwToolWallpaper_scroll(ByVal sender As Object, ByVal cancelScroll As Boolean)
        BeginLoadThumbs()
    End Sub

    Private Sub lvwSizeChanged(ByVal sender As Object, ByVal e As EventArgs)
        If ActiveTypes IsNot Nothing AndAlso ActiveTypes.Count > 0 Then
            BeginLoadThumbs()
        End If
    End Sub

    ''' <summary>
    ''' Sends the selected wallpapers to the device of the menu entry, or to every connected device.
    ''' </summary>
    Private Sub OnSyncToDevice(ByVal sender As Object, ByVal e As EventArgs)
        Dim device As iPhoneDevice = TryCast(CType(sender, ToolStripItem).Tag, iPhoneDevice)
        If device IsNot Nothing Then
            LoadIoss(device)
            Return
        End If
        For Each connected As iPhoneDevice In mDeviceManager.ConnectedDevices
            LoadIoss(connected)
        Next
    End Sub

    ''' <summary>
    ''' Reads the wallpaper folders again for every list.
    ''' </summary>
    Private Sub RefreshAll()
        For Each type As WallpaperType In New List(Of WallpaperType)(ActiveTypes.Keys)
            ActiveTypes(type) = False
        Next
        ShowItems(True)
        UpdateButtonStatus()
    End Sub

    Private Sub UpdateSelectionInfo()
        UpdateButtonStatus()
    End Sub

    Private Sub ShowListViewInfo(ByVal lvw As ListView)
        ViewWallpaper(lvw)
    End Sub

    ''' <summary>
    ''' Opens the first selected wallpaper with the system's picture viewer.
    ''' </summary>
    Private Sub ViewWallpaper(ByVal lvw As ListView)
        If lvw Is Nothing OrElse lvw.SelectedItems.Count = 0 Then Return
        Dim file As String = lvw.SelectedItems(0).Name
        If Not IO.File.Exists(file) Then Return
        Try
            If Environment.OSVersion.Platform = PlatformID.Unix Then
                Process.Start(New ProcessStartInfo("xdg-open", """" & file & """") With {.UseShellExecute = False})
            Else
                Process.Start(file)
            End If
        Catch ex As Exception
            Common.LogException(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Makes imgMenuIcon the desktop wallpaper of the PC (saved as a bitmap in the temp folder).
    ''' </summary>
    Private Sub SetWallpaperToDesktop()
        Const SPI_SETDESKWALLPAPER As Integer = 20
        Const SPIF_UPDATEINIFILE_SENDCHANGE As Integer = 3
        Try
            Folder.CheckFolder(Folder.TempFolder)
            Dim file As String = Path.Combine(Folder.TempFolder, "DesktopWallpaper.bmp")
            imgMenuIcon.Save(file, System.Drawing.Imaging.ImageFormat.Bmp)
            SystemParametersInfo(SPI_SETDESKWALLPAPER, 0, file, SPIF_UPDATEINIFILE_SENDCHANGE)
        Catch ex As Exception
            Common.LogException(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Delete and send act on a selection; the buttons follow the selection of the list shown.
    ''' </summary>
    Private Sub UpdateButtonStatus()
        Dim lvw As tbListView = GetCurList()
        Dim hasSelection As Boolean = lvw IsNot Nothing AndAlso lvw.SelectedItems.Count > 0
        btnDelete.Enabled = hasSelection
        btnSyncToDevice.Enabled = hasSelection
    End Sub

    ''' <summary>
    ''' Whether a changed file is a wallpaper of the page (a picture in the wallpaper folder).
    ''' </summary>
    Private Function IsWallpaperFile(ByVal file As String) As Boolean
        Return IsSupportExt(file) AndAlso file.StartsWith(mWatchPath, StringComparison.OrdinalIgnoreCase)
    End Function

End Class
End Namespace
