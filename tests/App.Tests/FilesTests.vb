Imports System.Windows.Forms
Imports Welmero.AppUnion
Imports Welmero.Device

' The file page (FileManage) on the device stand-in's phone, a temp folder: each test shows the
' page over a phone it makes itself and does one job through the page's own code.
<Collection("device")>
Public Class FilesTests
    Inherits DeviceTabTest(Of FileManage)

    Public Sub New()
        MyBase.New(New DevicePagePhone("C39FILES", "Files Phone"))
        PhoneFile("DCIM/100APPLE/IMG_0001.JPG", "picture")
        PhoneFile("Books/readme.txt", "a book")
        Dim app As String = "Applications/com.example.notes/"
        PhoneFile(app & "Notes.app/Info.plist", DevicePagePhone.Plist("<key>CFBundleIdentifier</key><string>com.example.notes</string><key>CFBundlePackageType</key><string>APPL</string>" &
            "<key>CFBundleShortVersionString</key><string>1.0</string><key>CFBundleExecutable</key><string>Notes</string><key>UIFileSharingEnabled</key><true/>"))
        PhoneFile(app & "Documents/n1.txt", "note one")
        PhoneFile(app & "Documents/settings.plist", DevicePagePhone.Plist("<key>FontSize</key><integer>12</integer>"))
        mPage = New FileManage(mPhone.Window.App, mPhone.Device)
        mPage.Show()
        Pump(500)
        CType(Member("btnFolderManage"), RadioButton).Checked = True
        Pump(300)
    End Sub

    Private Sub PhoneFile(ByVal path As String, ByVal text As String)
        Directory.CreateDirectory(IO.Path.GetDirectoryName(mPhone.OnPhone(path)))
        File.WriteAllText(mPhone.OnPhone(path), text)
    End Sub

    Private Function PcFile(ByVal name As String, ByVal text As String) As String
        Dim file As String = Path.Combine(mPhone.Root, name)
        Directory.CreateDirectory(Path.GetDirectoryName(file))
        IO.File.WriteAllText(file, text)
        Return file
    End Function

    Private ReadOnly Property Tree As TreeView
        Get
            Return CType(Member("tvwLeft"), TreeView)
        End Get
    End Property

    Private Function List() As ListView
        Return CType(CallPage("GetCurrentListView"), ListView)
    End Function

    Private Function Names() As String()
        Return List().Items.Cast(Of ListViewItem)().Select(Function(i) i.Name).ToArray()
    End Function

    ' Selects the tree node of a path (or key) and waits until its list is filled; a folder's
    ' node is there once its parent folder has been opened.
    Private Sub Open(ByVal key As String, Optional ByVal expected As String = Nothing)
        If key.StartsWith("/") AndAlso key.LastIndexOf("/"c) > 0 Then Open(key.Substring(0, key.LastIndexOf("/"c)), key)
        If key.StartsWith("/") AndAlso key.Length > 1 AndAlso key.LastIndexOf("/"c) = 0 Then Open("/", key)
        Dim node As TreeNode = Tree.Nodes.Find(key, True).First()
        Tree.SelectedNode = node
        PumpUntil(Function() expected Is Nothing OrElse Names().Contains(expected))
        Pump(200)
    End Sub

    Private Sub SelectItem(ByVal path As String)
        For Each item As ListViewItem In List().Items
            item.Selected = (item.Name = path)
        Next
    End Sub

    <Fact>
    Public Sub BrowsesRootMediaFoldersAppDocumentsAndFileSharing()
        PhoneFile("DCIM/100APPLE/IMG_0002.MOV", "a video")
        Open("/", "/DCIM")
        Assert.Contains("/Books", Names())
        Open("/DCIM", "/DCIM/100APPLE")
        Open("/DCIM/100APPLE", "/DCIM/100APPLE/IMG_0001.JPG")
        ' A selected video gets the preview button.
        SelectItem("/DCIM/100APPLE/IMG_0002.MOV")
        Assert.True(PumpUntil(Function() CType(Member("btnPreview"), Control).Visible))
        ' An app's documents, through the house arrest service.
        Open("com.example.notes", "/Documents/n1.txt")
        Assert.Contains("/Documents/settings.plist", Names())
        ' The file sharing node lists the apps that share their documents.
        Open("iTunesFileSharing", "com.example.notes")
    End Sub

    ' A refresh of the sharing choices gives each kind of file a listed app, by its identifier.
    <Fact>
    Public Sub RefreshingTheSharingChoicesPicksAListedApp()
        Open("iTunesFileSharing", "com.example.notes")
        CallPage("RefreshFileSharing")
        Dim ids As Dictionary(Of SharingAppType, String) = CType(Member("dictIds"), Dictionary(Of SharingAppType, String))
        Assert.Equal("com.example.notes", ids(SharingAppType.PhotoSharing))
        Assert.Equal("com.example.notes", ids(SharingAppType.FileSharing))
    End Sub

    <Fact>
    Public Sub UploadsAFileAndAFolderAndDownloadsThemBack()
        Open("/DCIM", "/DCIM/100APPLE")
        Dim file As String = PcFile("up/photo-notes.txt", "uploaded text")
        PcFile("up/album/inner/deep.txt", "deep")
        Dim folder As String = Path.Combine(mPhone.Root, "up", "album")
        mPage.UploadToPhoneThread(New List(Of String) From {file, folder})
        PumpUntil(Function() Names().Contains("/DCIM/album"))
        Assert.Equal("uploaded text", IO.File.ReadAllText(mPhone.OnPhone("/DCIM/photo-notes.txt")))
        Assert.Equal("deep", IO.File.ReadAllText(mPhone.OnPhone("/DCIM/album/inner/deep.txt")))
        Assert.Contains("/DCIM/photo-notes.txt", Names())

        Dim down As String = Path.Combine(mPhone.Root, "down")
        Directory.CreateDirectory(down)
        mPage.DownLoadToPC(down, New List(Of String) From {"/DCIM/photo-notes.txt", "/DCIM/album"}, "", False, True, Nothing)
        Assert.Equal("uploaded text", IO.File.ReadAllText(Path.Combine(down, "photo-notes.txt")))
        Assert.Equal("deep", IO.File.ReadAllText(Path.Combine(down, "album", "inner", "deep.txt")))
    End Sub

    ' A file dragged out of the window (the drag ends on the desktop) is fetched and handed to
    ' the drop as a file list.
    <Fact>
    Public Sub FileDraggedOutOfTheWindowIsFetchedForTheDrop()
        Open("/Books", "/Books/readme.txt")
        SelectItem("/Books/readme.txt")
        Dim drag As New DataObject("FileGuid", New List(Of String) From {"/Books/readme.txt"})
        GetType(FileManage).GetField("_dataObject", DevicePagePhone.Flags).SetValue(mPage, drag)
        mPage.Location = New Drawing.Point(300, 300)
        Cursor.Position = New Drawing.Point(5, 5)
        PumpUntil(Function() Control.MousePosition = New Drawing.Point(5, 5))
        CallPage("OnQueryContinueDrag", New QueryContinueDragEventArgs(0, False, DragAction.Drop))
        Dim dropped As String() = CType(drag.GetData(DataFormats.FileDrop), String())
        Assert.Equal("a book", IO.File.ReadAllText(dropped.Single()))
    End Sub

    <Fact>
    Public Sub DeletesRenamesAndMakesFolders()
        PhoneFile("Books/old/a.txt", "a")
        Open("/Books", "/Books/old")
        ' Delete asks first: the question is answered yes.
        Using New DialogAnswerer(Function(f) If(f.GetType().Name.Contains("MessageBox"), DialogResult.Yes, DialogResult.None))
            SelectItem("/Books/old")
            mPage.DoDelete()
        End Using
        Assert.False(Directory.Exists(mPhone.OnPhone("/Books/old")))
        Assert.DoesNotContain("/Books/old", Names())

        ' Renaming and naming a new folder end in the list's label edit.
        SelectItem("/Books/readme.txt")
        Dim index As Integer = List().Items.IndexOfKey("/Books/readme.txt")
        CallPage("ListView_AfterLabelEdit", List(), New LabelEditEventArgs(index, "read.txt"))
        Assert.Equal("a book", IO.File.ReadAllText(mPhone.OnPhone("/Books/read.txt")))
        Assert.False(IO.File.Exists(mPhone.OnPhone("/Books/readme.txt")))
        Assert.Contains("/Books/read.txt", Names())

        CallPage("ShowCreateNewFilderDlg")
        CallPage("ListView_AfterLabelEdit", List(), New LabelEditEventArgs(List().Items.Count - 1, "Shelf"))
        Assert.True(Directory.Exists(mPhone.OnPhone("/Books/Shelf")))
        Assert.NotEmpty(Tree.Nodes.Find("/Books/Shelf", True))
    End Sub

    <Fact>
    Public Sub SearchFindsTheMatchingFilesBelowTheFolder()
        Open("/", "/DCIM")
        CType(Member("tbSearch"), Welmero.Components.tbSearch).Text = "img_"
        CallPage("DoSearch")
        PumpUntil(Function() Names().Contains("/DCIM/100APPLE/IMG_0001.JPG"))
        Pump(500)
        Assert.Equal(New String() {"/DCIM/100APPLE/IMG_0001.JPG"}, Names())
    End Sub

    <Fact>
    Public Sub EditsAPlistAndSavesItBackToThePhone()
        Open("com.example.notes", "/Documents/settings.plist")
        SelectItem("/Documents/settings.plist")
        CallPage("OpenSelectedItem", List())
        Dim editor As Form = Nothing
        PumpUntil(Function()
                      editor = System.Windows.Forms.Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) TypeOf f Is quameVik.frmPlistEdit)
                      Return editor IsNot Nothing
                  End Function)
        Assert.NotNull(editor)
        Dim text As RichTextBox = CType(editor.Controls.Find("rtbShowFile", True)(0), RichTextBox)
        Assert.Contains("<integer>12</integer>", text.Text)
        text.Text = text.Text.Replace("<integer>12</integer>", "<integer>24</integer>")
        CType(editor.Controls.Find("btnSave", True)(0), Welmero.Components.tbButton).PerformClick()
        editor.Close()
        Dim saved = CType(Welmero.Device.CoreFoundation.ReadPlist(mPhone.OnPhone("Applications/com.example.notes/Documents/settings.plist")), Dictionary(Of Object, Object))
        Assert.Equal(24L, Convert.ToInt64(saved("FontSize")))
    End Sub

    <Fact>
    Public Sub ThumbnailLoaderKeepsTheThumbnailItPutsInTheImageList()
        Using picture As New Drawing.Bitmap(64, 64)
            picture.Save(mPhone.OnPhone("DCIM/100APPLE/IMG_0003.JPG"), Drawing.Imaging.ImageFormat.Jpeg)
        End Using
        Using host As New Form()
            Dim lvw As New Welmero.Components.tbListView() With {.Dock = DockStyle.Fill, .View = View.LargeIcon, .LargeImageList = New ImageList() With {.ImageSize = New Drawing.Size(48, 48)}}
            host.Controls.Add(lvw)
            host.Show()
            lvw.Items.Add("/DCIM/100APPLE/IMG_0003.JPG", "IMG_0003.JPG", "")
            CallPage("LoadListViewIconAbandon", lvw)
            Assert.Equal(48, lvw.LargeImageList.Images("/DCIM/100APPLE/IMG_0003.JPG").Width)
        End Using
    End Sub

    <Fact>
    Public Sub ExportsTheFolderListingToText()
        Open("/DCIM", "/DCIM/100APPLE")
        Dim listing As String = Path.Combine(mPhone.Root, "listing.txt")
        Using writer As New StreamWriter(listing)
            CallPage("ExportFolderFilesToFile", Tree.SelectedNode.Name, writer)
        End Using
        Dim line As String = Assert.Single(IO.File.ReadAllLines(listing))
        Dim parts As String() = line.Split(ControlChars.Tab)
        Assert.Equal("/DCIM/100APPLE/IMG_0001.JPG", parts(0))
        Assert.Equal("7", parts(2))

        ' The menu's export asks where to save, and then tells of it in the tip window, which
        ' slides fully into the screen's working area.
        Using New DialogAnswerer() With {.SaveAs = Path.Combine(mPhone.Root, "listing2.txt")}
            CallPage("ExportFolder_Click", Nothing, EventArgs.Empty)
        End Using
        Assert.True(IO.File.Exists(Path.Combine(mPhone.Root, "listing2.txt")))
        Dim tip As TipsForm = System.Windows.Forms.Application.OpenForms.OfType(Of TipsForm)().First()
        Assert.True(PumpUntil(Function() tip.Left > 0 AndAlso tip.Right <= Screen.PrimaryScreen.WorkingArea.Width))
    End Sub
End Class
