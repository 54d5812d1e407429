Imports System.Drawing
Imports System.Windows.Forms
Imports Welmero.AppUnion
Imports Welmero.Components
Imports Welmero.Device

' The home screen page (IconManage) on the device stand-in's phone: a phone with four installed
' applications and a layout file (the dock holds A; the first page B, the folder "Stuff" with C;
' D is named nowhere). Each test shows the page and does one job through the page's own code.
<Collection("device")>
Public Class IconsTests
    Inherits DeviceTabTest(Of IconManage)

    Private ReadOnly mIds As String()

    Public Sub New()
        MyBase.New(New DevicePagePhone("C39ICONS", "Icon Phone"))
        Dim tag As String = Guid.NewGuid().ToString("N").Substring(0, 8)
        mIds = {"com.ex" & tag & ".a", "com.ex" & tag & ".b", "com.ex" & tag & ".c", "com.ex" & tag & ".d"}
        Dim genres As String() = {"Games", "Games", "Books", Nothing}
        For i As Integer = 0 To 3
            Dim app As String = Path.Combine(mPhone.Phone, "Applications", mIds(i))
            Directory.CreateDirectory(Path.Combine(app, "App" & i & ".app"))
            File.WriteAllText(Path.Combine(app, "App" & i & ".app", "Info.plist"), DevicePagePhone.Plist("<key>CFBundleIdentifier</key><string>" & mIds(i) &
                "</string><key>CFBundleDisplayName</key><string>" & "ABCD".Substring(i, 1) & "</string><key>CFBundleVersion</key><string>1.0</string>"))
            ' The genres the page found before, kept in its cache (one text file per bundle id).
            If genres(i) IsNot Nothing Then
                Dim cache As String = Path.Combine(Welmero.CoreFoundation.Folder.CacheFolder, "AppGenre")
                Directory.CreateDirectory(cache)
                File.WriteAllText(Path.Combine(cache, mIds(i) & ".txt"), genres(i))
            End If
        Next
        Directory.CreateDirectory(Path.Combine(mPhone.Phone, "Library", "SpringBoard"))
        File.WriteAllText(Path.Combine(mPhone.Phone, "Library", "SpringBoard", "IconState.plist"), DevicePagePhone.Plist("<key>buttonBar</key><array><string>" & mIds(0) &
            "</string></array><key>iconLists</key><array><array><string>" & mIds(1) & "</string><dict><key>displayName</key><string>Stuff</string>" &
            "<key>listType</key><string>folder</string><key>iconLists</key><array><array><string>" & mIds(2) & "</string></array></array></dict></array></array>"))
        mPhone.Window.Tree.Nodes.Add(mPhone.Device.Identifier, "Icon Phone", True)
        ' Out of the way of the page thumbnails, which a drop asks where the pointer is.
        Cursor.Position = New Point(Screen.PrimaryScreen.Bounds.Right - 1, Screen.PrimaryScreen.Bounds.Bottom - 1)
        mPage = New IconManage(mPhone.Window.App, mPhone.Device)
        mPage.Show()
        Pump(500)
    End Sub

    Public Overrides Sub Dispose()
        For Each id As String In mIds
            File.Delete(Path.Combine(Welmero.CoreFoundation.Folder.CacheFolder, "AppGenre", id & ".txt"))
        Next
        MyBase.Dispose()
    End Sub

    Private ReadOnly Property Icons As tbIconControl
        Get
            Return CType(Member("MainIcons"), tbIconControl)
        End Get
    End Property

    ' The layout as a line: pages split by "|", a folder as name[items], applications by display name.
    Private Shared Function Layout(ByVal pages As List(Of IconPage)) As String
        Return String.Join("|", pages.Select(Function(p) String.Join(",", p.ListIcons.Select(Function(i)
                                                                                               Dim list As IconList = TryCast(i, IconList)
                                                                                               If list Is Nothing Then Return i.DisplayName
                                                                                               Return list.DisplayName & "[" & String.Join(",", list.Items.Select(Function(x) x.DisplayName)) & "]"
                                                                                           End Function))))
    End Function

    ' The layout file the phone keeps, as the same kind of line (bundle ids).
    Private Function PhoneLayout() As String
        Dim state As Dictionary(Of Object, Object) = CType(Welmero.Device.CoreFoundation.ReadPlist_managed(Path.Combine(mPhone.Phone, "Library", "SpringBoard", "IconState.plist")), Dictionary(Of Object, Object))
        Dim pages As New List(Of String) From {String.Join(",", CType(state("buttonBar"), IEnumerable).Cast(Of Object)())}
        For Each page As IEnumerable In CType(state("iconLists"), IEnumerable)
            pages.Add(String.Join(",", page.Cast(Of Object)().Select(Function(x) If(TypeOf x Is String, CStr(x), "folder"))))
        Next
        Return String.Join("|", pages)
    End Function

    Private Shared Sub Mouse(ByVal view As Control, ByVal what As String, ByVal p As Point)
        GetType(Control).GetMethod(what, Flags).Invoke(view, New Object() {New MouseEventArgs(MouseButtons.Left, 1, p.X, p.Y, 0)})
        Pump(50)
    End Sub

    <Fact>
    Public Sub ShowsTheLayoutAsPagesOfIcons()
        Assert.Equal("A|B,Stuff[C],D", Layout(Icons.IconManager.ListPages))
        Assert.Same(Icons.IconManager.ListPages(0), Icons.ScreenView.PageMain)
        Assert.Same(Icons.IconManager.ListPages(1), Icons.ScreenView.PageDetail)
    End Sub

    <Fact>
    Public Sub MovesAnIconByDraggingAndSavesItToThePhone()
        Dim view As quameVik.tbScreenView = Icons.ScreenView
        Dim slots As List(Of quameVik.tbIconInfo) = CType(Member(view, "_CurrentDockList"), List(Of quameVik.tbIconInfo))
        Dim from As Rectangle = slots(0).RectIcon
        Dim target As Rectangle = slots(5).RectIcon
        Dim start As New Point(from.Left + from.Width \ 2, from.Top + from.Height \ 2)
        Mouse(view, "OnMouseDown", start)
        Mouse(view, "OnMouseMove", New Point(start.X + 10, start.Y + 10))
        Dim drop As New Point(target.Left + target.Width \ 2, target.Top + target.Height \ 2)
        Mouse(view, "OnMouseMove", drop)
        Mouse(view, "OnMouseUp", drop)
        Assert.Equal("A|Stuff[C],D,B", Layout(Icons.IconManager.ListPages))

        GetType(IconManage).GetMethod("btnSync_Click", Flags).Invoke(mPage, New Object() {Nothing, EventArgs.Empty})
        Assert.Equal(mIds(0) & "|folder," & mIds(3) & "," & mIds(1), PhoneLayout())
    End Sub

    ' An opened folder that is closed again keeps its place and its items (only its name may change).
    <Fact>
    Public Sub OpensAFolderAndClosesItWithoutMovingIt()
        Dim view As quameVik.tbScreenView = Icons.ScreenView
        Dim slots As List(Of quameVik.tbIconInfo) = CType(Member(view, "_CurrentDockList"), List(Of quameVik.tbIconInfo))
        Dim folder As Rectangle = slots(1).RectIcon
        Dim p As New Point(folder.Left + folder.Width \ 2, folder.Top + folder.Height \ 2)
        For Each what As String In {"OnMouseDown", "OnMouseUp", "OnMouseDown", "OnMouseUp", "OnMouseDoubleClick"}
            Mouse(view, what, p)
        Next
        Assert.True(CBool(Member(view, "_isFolderOpen")))
        Mouse(view, "OnMouseDown", New Point(5, view.Height - 5))
        Mouse(view, "OnMouseUp", New Point(5, view.Height - 5))
        Assert.False(CBool(Member(view, "_isFolderOpen")))
        Assert.Equal("A|B,Stuff[C],D", Layout(Icons.IconManager.ListPages))
    End Sub

    ' A page thumbnail dragged past the end of the page list goes to the end (the list scrolls
    ' along while the pointer is below it).
    <Fact>
    Public Sub MovesAPageToTheEndByDraggingItPastTheList()
        ' Stuff and D each get a page of their own and four empty pages follow, through a layout
        ' backup: more pages than the list shows at once.
        Dim list As List(Of IconPage) = Icons.IconManager.ListPages
        For i As Integer = 1 To 6
            Dim page As New IconPage(list(1).PageType, list(1).ColumnCount, list(1).RowCount)
            If i <= 2 Then
                page.ListIcons.Add(list(1).ListIcons(1))
                list(1).ListIcons.RemoveAt(1)
            End If
            list.Add(page)
        Next
        Dim backup As String = Path.Combine(mPhone.Root, "pages.plist")
        Assert.True(Icons.SaveToPlist(backup))
        Assert.True(Icons.LoadFromPlist(backup))
        Pump(300)
        Dim view As quameVik.tbPageView = Icons.PageView
        Dim panel As Panel = CType(view.Parent, Panel)
        Dim slots As List(Of Rectangle) = CType(Member(view, "mListPagesPos"), List(Of Rectangle))
        Dim start As New Point(slots(0).Left + slots(0).Width \ 2, slots(0).Top + slots(0).Height \ 2)
        Mouse(view, "OnMouseDown", start)
        Mouse(view, "OnMouseMove", New Point(start.X + 5, start.Y + 5))
        ' Just below the list: the list scrolls to its end and the drop marker goes after the last page.
        Dim below As Point = panel.PointToScreen(New Point(panel.Width \ 2, panel.Height + 20))
        Cursor.Position = below
        Mouse(view, "OnMouseMove", view.PointToClient(below))
        Dim timer As System.Windows.Forms.Timer = CType(Member(view, "mTimerScroll"), System.Windows.Forms.Timer)
        PumpUntil(Function() Not timer.Enabled)
        Mouse(view, "OnMouseUp", view.PointToClient(below))
        Assert.Equal("A|Stuff[C]|D|||||B", Layout(Icons.IconManager.ListPages))
    End Sub

    <Fact>
    Public Sub BacksUpTheLayoutAsAPlistAndRestoresIt()
        Dim backup As String = Path.Combine(mPhone.Root, "layout.plist")
        Assert.True(Icons.SaveToPlist(backup))
        ' A leaves the dock for the end of the page, whose icons turn round.
        Dim pages As List(Of IconPage) = Icons.IconManager.ListPages
        pages(1).ListIcons.Add(pages(0).ListIcons(0))
        pages(0).ListIcons.Clear()
        pages(1).ListIcons.Reverse()
        Icons.LoadFromPlist(backup)
        Assert.Equal("A|B,Stuff[C],D", Layout(Icons.IconManager.ListPages))
    End Sub

    <Fact>
    Public Sub SortsTheIconsByGenre()
        Dim worker As System.ComponentModel.BackgroundWorker = CType(Member(mPage, "bgwLoadCategory"), System.ComponentModel.BackgroundWorker)
        worker.RunWorkerAsync(New IntelligentPara With {.AutoRangeUnknownGenre = True})
        Dim until As DateTime = DateTime.Now.AddSeconds(20)
        While worker.IsBusy AndAlso DateTime.Now < until
            Pump(50)
        End While
        ' The dock stays; C leaves the folder "Stuff" for "Books", B goes to "Games", D (no genre) after them.
        Assert.Equal("A|Books[C],Games[B],D", Layout(Icons.IconManager.ListPages))
    End Sub

End Class
