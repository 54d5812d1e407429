Imports System.Globalization
Imports System.Reflection
Imports System.Runtime.Remoting
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies
Imports System.Windows.Forms
Imports ICSharpCode.SharpZipLib.Zip
Imports Welmero.AppUnion
Imports Welmero.Components
Imports Welmero.CoreFoundation

' The local pages (local software, wallpapers, settings) over packages and pictures made here:
' each test shows a page and does one job through the page's own code. The device collection:
' the install test sets the device stand-in's phone folder.
<Collection("device")>
Public Class LocalPagesTests
    Implements IDisposable

    Private ReadOnly mRoot As String = Path.Combine(Path.GetTempPath(), "localpages-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly mOldData As String = Environment.GetEnvironmentVariable("XDG_DATA_HOME")
    Private ReadOnly mApp As New MainWindowStandIn()
    Private ReadOnly mForms As New List(Of Form)

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase

    ' The main window as the pages see it: its tree, its language and the package reader service.
    Private Class MainWindowStandIn
        Inherits RealProxy
        Implements IRemotingTypeInfo
        Public ReadOnly Tree As New tbTreeView()
        Public ReadOnly Reader As New quameVik.ApplePackageReader()
        Public ReadOnly Lang As New LanguageInterface(Folder.LangFolder, CultureInfo.GetCultureInfo("zh-CN"))
        Public Sub New()
            MyBase.New(GetType(Form))
        End Sub
        Public Property TypeName As String Implements IRemotingTypeInfo.TypeName
        Public Function CanCastTo(ByVal fromType As Type, ByVal o As Object) As Boolean Implements IRemotingTypeInfo.CanCastTo
            Return fromType.IsAssignableFrom(GetType(Form)) OrElse fromType.FullName = "Welmero.AppUnion.MainForm" OrElse fromType.IsAssignableFrom(GetType(IApplication))
        End Function
        Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
            Dim c As IMethodCallMessage = CType(msg, IMethodCallMessage)
            Dim m As MethodInfo = CType(c.MethodBase, MethodInfo)
            Dim result As Object = Nothing
            If m.Name = "get_MainTreeView" Then
                result = Tree
            ElseIf m.Name = "get_Language" Then
                result = Lang
            ElseIf m.Name = "GetService" AndAlso CType(c.Args(0), Type) Is GetType(IApplePackageReader) Then
                result = Reader
            ElseIf m.Name = "GetService" AndAlso CType(c.Args(0), Type) Is GetType(PluginLyrics) Then
                result = New PluginLyrics(App)
            ElseIf m.ReturnType.IsValueType AndAlso m.ReturnType IsNot GetType(Void) Then
                result = Activator.CreateInstance(m.ReturnType)
            End If
            Return New ReturnMessage(result, Nothing, 0, c.LogicalCallContext, c)
        End Function
        Public ReadOnly Property App As IApplication
            Get
                Return CType(GetTransparentProxy(), IApplication)
            End Get
        End Property
    End Class

    Public Sub New()
        Directory.CreateDirectory(mRoot)
        ' The settings file and the program's databases go under XDG_DATA_HOME: a temp folder here.
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Path.Combine(mRoot, "data"))
        MusicDB.Instance().Dispose()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As Form In mForms
            f.Close()
            f.Dispose()
        Next
        MusicDB.Instance().Dispose()
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", mOldData)
        Try
            Directory.Delete(mRoot, True)
        Catch ex As IOException
        End Try
    End Sub

    Private Shared Function Plist(ByVal body As String) As String
        Return "<?xml version=""1.0"" encoding=""UTF-8""?><plist version=""1.0""><dict>" & body & "</dict></plist>"
    End Function

    ' An application package: Payload/<name>.app/Info.plist and iTunesMetadata.plist.
    Private Function MakeIpa(ByVal folder As String, ByVal name As String, ByVal id As String, ByVal version As String, ByVal family As Integer, ByVal genre As String, ByVal genreId As String) As String
        Directory.CreateDirectory(folder)
        Dim file As String = Path.Combine(folder, name.ToLower() & ".ipa")
        Using zip As New ZipOutputStream(IO.File.Create(file))
            Dim entries As New Dictionary(Of String, String) From {
                {"Payload/" & name & ".app/Info.plist", Plist("<key>CFBundleIdentifier</key><string>" & id & "</string><key>CFBundleShortVersionString</key><string>" & version &
                    "</string><key>CFBundleDisplayName</key><string>" & name & "</string><key>UIDeviceFamily</key><array><integer>" & family & "</integer></array>")},
                {"iTunesMetadata.plist", Plist("<key>itemName</key><string>" & name & "</string><key>genre</key><string>" & genre & "</string><key>genreId</key><integer>" & genreId & "</integer>")}}
            For Each entry As KeyValuePair(Of String, String) In entries
                zip.PutNextEntry(New ZipEntry(entry.Key))
                Dim bytes As Byte() = Text.Encoding.UTF8.GetBytes(entry.Value)
                zip.Write(bytes, 0, bytes.Length)
                zip.CloseEntry()
            Next
        End Using
        Return file
    End Function

    Private Function Show(Of T As Form)(ByVal page As T) As T
        mForms.Add(page)
        page.Show()
        Pump(300)
        Return page
    End Function

    Private Shared Function Member(ByVal target As Object, ByVal name As String) As Object
        Dim type As Type = target.GetType()
        While type IsNot Nothing
            Dim p As PropertyInfo = type.GetProperty(name, Flags Or BindingFlags.DeclaredOnly)
            If p IsNot Nothing Then Return p.GetValue(target, Nothing)
            Dim f As FieldInfo = type.GetField(name, Flags Or BindingFlags.DeclaredOnly)
            If f IsNot Nothing Then Return f.GetValue(target)
            type = type.BaseType
        End While
        Throw New MissingMemberException(name)
    End Function

    Private Shared Function CallOn(ByVal target As Object, ByVal name As String, ByVal ParamArray args As Object()) As Object
        Dim m As MethodInfo = target.GetType().GetMethods(Flags).First(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
        Return m.Invoke(target, args)
    End Function

    Private Shared Sub Pump(ByVal ms As Integer)
        Dim until As DateTime = DateTime.Now.AddMilliseconds(ms)
        While DateTime.Now < until
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    Private Shared Sub PumpUntil(ByVal done As Func(Of Boolean))
        Dim until As DateTime = DateTime.Now.AddSeconds(15)
        While Not done() AndAlso DateTime.Now < until
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
    End Sub

    ' The local software page over a folder of packages (the settings' "other" folder).
    Private Function ShowSoftPage(ByVal folder As String) As LocalSoftForm
        IniSetting.SetOtherFolder(folder)
        Dim page As LocalSoftForm = Show(New LocalSoftForm(mApp.App, FunctionKey.LocalSoft))
        PumpUntil(Function() Rows(page).Count > 0 AndAlso Not CType(Member(page, "pnlLoading"), Control).Visible)
        Return page
    End Function

    Private Shared Function Rows(ByVal page As LocalSoftForm) As List(Of DataGridViewRow)
        Dim folder As String = IniSetting.GetOtherFolder()
        Return CType(Member(page, "dgvSoft"), DataGridView).Rows.Cast(Of DataGridViewRow)().
            Where(Function(r) CStr(r.Cells(ColumnName.ColSoftPath).Value).StartsWith(folder)).ToList()
    End Function

    Private Shared Function RowOf(ByVal page As LocalSoftForm, ByVal file As String) As DataGridViewRow
        Return Rows(page).FirstOrDefault(Function(r) CStr(r.Cells(ColumnName.ColSoftPath).Value) = file)
    End Function

    <Fact>
    Public Sub DroppedFolderPackageIsListedWithItsValues()
        Dim folder As String = Path.Combine(mRoot, "apps")
        MakeIpa(folder, "Marker", "com.example.marker", "1.0", 1, "Utilities", "6002")
        Dim dropped As String = Path.Combine(mRoot, "dropped")
        Dim ipa As String = MakeIpa(Path.Combine(dropped, "games"), "Pebble", "com.example.pebble", "2.5", 2, "Games", "6014")
        Dim page As LocalSoftForm = ShowSoftPage(folder)

        Dim data As New DataObject(DataFormats.FileDrop, New String() {dropped})
        CallOn(page, "dgvSoft_DragDrop", Member(page, "dgvSoft"), New DragEventArgs(data, 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
        PumpUntil(Function() CType(Member(page, "dgvSoft"), DataGridView).Rows.Cast(Of DataGridViewRow)().Any(Function(r) CStr(r.Cells(ColumnName.ColSoftPath).Value) = ipa))

        Dim row As DataGridViewRow = CType(Member(page, "dgvSoft"), DataGridView).Rows.Cast(Of DataGridViewRow)().First(Function(r) CStr(r.Cells(ColumnName.ColSoftPath).Value) = ipa)
        Assert.NotNull(row)
        Assert.StartsWith("Pebble", CStr(row.Cells(ColumnName.ColSoftName).Value))
        Assert.Equal("2.5", CStr(row.Cells(ColumnName.ColSoftVersion).Value))
        Assert.Equal("iPad", CStr(row.Cells(ColumnName.ColSoftType).Value))
        Assert.Equal("Games", CStr(row.Cells(ColumnName.ColSoftCategory).Value))
        ' The category list counts the package under its genre.
        Dim panel As Control = CType(Member(page, "flpnlCategoryiTunes"), Control)
        Assert.Contains(panel.Controls.Cast(Of Control)(), Function(c) c.Name = panel.Name & "6014")
    End Sub

    <Fact>
    Public Sub SearchAndDeviceFamilyFilterHideOtherPackages()
        Dim folder As String = Path.Combine(mRoot, "apps")
        Dim phone As String = MakeIpa(folder, "Notepad", "com.example.notepad", "1.0", 1, "Productivity", "6007")
        Dim pad As String = MakeIpa(folder, "Painter", "com.example.painter", "3.1", 2, "Productivity", "6007")
        Dim page As LocalSoftForm = ShowSoftPage(folder)
        PumpUntil(Function() RowOf(page, pad) IsNot Nothing AndAlso RowOf(page, phone) IsNot Nothing)

        CallOn(page, "SearchSoft", "note")
        Assert.True(RowOf(page, phone).Visible)
        Assert.False(RowOf(page, pad).Visible)

        CallOn(page, "SelectDeviceTypeCb", New ToolStripMenuItem() With {.Name = "menuDeviceType" & UIDeviceFamily.iPad.ToString()}, EventArgs.Empty)
        CType(Member(page, "tbSearch"), tbSearch).Text = ""
        CallOn(page, "SearchSoft", "")
        Assert.False(RowOf(page, phone).Visible)
        Assert.True(RowOf(page, pad).Visible)
    End Sub

    <Fact>
    Public Sub DeletedPackageLeavesDiskListAndReader()
        Dim folder As String = Path.Combine(mRoot, "apps")
        Dim ipa As String = MakeIpa(folder, "Tally", "com.example.tally", "1.2", 1, "Utilities", "6002")
        Dim page As LocalSoftForm = ShowSoftPage(folder)
        Dim row As DataGridViewRow = RowOf(page, ipa)

        CallOn(page, "OnDeleteSoft", Member(page, "dgvSoft"), New List(Of DataGridViewRow) From {row}, True)

        Assert.False(File.Exists(ipa))
        Assert.Null(RowOf(page, ipa))
        Assert.DoesNotContain(mApp.Reader.Packages(False), Function(p) p.PackagePath = ipa)
    End Sub

    Private Shared Function Picture(ByVal file As String) As String
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        Using bmp As New System.Drawing.Bitmap(64, 96)
            bmp.Save(file, System.Drawing.Imaging.ImageFormat.Png)
        End Using
        Return file
    End Function

    <Fact>
    Public Sub WallpaperListsShowThePicturesOfTheirScreenSize()
        Dim name As String = Guid.NewGuid().ToString("N")
        Dim phone As String = Picture(Path.Combine(Folder.WallPaperFolder, "iphone", name & "-phone.png"))
        Dim pad As String = Picture(Path.Combine(Folder.WallPaperFolder, "buildin", name & "-pad.png"))
        Try
            Dim page As LocalWallpaperForm = Show(New LocalWallpaperForm(mApp.App, FunctionKey.LocalWallpaperForm, HM_XML.LocalWallpaper_CheckWallpaperLayout))
            Dim phoneList As ListView = CType(Member(page, "lvwiPhoneWallpaper"), ListView)
            Dim padList As ListView = CType(Member(page, "lvwiPadWallpaper"), ListView)
            Assert.True(phoneList.Items.ContainsKey(phone))
            Assert.False(phoneList.Items.ContainsKey(pad))

            page.GetType().GetField("CurType", Flags).SetValue(page, WallpaperType.iPad)
            CallOn(page, "ShowItems", False)
            Assert.True(padList.Items.ContainsKey(pad))
            Assert.False(padList.Items.ContainsKey(phone))
        Finally
            File.Delete(phone)
            File.Delete(pad)
        End Try
    End Sub

    <Fact>
    Public Sub UnreadablePictureLeavesTheNextThumbnailsLoading()
        Dim name As String = Guid.NewGuid().ToString("N")
        ' The iPad list shows the wallpaper folder's own pictures first, then those of "buildin".
        Dim broken As String = Path.Combine(Folder.WallPaperFolder, name & "-broken.jpg")
        File.WriteAllText(broken, "not a picture")
        Dim pad As String = Picture(Path.Combine(Folder.WallPaperFolder, "buildin", name & "-pad.png"))
        Try
            Dim page As LocalWallpaperForm = Show(New LocalWallpaperForm(mApp.App, FunctionKey.LocalWallpaperForm, HM_XML.LocalWallpaper_CheckWallpaperLayout))
            Dim padList As ListView = CType(Member(page, "lvwiPadWallpaper"), ListView)
            page.GetType().GetField("CurType", Flags).SetValue(page, WallpaperType.iPad)
            padList.BringToFront()
            CallOn(page, "ShowItems", False)
            PumpUntil(Function() padList.Items.ContainsKey(pad) AndAlso padList.Items(pad).Tag IsNot Nothing)
            Assert.InRange(padList.Items.IndexOfKey(broken), 0, padList.Items.IndexOfKey(pad) - 1)
            Assert.Null(padList.Items(broken).Tag)
            Assert.NotNull(padList.Items(pad).Tag)
        Finally
            File.Delete(broken)
            File.Delete(pad)
        End Try
    End Sub

    <Fact>
    Public Sub WallpaperCommandsTakeTheSelection()
        Dim page As LocalWallpaperForm = Show(New LocalWallpaperForm(mApp.App, FunctionKey.LocalWallpaperForm, HM_XML.LocalWallpaper_CheckWallpaperLayout))
        ' open folder with nothing selected does nothing
        CType(CallOn(page, "GetCurList"), ListView).SelectedItems.Clear()
        CallOn(page, "OnOpenExplorer", Nothing, EventArgs.Empty)
        ' the viewer opens on the selected picture
        Dim list As New ListView()
        page.Controls.Add(list)
        list.Items.Add(New ListViewItem() With {.ImageKey = "first.png"})
        list.Items.Add(New ListViewItem() With {.ImageKey = "second.png"}).Selected = True
        CallOn(page, "UpdateDownloadWallpaperType", list)
        Dim viewer As tbImageViewForm = System.Windows.Forms.Application.OpenForms.OfType(Of tbImageViewForm)().Last()
        mForms.Add(viewer)
        Assert.Equal("second.png", viewer.SelectItemName)
    End Sub

    <Fact>
    Public Sub SettingsButtonsShowTheirPanels()
        Dim dlg As frmsetting = Show(New frmsetting(mApp.App, FunctionKey.Setting))

        CType(Member(dlg, "btnLyrics"), RadioButton).Checked = True
        Assert.True(CType(Member(dlg, "pnlLyrics"), Control).Visible)
        Assert.False(CType(Member(dlg, "pnlCommon"), Control).Visible)
        ' picking a font colour redraws the preview
        Dim preview As PictureBox = CType(Member(dlg, "picPreview"), PictureBox)
        Dim before As Object = preview.BackgroundImage
        CType(Member(dlg, "cboFontColor"), ComboBox).SelectedIndex = 1
        Assert.NotSame(before, preview.BackgroundImage)

        CType(Member(dlg, "btnMusic"), RadioButton).Checked = True
        Assert.True(CType(Member(dlg, "pnlMusic"), Control).Visible)
        Assert.False(CType(Member(dlg, "pnlLyrics"), Control).Visible)
    End Sub

    <Fact>
    Public Sub SavedSettingsAreReadByTheNextSettingsDialog()
        Dim folder As String = Path.Combine(mRoot, "other")
        Dim oldMini As Boolean = IniSetting.GetMinizedOnClose()
        Dim oldIcon As Boolean = IniSetting.GetLoadAppIcon()
        Dim oldSize As String = IniSetting.GetLyricsFontSize()
        Try
            Dim dlg As frmsetting = Show(New frmsetting(mApp.App, FunctionKey.Setting))
            CType(Member(dlg, "txtOther"), tbTextBox).Text = folder
            CType(Member(dlg, "rdbMini"), RadioButton).Checked = Not oldMini
            CType(Member(dlg, "rdbExist"), RadioButton).Checked = oldMini
            CType(Member(dlg, "chkLoadAppIcon"), CheckBox).Checked = Not oldIcon
            CType(Member(dlg, "cboFontSize"), ComboBox).SelectedItem = 60
            CallOn(dlg, "btnOK_Click", Nothing, EventArgs.Empty)
            Assert.True(Directory.Exists(folder))

            Dim again As frmsetting = Show(New frmsetting(mApp.App, FunctionKey.Setting))
            Assert.Equal(folder, CType(Member(again, "txtOther"), tbTextBox).Text)
            Assert.Equal(Not oldMini, CType(Member(again, "rdbMini"), RadioButton).Checked)
            Assert.Equal(Not oldIcon, CType(Member(again, "chkLoadAppIcon"), CheckBox).Checked)
            Assert.Equal("60", CType(Member(again, "cboFontSize"), ComboBox).Text)
            ' the desktop lyrics take the saved style
            Dim drawing As New LyricsDrawDouble()
            drawing.InitLyricsStyle()
            Assert.Equal(60, CInt(drawing.Font.Size))
        Finally
            IniSetting.SetMinizedOnClose(oldMini)
            IniSetting.SetLoadAppIcon(oldIcon)
            IniSetting.SetLyricsFontSize(oldSize)
        End Try
    End Sub

    <Fact>
    Public Sub SelectedPackageIsInstalledOnThePhone()
        Dim folder As String = Path.Combine(mRoot, "apps")
        Dim ipa As String = MakeIpa(folder, "Ledger", "com.example.ledger", "4.0", 1, "Finance", "6015")
        Dim phone As String = Path.Combine(mRoot, "phone")
        Directory.CreateDirectory(phone)
        File.WriteAllText(phone & ".plist", Plist("<key>DeviceName</key><string>Local Phone</string><key>ProductType</key><string>iPhone4,1</string>" &
            "<key>ProductVersion</key><string>5.1.1</string><key>SerialNumber</key><string>C39LOCAL</string>"))
        Environment.SetEnvironmentVariable("WELMERO_DEVICE_DIR", phone)
        Dim manager As New Welmero.Device.MobileDeviceManager()
        manager.StartListen()
        Try
            Dim device As Welmero.Device.iPhoneDevice = Nothing
            PumpUntil(Function()
                          device = manager.ConnectedDevices.FirstOrDefault(Function(d) d.SerialNumber = "C39LOCAL")
                          Return device IsNot Nothing
                      End Function)
            Assert.NotNull(device)
            Dim page As LocalSoftForm = ShowSoftPage(folder)
            Dim grid As DataGridView = CType(Member(page, "dgvSoft"), DataGridView)
            grid.ClearSelection()
            RowOf(page, ipa).Selected = True

            CallOn(page, "InstallToDevice", device)

            PumpUntil(Function() Directory.Exists(Path.Combine(phone, "Applications", "com.example.ledger")))
            Assert.True(File.Exists(Path.Combine(phone, "Applications", "com.example.ledger", "Ledger.app", "Info.plist")))
        Finally
            Environment.SetEnvironmentVariable("WELMERO_DEVICE_DIR", Nothing)
            manager.StopListen()
        End Try
    End Sub

    ' From the program's start (My.MyApplication), with the check turned on as the settings dialog
    ' writes it: the timer's step runs the local-app update check, whose answer for an older
    ' package adds the local software page's update node (on the window's thread), whose page
    ' lists the package.
    <Fact>
    Public Sub StartedProgramShowsTheUpdateOfAnOlderLocalPackage()
        Using web As New WebTestApp(), answer As New DialogAnswerer()
            IniSetting.SetOtherFolder(Path.Combine(mRoot, "older"))
            MakeIpa(IniSetting.GetOtherFolder(), "PocketNotes", "com.example.pocketnotes", "1.0.0", 1, "Productivity", "6007") ' stubs/web/data/apps.txt: 1.2.0
            IniSetting.SetCheckLocalAppUpdate(True)
            Dim startup As Object = Activator.CreateInstance(GetType(MainForm).Assembly.GetType("My.MyApplication", True))
            CallOn(startup, "OnCreateMainForm")
            Dim form As MainForm = CType(Member(startup, "MainForm"), MainForm)
            Try
                form.Show()
                Dim addedOn As Threading.Thread = Nothing
                AddHandler form.MainTreeView.ControlAdded, Sub(s, e) addedOn = Threading.Thread.CurrentThread
                CallOn(form, "SearchModules", form)
                PumpUntil(Function() form.MainTreeView.Nodes("LocalSoftUpdate") IsNot Nothing)
                Dim node As tbTreeNode = form.MainTreeView.Nodes("LocalSoftUpdate")
                Assert.Equal("1", node.NodeCountNumber)
                Assert.Same(Threading.Thread.CurrentThread, addedOn)
                form.MainTreeView.SelectedNode = node ' its page lists the package
                Dim list As DataGridView = CType(Member(form.GetService(GetType(IPluginCheckLocalSoftUpdate)), "dgvSoftList"), DataGridView)
                PumpUntil(Function() list.Rows.Count > 0)
                Assert.Equal("com.example.pocketnotes", CStr(list.Rows(0).Cells("identifier").Value))
            Finally
                form.Dispose()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub OlderPackageVersionIsFoundAndDeleted()
        Dim folder As String = Path.Combine(mRoot, "versions")
        Dim older As String = MakeIpa(Path.Combine(folder, "v1"), "Atlas", "com.example.atlas", "1.0", 1, "Travel", "6003")
        Dim newer As String = MakeIpa(Path.Combine(folder, "v2"), "Atlas", "com.example.atlas", "2.0", 1, "Travel", "6003")
        ' The older version fetched last, so listed after the newer one, is found too.
        File.SetLastWriteTime(older, File.GetLastWriteTime(newer).AddHours(1))
        IniSetting.SetOtherFolder(folder)
        Dim dlg As frmsetting = Show(New frmsetting(mApp.App, FunctionKey.Setting))
        CType(Member(dlg, "btnSoftRemove"), RadioButton).Checked = True
        Dim results As ListView = CType(Member(dlg, "lvwLowVersionResult"), ListView)

        CallOn(dlg, "btnClearLowVersionStartScan_Click", Nothing, EventArgs.Empty)
        PumpUntil(Function() results.Items.Count > 0)
        Assert.Equal(1, results.Items.Count)
        CallOn(dlg, "btnClearLowVersion_Click", Nothing, EventArgs.Empty)

        Assert.False(File.Exists(older))
        Assert.True(File.Exists(newer))
    End Sub

    <Fact>
    Public Sub VideoFolderIsListedAndSearched()
        Dim name As String = "clip-" & Guid.NewGuid().ToString("N")
        Directory.CreateDirectory(Folder.VideoFolder)
        Dim video As String = Path.Combine(Folder.VideoFolder, name & ".mp4")
        File.WriteAllBytes(video, New Byte(1023) {})
        Try
            Dim page As LocalVideoForm = Show(New LocalVideoForm(mApp.App, FunctionKey.LocalVideo))
            Dim grid As DataGridView = CType(Member(page, "dgvVideo"), DataGridView)
            Dim row As DataGridViewRow = grid.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) CStr(r.Cells("path").Value) = video)
            Assert.NotNull(row)
            Assert.Equal(name, CStr(row.Cells("album").Value))

            CType(Member(page, "txtSearch"), tbSearch).Text = "no-such-video"
            CallOn(page, "txtSearch_TextChangedByTimer", Nothing, EventArgs.Empty)
            Assert.False(row.Visible)
        Finally
            File.Delete(video)
            MusicDB.Instance().Delete_MusicInfo(video)
        End Try
    End Sub
    <Fact>
    Public Sub VideoWithoutOwnCoverShowsItsCachedCover()
        Dim name As String = "clip-" & Guid.NewGuid().ToString("N")
        Directory.CreateDirectory(Folder.VideoFolder)
        Dim video As String = Path.Combine(Folder.VideoFolder, name & ".mp4")
        File.WriteAllBytes(video, New Byte(1023) {})
        Dim coverFolder As String = Path.Combine(Folder.CacheFolder, "Video", "Cover")
        Directory.CreateDirectory(coverFolder)
        Dim cover As String = Path.Combine(coverFolder, name)
        Using bmp As New System.Drawing.Bitmap(160, 120)
            Using g As System.Drawing.Graphics = System.Drawing.Graphics.FromImage(bmp)
                g.Clear(System.Drawing.Color.Red)
            End Using
            bmp.Save(cover, System.Drawing.Imaging.ImageFormat.Png)
        End Using
        Try
            Dim page As LocalVideoForm = Show(New LocalVideoForm(mApp.App, FunctionKey.LocalVideo))
            Dim grid As DataGridView = CType(Member(page, "dgvVideo"), DataGridView)
            Dim row As DataGridViewRow = grid.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) CStr(r.Cells("path").Value) = video)
            Assert.NotNull(row)
            Dim thumb As System.Drawing.Bitmap = CType(row.Cells("article").Value, System.Drawing.Bitmap)
            Assert.Equal(New System.Drawing.Size(82, 61), thumb.Size)
            Assert.Equal(System.Drawing.Color.Red.ToArgb(), thumb.GetPixel(40, 30).ToArgb())
        Finally
            File.Delete(video)
            File.Delete(cover)
            MusicDB.Instance().Delete_MusicInfo(video)
        End Try
    End Sub

    ' The other version's local app page (quameVik.frmLocalApp), made as its app screen makes it.
    Private Function LocalAppPage() As quameVik.frmLocalApp
        Dim ctor As ConstructorInfo = GetType(quameVik.frmLocalApp).GetConstructors(Flags)(0)
        Dim page As quameVik.frmLocalApp = CType(ctor.Invoke(New Object() {mApp.App, Nothing, Nothing, "local", FunctionKey.LI_LOCALAPP}), quameVik.frmLocalApp)
        mForms.Add(page)
        Return page
    End Function

    <Fact>
    Public Sub LocalAppRowShowsThePackageDate()
        Dim page As quameVik.frmLocalApp = LocalAppPage()
        CallOn(page, "InitListView")
        Dim stamp As New DateTime(2024, 3, 5, 14, 7, 9)
        Dim info As New PackageInfo() With {.Name = "Dated", .PackagePath = Path.Combine(mRoot, "dated.ipa"), .LastModifyDate = stamp}
        CallOn(page, "AddPackageRows", New PackageInfo() {info}, False, True)
        Dim grid As DataGridView = CType(Member(page, "mDgvApp"), DataGridView)
        Assert.Equal(stamp.ToString("yyyy-MM-dd HH:mm:ss"), CStr(grid.Rows(0).Cells(8).Value))
    End Sub

    <Fact>
    Public Sub FirstClickOnEachFilterButtonChecksTheAllItem()
        Dim page As quameVik.frmLocalApp = LocalAppPage()
        For Each pair As String() In {New String() {"btnKind", "menuDeviceType", "CUSTOM_TYPE"}, New String() {"btnAccount", "menuAppleId", "ALL"}, New String() {"btnCategory", "menuCategory", "ALL"}}
            Dim button As Control = CType(Member(page, pair(0)), Control)
            CallOn(page, pair(0) & "_Click", button, EventArgs.Empty)
            Dim menu As ContextMenuStrip = CType(Member(page, pair(1)), ContextMenuStrip)
            Assert.True(CType(menu.Items(pair(2)), ToolStripMenuItem).Checked, pair(0))
            menu.Close()
        Next
    End Sub
End Class
