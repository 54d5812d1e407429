Imports System.Windows.Forms
Imports Welmero.Device

' The bases of the other version's device and file screens (quameVik.frmDeviceBase,
' quameVik.frmFileBase): when a screen fills itself for a phone, and how files go to the phone.
Public Class QuameVikBaseTests

    ' A device screen that counts what the base asks of it.
    Private Class CountingScreen
        Inherits quameVik.frmDeviceBase
        Public TreeBuilt As Integer
        Public Filled As Integer
        Public Sub New(ByVal app As Welmero.Components.IApplication, ByVal device As iPhoneDevice)
            MyBase.New(app, device)
        End Sub
        Protected Overrides Sub InitTreeView()
            TreeBuilt += 1
        End Sub
        Protected Overrides Sub CheckInit()
            Filled += 1
        End Sub
    End Class

    ' A file screen whose progress is recorded.
    Private Class RecordingFileScreen
        Inherits quameVik.frmFileBase
        Public ReadOnly Progress As New List(Of String)
        Public Sub New(ByVal app As Welmero.Components.IApplication, ByVal device As iPhoneDevice)
            MyBase.New(app, device)
        End Sub
        Protected Overrides Sub ShowProgress(ByVal strFile As String, ByVal longFinish As Long, ByVal longTotal As Long, ByVal action As quameVik.ProgressAction)
            Progress.Add(String.Format("{0} {1}/{2} {3}", strFile, longFinish, longTotal, action))
        End Sub
        Public Sub Upload(ByVal files As List(Of String))
            UploadToPhoneThreadRun(files)
        End Sub
        Public Sub Transfer(ByVal e As DataTransferEventArgs, ByVal total As Long, ByVal cancel As Boolean)
            mIsUpload = True
            mTotalSize = total
            mCancel = cancel
            DataTransferProgress(e)
        End Sub
        Public Function FreePath(ByVal path As String) As String
            Return CreateNewPathOnPC(path)
        End Function
    End Class

    <Fact>
    Public Sub ScreenFillsItselfWhenLoadedAndWhenAPhoneConnectsButNotWhenItGoes()
        Using phone As New DevicePagePhone("C39QVBASE01", "Base phone")
            Using screen As New CountingScreen(phone.Window.App, Nothing)
                screen.OnConnect(phone.Device)
                Assert.Equal(0, screen.Filled)
                screen.Show()
                Assert.Equal(1, screen.TreeBuilt)
                Assert.Equal(1, screen.Filled)
                screen.OnConnect(phone.Device)
                Assert.Same(phone.Device, screen.Device)
                Assert.Equal(2, screen.Filled)
                screen.OnDisconnect(phone.Device)
                Assert.Null(screen.Device)
                Assert.Equal(2, screen.Filled)
                Assert.Equal(1, screen.TreeBuilt)
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub UploadCopiesFilesAndFoldersWithWhatTheyHoldToThePhone()
        Using phone As New DevicePagePhone("C39QVBASE02", "Upload phone")
            Dim pc As String = Path.Combine(phone.Root, "pc")
            Directory.CreateDirectory(Path.Combine(pc, "Album", "Inner"))
            File.WriteAllText(Path.Combine(pc, "note.txt"), "hello")
            File.WriteAllText(Path.Combine(pc, "Album", "a.jpg"), "abc")
            File.WriteAllText(Path.Combine(pc, "Album", "Inner", "b.jpg"), "defg")
            Using screen As New RecordingFileScreen(phone.Window.App, phone.Device)
                screen.Upload(New List(Of String) From {Path.Combine(pc, "note.txt"), Path.Combine(pc, "Album")})
                Assert.Equal("hello", File.ReadAllText(Path.Combine(phone.Phone, "note.txt")))
                Assert.Equal("abc", File.ReadAllText(Path.Combine(phone.Phone, "Album", "a.jpg")))
                Assert.Equal("defg", File.ReadAllText(Path.Combine(phone.Phone, "Album", "Inner", "b.jpg")))
                Assert.Equal(" 12/12 Completed", screen.Progress.Last())
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TransferProgressAddsUpTheFilesAndHandsOnACancel()
        Using screen As New RecordingFileScreen(Nothing, Nothing)
            Dim first As New DataTransferEventArgs("C:\pc\a.jpg", "/a.jpg", 100) With {.TransSize = 100}
            screen.Transfer(first, 300, False)
            Dim second As New DataTransferEventArgs("C:\pc\b.jpg", "/b.jpg", 200) With {.TransSize = 50}
            screen.Transfer(second, 300, True)
            Assert.Equal(New String() {"a.jpg 100/300 Transfer", "b.jpg 150/300 Transfer"}, screen.Progress.ToArray())
            Assert.False(first.Cancel)
            Assert.True(second.Cancel)
        End Using
    End Sub

    <Fact>
    Public Sub AFolderOfAScreenWithoutAPhoneSetsItsButtons()
        ' A disk's file screen has no phone; an ordinary folder (Other) of it is selected.
        Using screen As New quameVik.frmFile(Nothing, Nothing, quameVik.FileFormType.UDisk)
            GetType(quameVik.frmFile).GetField("mTreeNodeType", DevicePagePhone.Flags).SetValue(screen, quameVik.TreeNodeType.Other)
            screen.UpdateButtonStatus()
            Assert.True(CType(DevicePagePhone.Member(screen, "tsmiAddToMyFavorite"), ToolStripMenuItem).Enabled)
            Assert.True(CType(DevicePagePhone.Member(screen, "tsmiNewFolder"), ToolStripMenuItem).Enabled)
        End Using
    End Sub

    <Fact>
    Public Sub TheSharedFilesScreenShowsTheNoAppNotice()
        ' The notice that no app of the phone shares its files, shown and hidden again.
        Using screen As New quameVik.frmFile(Nothing, Nothing, quameVik.FileFormType.FileSharing)
            screen.Show()
            DevicePagePhone.CallMember(screen, "ShowNoAppPanel", True)
            Assert.True(CType(DevicePagePhone.Member(screen, "pnlNoApp"), Control).Visible)
            DevicePagePhone.CallMember(screen, "ShowNoAppPanel", False)
            Assert.False(CType(DevicePagePhone.Member(screen, "pnlNoApp"), Control).Visible)
        End Using
    End Sub

    <Fact>
    Public Sub AFileThatIsThereGetsTheNextFreeNumber()
        Dim folder As String = Path.Combine(Path.GetTempPath(), "qvbase-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Try
            File.WriteAllText(Path.Combine(folder, "a.jpg"), "")
            File.WriteAllText(Path.Combine(folder, "a (1).jpg"), "")
            Using screen As New RecordingFileScreen(Nothing, Nothing)
                Assert.Equal(Path.Combine(folder, "a (2).jpg"), screen.FreePath(Path.Combine(folder, "a.jpg")))
            End Using
        Finally
            Directory.Delete(folder, True)
        End Try
    End Sub

End Class
