Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Windows.Forms
Imports Welmero.AppUnion
Imports Welmero.Components
Imports Welmero.Device

' The photo page (PhotoManage) on the device stand-in's phone (a system 4.3 phone: the camera
' roll is its camera folder, the photo library its Photos/Photo Database). Each test shows the
' page over a phone it makes itself and does one job through the page's own code; the page's
' questions (message boxes, the album name) are answered as a user would.
<Collection("device")>
Public Class MediaPhotoTests
    Inherits DeviceTabTest(Of PhotoManage)

    ' Questions the page asks are answered: Yes to a message box, else OK, and the album name
    ' (mAnswer.TypeIn) when one is asked for.
    Public Sub New()
        MyBase.New(New DevicePagePhone("C39PHOTOS", "Photo Phone", productType:="iPhone3,1", version:="4.3.3"),
                   New DialogAnswerer(Function(f) If(f.GetType().Name.Contains("MessageBox"), DialogResult.Yes, DialogResult.OK)))
        Directory.CreateDirectory(mPhone.OnPhone("/DCIM/100APPLE"))
        Picture(mPhone.OnPhone("/DCIM/100APPLE/IMG_0001.JPG"), Color.Red)
        mPage = New PhotoManage(mPhone.Window.App, mPhone.Device)
        mPage.Show()
        PumpUntil(Function() Names().Contains("/DCIM/100APPLE/IMG_0001.JPG"))
    End Sub

    Private Shared Sub Picture(ByVal file As String, ByVal c As Color)
        Using bmp As New Bitmap(64, 48)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(c)
            End Using
            bmp.Save(file, ImageFormat.Jpeg)
        End Using
    End Sub

    ' A png as the phone keeps it (2 x 2 pixels): a CgBI chunk first, the data deflated without the
    ' zlib wrapper; chunk checksums are left 0.
    Private Shared Sub PhonePng(ByVal file As String)
        Dim data As New MemoryStream()
        Using z As New IO.Compression.DeflateStream(data, IO.Compression.CompressionMode.Compress, True)
            z.Write(New Byte(17) {}, 0, 18)
        End Using
        Using w As New BinaryWriter(IO.File.Create(file))
            w.Write(New Byte() {137, 80, 78, 71, 13, 10, 26, 10})
            For Each chunk As Tuple(Of String, Byte()) In {Tuple.Create("CgBI", New Byte(3) {}), Tuple.Create("IHDR", New Byte() {0, 0, 0, 2, 0, 0, 0, 2, 8, 6, 0, 0, 0}),
                                                            Tuple.Create("IDAT", data.ToArray()), Tuple.Create("IEND", New Byte() {})}
                w.Write(New Byte() {0, 0, 0, CByte(chunk.Item2.Length)}) : w.Write(System.Text.Encoding.ASCII.GetBytes(chunk.Item1)) : w.Write(chunk.Item2) : w.Write(0)
            Next
        End Using
    End Sub

    Private Function List() As ListView
        Return CType(CallPage("GetListView"), ListView)
    End Function

    Private Function Names() As String()
        Dim lv As ListView = List()
        If lv Is Nothing Then Return New String() {}
        Return lv.Items.Cast(Of ListViewItem)().Select(Function(i) i.Name).ToArray()
    End Function

    Private ReadOnly Property Tree As tbTreeView
        Get
            Return CType(Member("tvwDevice"), tbTreeView)
        End Get
    End Property

    Private Sub SelectOnly(ByVal name As String)
        For Each item As ListViewItem In List().Items
            item.Selected = (item.Name = name)
        Next
    End Sub

    <Fact>
    Public Sub UploadedPhotoIsInTheCameraRollAndExports()
        Dim local As String = Path.Combine(mPhone.Root, "beach.jpg")
        Picture(local, Color.Blue)

        CallPage("UploadToPhoneThread", New List(Of String) From {local})
        PumpUntil(Function() File.Exists(mPhone.OnPhone("/DCIM/100APPLE/IMG_0002.JPG")) AndAlso Names().Contains("/DCIM/100APPLE/IMG_0002.JPG"))
        Assert.True(File.Exists(mPhone.OnPhone("/DCIM/100APPLE/IMG_0002.JPG")))
        Assert.Contains("/DCIM/100APPLE/IMG_0002.JPG", Names())

        Dim target As String = Path.Combine(mPhone.Root, "export")
        Directory.CreateDirectory(target)
        CallPage("DownLoadToPC", target, New List(Of String) From {"/DCIM/100APPLE/IMG_0002.JPG"})
        Using exported As New Bitmap(Path.Combine(target, "IMG_0002.JPG"))
            Assert.Equal(64, exported.Width)
        End Using

        ' Once the upload is done the page is free again: the photo can be deleted.
        PumpUntil(Function() Not CBool(Member("mIsUploading")) AndAlso Not CBool(Member("mIsBusy")))
        SelectOnly("/DCIM/100APPLE/IMG_0002.JPG")
        CallPage("DoDelete")
        PumpUntil(Function() Not File.Exists(mPhone.OnPhone("/DCIM/100APPLE/IMG_0002.JPG")))
        Assert.False(File.Exists(mPhone.OnPhone("/DCIM/100APPLE/IMG_0002.JPG")))
    End Sub

    <Fact>
    Public Sub WallpaperHandedToThePhoneGoesToItsCameraRoll()
        Dim local As String = Path.Combine(mPhone.Root, "wall.jpg")
        Picture(local, Color.Yellow)

        Assert.True(mPhone.Device.FuncAddWallpaper(New List(Of String) From {local}))
        PumpUntil(Function() Names().Contains("/DCIM/100APPLE/IMG_0002.JPG"))
        Assert.True(File.Exists(mPhone.OnPhone("/DCIM/100APPLE/IMG_0002.JPG")))
        Assert.Contains("/DCIM/100APPLE/IMG_0002.JPG", Names())
    End Sub

    <Fact>
    Public Sub CameraFolderScanListsPicturesAsPhotosAndMoviesAsVideos()
        File.WriteAllBytes(mPhone.OnPhone("/DCIM/100APPLE/IMG_0003.MOV"), New Byte(99) {})
        Dim photos As New List(Of ListViewItem), videos As New List(Of ListViewItem)
        CallPage("GetImagesData", "DCIM", "100APPLE", photos, videos, Nothing)
        Assert.Equal({"IMG_0001.JPG"}, photos.Select(Function(i) i.Text))
        Assert.Equal({"IMG_0003.MOV"}, videos.Select(Function(i) i.Text))
    End Sub

    <Fact>
    Public Sub PhotoDraggedOutOfTheWindowIsFetchedForTheDrop()
        ' The drag that ListView_ItemDrag starts with the selected photo ends outside the window.
        Dim drag As New DataObject("Folder", New List(Of String) From {"/DCIM/100APPLE/IMG_0001.JPG"})
        GetType(PhotoManage).GetField("mDragData", DevicePagePhone.Flags).SetValue(mPage, drag)
        mPage.Location = New Point(300, 300)
        Cursor.Position = New Point(5, 5)
        PumpUntil(Function() Control.MousePosition = New Point(5, 5))
        CallPage("OnQueryContinueDrag", New QueryContinueDragEventArgs(0, False, DragAction.Drop))
        PumpUntil(Function() drag.GetDataPresent(DataFormats.FileDrop))
        Dim dropped As String() = CType(drag.GetData(DataFormats.FileDrop), String())
        Assert.Equal("IMG_0001.JPG", Path.GetFileName(dropped.Single()))
        Assert.True(File.Exists(dropped(0)))
    End Sub

    <Fact>
    Public Sub DeletedPhotoLeavesThePhone()
        SelectOnly("/DCIM/100APPLE/IMG_0001.JPG")
        CallPage("DoDelete")
        PumpUntil(Function() Not Names().Contains("/DCIM/100APPLE/IMG_0001.JPG"))
        Assert.DoesNotContain("/DCIM/100APPLE/IMG_0001.JPG", Names())
        Assert.False(File.Exists(mPhone.OnPhone("/DCIM/100APPLE/IMG_0001.JPG")))
    End Sub

    <Fact>
    Public Sub PhotoLibraryShowsThePhonesPngUnderArtwork()
        Tree.SelectedNode = Tree.Nodes("PhotoLib")
        PumpUntil(Function() CBool(Member("m_IsPhotoLibLoaded")) AndAlso Not CBool(Member("mIsBusy")))
        Directory.CreateDirectory(mPhone.OnPhone("/Artwork"))
        PhonePng(mPhone.OnPhone("/Artwork/cover.png"))
        Dim img As Image = CType(CallPage("getPicture", "/Artwork/cover.png", Nothing), Image)
        Assert.NotNull(img)
        Assert.Equal(2, img.Width)
    End Sub

    <Fact>
    Public Sub AlbumIsMadeRenamedFilledAndDeletedOnThePhone()
        Tree.SelectedNode = Tree.Nodes("PhotoLib")
        PumpUntil(Function() CBool(Member("m_IsPhotoLibLoaded")) AndAlso Not CBool(Member("mIsBusy")))

        ' A new album, named as the user types it.
        mAnswer.TypeIn = "Trip"
        CType(Member("btnNewCategory"), tbButton).PerformClick()
        PumpUntil(Function() Tree.SelectedNode IsNot Nothing AndAlso Tree.SelectedNode.Text = "Trip")
        Dim node As tbTreeNode = Tree.SelectedNode
        Assert.Equal("Trip", node.Text)

        ' A photo goes into it, and the album is renamed.
        Dim local As String = Path.Combine(mPhone.Root, "sea.jpg")
        Picture(local, Color.Green)
        CallPage("AddingPhoto", New String() {local}, Nothing, False)
        PumpUntil(Function() List().Items.Count = 1)
        Assert.Single(List().Items.Cast(Of ListViewItem)())
        node.StartEdit()
        node.Controls.OfType(Of TextBox)().First().Text = "Holiday"
        node.EndEdit(False)
        Assert.Equal("Holiday", node.Text)

        CallPage("DoSync", True)
        PumpUntil(Function() Not CBool(Member("mIsBusy")))
        Dim db As New SharePodLib.Parsers.Artwork.PhotoDB(SharePodLib.IPod.InstancePhoto(mPhone.Device, True))
        Dim album As SharePodLib.Parsers.Artwork.ImageAlbum = db.GetFolder("Holiday")
        Assert.NotNull(album)
        Assert.Single(album.Images)
        Assert.True(mPhone.Device.Exists(album.Images(0).SrcImageFormat.iThmbPathOnPhone))

        ' Deleting the album takes it off the phone.
        CallPage("DeletePhoto", node)
        CallPage("DoSync", True)
        db = New SharePodLib.Parsers.Artwork.PhotoDB(SharePodLib.IPod.InstancePhoto(mPhone.Device, True))
        Assert.Null(db.GetFolder("Holiday"))
    End Sub
End Class

' The photos page on a system 5 phone (DevicePagePhone's, 5.1.1): its camera roll comes from the
' phone's photo database, PhotoData/Photos.sqlite, not from the camera folder.
<Collection("device")>
Public Class MediaPhotoSystem5Tests

    <Fact>
    Public Sub CameraRollComesFromThePhotoDatabase()
        Using phone As New DevicePagePhone("C39PHOTO5", "Photo5 Phone")
            Directory.CreateDirectory(Path.Combine(phone.Phone, "DCIM", "100APPLE"))
            Using bmp As New Bitmap(64, 48)
                bmp.Save(Path.Combine(phone.Phone, "DCIM", "100APPLE", "IMG_0007.JPG"), ImageFormat.Jpeg)
            End Using
            Directory.CreateDirectory(Path.Combine(phone.Phone, "PhotoData"))
            Using db As New System.Data.SQLite.SQLiteConnection("Data Source=" & Path.Combine(phone.Phone, "PhotoData", "Photos.sqlite"))
                db.Open()
                Using cmd As New System.Data.SQLite.SQLiteCommand("CREATE TABLE Photo (primaryKey INTEGER PRIMARY KEY, type INTEGER, directory TEXT, filename TEXT, captureTime REAL, " &
                    "modDate REAL, width INTEGER, height INTEGER, orientation INTEGER, duration REAL, fileSize INTEGER, thumbnailIndex INTEGER, savedAssetType INTEGER);" &
                    "INSERT INTO Photo VALUES (1, 1, 'DCIM/100APPLE', 'IMG_0007.JPG', 40000, 40000, 64, 48, 1, 0, 1000, 0, 0);", db)
                    cmd.ExecuteNonQuery()
                End Using
            End Using
            ' The page's notices are answered.
            Dim answer As New DialogAnswerer()
            Dim page As New PhotoManage(phone.Window.App, phone.Device)
            Try
                page.Show()
                Dim names As Func(Of String()) = Function()
                                                     Dim lv As ListView = CType(DevicePagePhone.CallMember(page, "GetListView"), ListView)
                                                     If lv Is Nothing Then Return New String() {}
                                                     Return lv.Items.Cast(Of ListViewItem)().Select(Function(i) i.Name).ToArray()
                                                 End Function
                DevicePagePhone.PumpUntil(Function() names().Length > 0)
                Assert.Equal({"/DCIM/100APPLE/IMG_0007.JPG"}, names())

                ' Where the photo database could not be had, the photo library still opens.
                Dim tree As tbTreeView = CType(DevicePagePhone.Member(page, "tvwDevice"), tbTreeView)
                tree.SelectedNode = tree.Nodes("PhotoLib")
                DevicePagePhone.PumpUntil(Function() CBool(DevicePagePhone.Member(page, "m_IsPhotoLibLoaded")) AndAlso Not CBool(DevicePagePhone.Member(page, "mIsBusy")))
                GetType(PhotoManage).GetField("mSqlitePhotoDB", DevicePagePhone.Flags).SetValue(page, Nothing)
                GetType(PhotoManage).GetField("m_IsPhotoLibLoaded", DevicePagePhone.Flags).SetValue(page, False)
                DevicePagePhone.CallMember(page, "LoadPhotoLib", False)
                Assert.True(CBool(DevicePagePhone.Member(page, "m_IsPhotoLibLoaded")))
            Finally
                answer.Dispose()
                page.Close()
                page.Dispose()
            End Try
        End Using
    End Sub
