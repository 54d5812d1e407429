Imports System.Drawing
Imports System.Drawing.Imaging
Imports System.Reflection
Imports System.Runtime.Remoting.Messaging
Imports System.Runtime.Remoting.Proxies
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
    Implements IDisposable

    Private ReadOnly mRoot As String = Path.Combine(Path.GetTempPath(), "photos-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly mPhone As String
    Private ReadOnly mManager As New MobileDeviceManager()
    Private ReadOnly mDevice As iPhoneDevice
    Private ReadOnly mApp As New MainWindowStandIn()
    Private ReadOnly mPage As PhotoManage
    Private ReadOnly mAnswer As New Timer()
    Private mAlbumName As String

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.IgnoreCase

    ' The main window as the page sees it: the tips it shows are kept, the status line is a label.
    Private Class MainWindowStandIn
        Inherits RealProxy
        Public ReadOnly Tips As New List(Of String)
        Private ReadOnly mStatus As New Label()
        Public Sub New()
            MyBase.New(GetType(IApplication))
        End Sub
        Public Overrides Function Invoke(ByVal msg As IMessage) As IMessage
            Dim c As IMethodCallMessage = CType(msg, IMethodCallMessage)
            Dim m As MethodInfo = CType(c.MethodBase, MethodInfo)
            Dim result As Object = Nothing
            If m.Name = "get_StatusLabel" Then
                result = mStatus
            ElseIf m.Name = "ShowMainTipForm" Then
                Tips.Add(CStr(c.Args(0)))
            ElseIf m.Name = "get_MainTreeView" Then
                result = New tbTreeView()
            ElseIf m.ReturnType.IsValueType AndAlso m.ReturnType IsNot GetType(Void) Then
                result = Activator.CreateInstance(m.ReturnType)
            End If
            Return New ReturnMessage(result, Nothing, 0, c.LogicalCallContext, c)
        End Function
    End Class

    Public Sub New()
        mPhone = Path.Combine(mRoot, "phone")
        Directory.CreateDirectory(OnPhone("/DCIM/100APPLE"))
        Picture(OnPhone("/DCIM/100APPLE/IMG_0001.JPG"), Color.Red)
        File.WriteAllText(mPhone & ".plist", "<?xml version=""1.0"" encoding=""UTF-8""?><plist version=""1.0""><dict>" &
            "<key>DeviceName</key><string>Photo Phone</string><key>ProductType</key><string>iPhone3,1</string>" &
            "<key>ProductVersion</key><string>4.3.3</string><key>SerialNumber</key><string>C39PHOTOS</string></dict></plist>")
        Environment.SetEnvironmentVariable("WELMERO_DEVICE_DIR", mPhone)
        mManager.StartListen()
        Dim until As DateTime = DateTime.Now.AddSeconds(10)
        Do
            mDevice = mManager.ConnectedDevices.FirstOrDefault(Function(d) d.SerialNumber = "C39PHOTOS")
            If mDevice IsNot Nothing Then Exit Do
            Assert.True(DateTime.Now < until, "the device stand-in announced no phone")
            Threading.Thread.Sleep(50)
        Loop
        ' Questions the page asks are answered: OK/Yes, and the album name when one is asked for.
        mAnswer.Interval = 100
        AddHandler mAnswer.Tick, AddressOf AnswerDialogs
        mAnswer.Start()
        mPage = New PhotoManage(CType(mApp.GetTransparentProxy(), IApplication), mDevice)
        mPage.Show()
        PumpUntil(Function() Names().Contains("/DCIM/100APPLE/IMG_0001.JPG"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        mAnswer.Stop()
        mPage.Close()
        mPage.Dispose()
        Environment.SetEnvironmentVariable("WELMERO_DEVICE_DIR", Nothing)
        mManager.StopListen()
        Try
            Directory.Delete(mRoot, True)
        Catch ex As IOException
        End Try
    End Sub

    Private Sub AnswerDialogs(ByVal sender As Object, ByVal e As EventArgs)
        For Each f As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form)().ToArray()
            If f Is mPage OrElse Not f.Modal Then Continue For
            Dim box As TextBox = f.Controls.OfType(Of TextBox)().FirstOrDefault()
            If box IsNot Nothing AndAlso mAlbumName IsNot Nothing Then box.Text = mAlbumName
            f.DialogResult = If(f.GetType().Name.Contains("MessageBox"), DialogResult.Yes, DialogResult.OK)
        Next
    End Sub

    Private Function OnPhone(ByVal path As String) As String
        Return IO.Path.Combine(mPhone, path.TrimStart("/"c).Replace("/"c, IO.Path.DirectorySeparatorChar))
    End Function

    Private Shared Sub Picture(ByVal file As String, ByVal c As Color)
        Using bmp As New Bitmap(64, 48)
            Using g As Graphics = Graphics.FromImage(bmp)
                g.Clear(c)
            End Using
            bmp.Save(file, ImageFormat.Jpeg)
        End Using
    End Sub

    ' The page's parts are its own (private); they are reached by name.
    Private Function Member(ByVal name As String) As Object
        Dim p As PropertyInfo = GetType(PhotoManage).GetProperty(name, Flags)
        If p IsNot Nothing Then Return p.GetValue(mPage, Nothing)
        Return GetType(PhotoManage).GetField(name, Flags).GetValue(mPage)
    End Function

    Private Function CallPage(ByVal name As String, ByVal ParamArray args As Object()) As Object
        Dim m As MethodInfo = GetType(PhotoManage).GetMethods(Flags).First(Function(x) x.Name = name AndAlso x.GetParameters().Length = args.Length)
        Return m.Invoke(mPage, args)
    End Function

    Private Shared Sub PumpUntil(ByVal done As Func(Of Boolean))
        Dim until As DateTime = DateTime.Now.AddSeconds(15)
        While Not done() AndAlso DateTime.Now < until
            System.Windows.Forms.Application.DoEvents()
            Threading.Thread.Sleep(10)
        End While
        System.Windows.Forms.Application.DoEvents()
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
        Dim local As String = Path.Combine(mRoot, "beach.jpg")
        Picture(local, Color.Blue)

        CallPage("UploadToPhoneThread", New List(Of String) From {local})
        PumpUntil(Function() File.Exists(OnPhone("/DCIM/100APPLE/IMG_0002.JPG")) AndAlso Names().Contains("/DCIM/100APPLE/IMG_0002.JPG"))
        Assert.True(File.Exists(OnPhone("/DCIM/100APPLE/IMG_0002.JPG")))
        Assert.Contains("/DCIM/100APPLE/IMG_0002.JPG", Names())

        Dim target As String = Path.Combine(mRoot, "export")
        Directory.CreateDirectory(target)
        CallPage("DownLoadToPC", target, New List(Of String) From {"/DCIM/100APPLE/IMG_0002.JPG"})
        Using exported As New Bitmap(Path.Combine(target, "IMG_0002.JPG"))
            Assert.Equal(64, exported.Width)
        End Using
    End Sub

    <Fact>
    Public Sub WallpaperHandedToThePhoneGoesToItsCameraRoll()
        Dim local As String = Path.Combine(mRoot, "wall.jpg")
        Picture(local, Color.Yellow)

        Assert.True(mDevice.FuncAddWallpaper(New List(Of String) From {local}))
        PumpUntil(Function() Names().Contains("/DCIM/100APPLE/IMG_0002.JPG"))
        Assert.True(File.Exists(OnPhone("/DCIM/100APPLE/IMG_0002.JPG")))
        Assert.Contains("/DCIM/100APPLE/IMG_0002.JPG", Names())
    End Sub

    <Fact>
    Public Sub DeletedPhotoLeavesThePhone()
        SelectOnly("/DCIM/100APPLE/IMG_0001.JPG")
        CallPage("DoDelete")
        PumpUntil(Function() Not Names().Contains("/DCIM/100APPLE/IMG_0001.JPG"))
        Assert.DoesNotContain("/DCIM/100APPLE/IMG_0001.JPG", Names())
        Assert.False(File.Exists(OnPhone("/DCIM/100APPLE/IMG_0001.JPG")))
    End Sub

    <Fact>
    Public Sub AlbumIsMadeRenamedFilledAndDeletedOnThePhone()
        Tree.SelectedNode = Tree.Nodes("PhotoLib")
        PumpUntil(Function() CBool(Member("m_IsPhotoLibLoaded")) AndAlso Not CBool(Member("mIsBusy")))

        ' A new album, named as the user types it.
        mAlbumName = "Trip"
        CType(Member("btnNewCategory"), tbButton).PerformClick()
        PumpUntil(Function() Tree.SelectedNode IsNot Nothing AndAlso Tree.SelectedNode.Text = "Trip")
        Dim node As tbTreeNode = Tree.SelectedNode
        Assert.Equal("Trip", node.Text)

        ' A photo goes into it, and the album is renamed.
        Dim local As String = Path.Combine(mRoot, "sea.jpg")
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
        Dim db As New SharePodLib.Parsers.Artwork.PhotoDB(SharePodLib.IPod.InstancePhoto(mDevice, True))
        Dim album As SharePodLib.Parsers.Artwork.ImageAlbum = db.GetFolder("Holiday")
        Assert.NotNull(album)
        Assert.Single(album.Images)
        Assert.True(mDevice.Exists(album.Images(0).SrcImageFormat.iThmbPathOnPhone))

        ' Deleting the album takes it off the phone.
        CallPage("DeletePhoto", node)
        CallPage("DoSync", True)
        db = New SharePodLib.Parsers.Artwork.PhotoDB(SharePodLib.IPod.InstancePhoto(mDevice, True))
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
            Dim answer As New Timer With {.Interval = 100}
            AddHandler answer.Tick, Sub(s, e)
                                        For Each f As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form)().Where(Function(x) x.Modal).ToArray()
                                            f.DialogResult = DialogResult.OK
                                        Next
                                    End Sub
            answer.Start()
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
            Finally
                answer.Stop()
                page.Close()
                page.Dispose()
            End Try
        End Using
    End Sub
End Class