End Class

' The other version's photo screen (quameVik.frmPhoto), shown over a phone with only its own
' designed controls (its lists and tree are put in by each test).
<Collection("device")>
Public Class QuameVikPhotoTests

    Private Class Screen
        Inherits quameVik.frmPhoto
        Public Sub New(ByVal phone As DevicePagePhone)
            mApplication = phone.Window.App
            mDevice = phone.Device
        End Sub
        Protected Overrides Sub InitControls()
        End Sub
        Protected Overrides Sub SetInterface()
        End Sub
        Protected Overrides Sub CheckInit()
        End Sub
        Public Sub Delete(ByVal kind As quameVik.ButtonSelect)
            mButtonSelect = kind
            OnDelete()
        End Sub
        Public Function List(ByVal kind As quameVik.ButtonSelect) As Welmero.Components.tbListView
            mButtonSelect = kind
            Return GetCurrentListView()
        End Function
    End Class

    <Fact>
    Public Sub CameraPhotoDeleteAnsweredNoKeepsThePhonesCameraDatabase()
        Using phone As New DevicePagePhone("C39QVPHOTO1", "Photo4 Phone", productType:="iPhone3,1", version:="4.3.3"),
              answer As New DialogAnswerer(Function(f) DialogResult.No),
              screen As New Screen(phone)
            Directory.CreateDirectory(phone.OnPhone("/PhotoData"))
            File.WriteAllText(phone.OnPhone("/PhotoData/Photos.sqlitedb"), "db")
            screen.Show()
            Dim list As New Welmero.Components.tbListView()
            CType(DevicePagePhone.Member(screen, "pnlContainer"), Control).Controls.Add(list)
            list.Items.Add("/DCIM/100APPLE/IMG_0001.JPG", "IMG_0001.JPG", 0).Selected = True

            screen.Delete(quameVik.ButtonSelect.Camera)
            Assert.Equal({"tbMessageBox"}, answer.Kinds)
            Assert.True(File.Exists(phone.OnPhone("/PhotoData/Photos.sqlitedb")))
            Assert.Equal(1, list.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub AllPhotosAlbumShowsThePhotoLibraryList()
        Dim langs As String = Path.Combine(Path.GetTempPath(), "qvlang-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(langs)
        File.WriteAllText(Path.Combine(langs, "en-US.xml"), "<Language LangName=""en-US""><String Key=""Album_All"">All Photos</String></Language>")
        Using phone As New DevicePagePhone("C39QVPHOTO2", "Photo5 Phone"),
              screen As New Screen(phone)
            Welmero.CoreFoundation.LanguageInterface.Instance()
            screen.Language = New Welmero.CoreFoundation.LanguageInterface(langs, Globalization.CultureInfo.GetCultureInfo("en-US"))
            Dim library As New Welmero.Components.tbListView(), own As New Welmero.Components.tbListView() With {.Name = "1"}
            GetType(quameVik.frmPhoto).GetField("mPhotoLibListView", DevicePagePhone.Flags).SetValue(screen, library)
            CType(DevicePagePhone.Member(screen, "pnlContainer"), Control).Controls.Add(own)
            Dim tree As Welmero.Components.tbTreeView = CType(DevicePagePhone.Member(screen, "tvwDevice"), Welmero.Components.tbTreeView)
            Dim node As Welmero.Components.tbTreeNode = tree.Nodes.Add("IDS_TITLE_ALBUM_1", "All Photos")
            node.Tag = New SharePodLib.Parsers.Artwork.AlbumItem() With {.ID = 1}
            tree.SelectedNode = node

            Assert.Same(library, screen.List(quameVik.ButtonSelect.PhotoLib))
        End Using
        Directory.Delete(langs, True)
    End Sub

    <Fact>
    Public Sub ListAskingForACameraPictureGetsItFromThePhone()
        Using phone As New DevicePagePhone("C39QVPHOTO3", "Photo6 Phone", productType:="iPhone3,1", version:="4.3.3"),
              screen As New Screen(phone)
            Directory.CreateDirectory(phone.OnPhone("/DCIM/100APPLE"))
            Using bmp As New Bitmap(8, 6)
                bmp.Save(phone.OnPhone("/DCIM/100APPLE/IMG_0007.JPG"), ImageFormat.Jpeg)
            End Using
            screen.List(quameVik.ButtonSelect.Camera)
            Dim e As New ImageEventArgs("/DCIM/100APPLE/IMG_0007.JPG", False)
            GetType(quameVik.frmPhotoBase).GetMethod("lvw_RetrieveImage", DevicePagePhone.Flags).Invoke(screen, {New Welmero.Components.tbListView(), e})
            Assert.NotNull(e.Image)
            Assert.Equal(8, e.Image.Width)
        End Using
    End Sub

    <Fact>
    Public Sub ViewerShowsALibraryPictureOfASystem5Phone()
        Using phone As New DevicePagePhone("C39QVPHOTO4", "Photo7 Phone"),
              screen As New Screen(phone)
            Using bmp As New Bitmap(9, 6)
                bmp.Save(phone.OnPhone("/DCIM/IMG_0009.JPG"), ImageFormat.Jpeg)
            End Using
            screen.List(quameVik.ButtonSelect.PhotoLib)
            Dim e As New ImageEventArgs("/DCIM/IMG_0009.JPG", False, New SharePodLib.Parsers.Artwork.PhotoItem("/DCIM/IMG_0009.JPG"))
            GetType(quameVik.frmPhotoBase).GetMethod("ChangeImage", DevicePagePhone.Flags).Invoke(screen, {Nothing, e})
            Assert.Equal(9, e.Image.Width)
        End Using
    End Sub
End Class
