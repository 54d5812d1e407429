Imports System.Reflection
Imports System.Windows.Forms
Imports ICSharpCode.SharpZipLib.Zip
Imports Welmero.AppUnion
Imports Welmero.CoreFoundation

' The applications of the device page (iPhoneUnInstallForm, the install helper) on a phone of
' the device stand-in: each test shows the page over a phone it makes and does one job.
<Collection("device")>
Public Class DevicePageAppsTests
    Implements IDisposable

    Private ReadOnly mPhone As New DevicePagePhone("C39APPS", "Apps Phone")
    Private mPage As iPhoneUnInstallForm

    Public Sub Dispose() Implements IDisposable.Dispose
        If mPage IsNot Nothing Then
            mPage.Close()
            mPage.Dispose()
        End If
        mPhone.Dispose()
    End Sub

    Private Sub Installed(ByVal name As String, ByVal id As String, ByVal version As String)
        mPhone.Installed(name, id, version)
    End Sub

    Private Sub ShowPage()
        mPage = New iPhoneUnInstallForm("", mPhone.Window.App, mPhone.Device, FunctionKey.AppUnInstall)
        mPage.Show()
    End Sub

    Private ReadOnly Property Grid As DataGridView
        Get
            Return CType(DevicePagePhone.Member(mPage, "mDataGridView"), DataGridView)
        End Get
    End Property

    Private Function Row(ByVal id As String) As DataGridViewRow
        Return Grid.Rows.Cast(Of DataGridViewRow)().FirstOrDefault(Function(r) CStr(r.Cells("colBundleIdentifier").Value) = id)
    End Function

    <Fact>
    Public Sub ListsTheInstalledApplicationsWithNameAndVersion()
        Installed("Notes", "com.example.notes", "1.2")
        Installed("Tally", "com.example.tally", "3.0")
        ShowPage()
        Assert.True(DevicePagePhone.PumpUntil(Function() Row("com.example.notes") IsNot Nothing AndAlso Row("com.example.tally") IsNot Nothing))
        Assert.Equal("Notes 1.2", CStr(Row("com.example.notes").Cells("colName").Value))
        Assert.Equal("3.0", CStr(Row("com.example.tally").Cells("colVersion").Value))
    End Sub

    <Fact>
    Public Sub AnInstalledPackageJoinsTheList()
        ShowPage()
        DevicePagePhone.Pump(500)
        Dim ipa As String = mPhone.MakeIpa("Pebble", "com.example.pebble", "2.5")
        Dim states As New List(Of InstallState)
        Dim onInstall As iPhoneInstallHelper.InstallEventHandlerEventHandler = Sub(sender, args) states.Add(args.InstallState)
        AddHandler iPhoneInstallHelper.InstallEventHandler, onInstall
        Try
            iPhoneInstallHelper.GetInstance(mPhone.Window.App, mPhone.Device).InstallApplication(New List(Of String) From {ipa}, False)
            Assert.True(DevicePagePhone.PumpUntil(Function() Row("com.example.pebble") IsNot Nothing), "the installed application is not listed")
        Finally
            RemoveHandler iPhoneInstallHelper.InstallEventHandler, onInstall
        End Try
        Assert.Contains(InstallState.Waiting, states)
        Assert.Contains(InstallState.Succeed, states)
        Assert.True(File.Exists(Path.Combine(mPhone.Phone, "Applications", "com.example.pebble", "Pebble.app", "Info.plist")))
        Assert.Equal("Pebble 2.5", CStr(Row("com.example.pebble").Cells("colName").Value))
    End Sub

    <Fact>
    Public Sub UninstallRemovesTheApplicationAndItsRow()
        Installed("Notes", "com.example.notes", "1.2")
        ShowPage()
        Assert.True(DevicePagePhone.PumpUntil(Function() Row("com.example.notes") IsNot Nothing))
        ' The uninstall button asks first; this is what it does once answered yes.
        DevicePagePhone.CallMember(mPage, "SubmitEvent", New List(Of DataGridViewRow) From {Row("com.example.notes")})
        Assert.True(DevicePagePhone.PumpUntil(Function() Row("com.example.notes") Is Nothing))
        Assert.False(Directory.Exists(Path.Combine(mPhone.Phone, "Applications", "com.example.notes")))
    End Sub

    <Fact>
    Public Sub BackupSavesTheApplicationAsAPackage()
        Installed("Notes", "com.example.notes", "1.2")
        ShowPage()
        Assert.True(DevicePagePhone.PumpUntil(Function() Row("com.example.notes") IsNot Nothing))
        Dim folder As String = Path.Combine(mPhone.Root, "backup")
        Directory.CreateDirectory(folder)
        ' The backup dialog's choices, as the page puts them on the row: a batch into a folder, the
        ' application only, kept on the device.
        Dim settingsType As Type = GetType(iPhoneUnInstallForm).GetNestedType("BackupSettings", BindingFlags.NonPublic)
        Dim appRow As DataGridViewRow = Row("com.example.notes")
        Dim backup As MethodInfo = GetType(iPhoneUnInstallForm).GetMethods(DevicePagePhone.Flags).First(Function(m) m.Name = "UnInstall" AndAlso m.GetParameters()(0).ParameterType.IsByRef)
        ' Backed up twice: the second time the file is there and the answer is to keep both.
        Using answer As New DialogAnswerer(Function(f)
                                               CType(DevicePagePhone.Member(f, "btnCopyNew"), Welmero.Components.tbButton).PerformClick()
                                               Return DialogResult.None
                                           End Function)
            For Each name As String In {"Notes_1.2.ipa", "Notes_1.2(1).ipa"}
                appRow.Cells("colunCheck").Tag = Activator.CreateInstance(settingsType, Path.Combine(folder, "Notes_1.2.ipa"), True, False, False, False)
                backup.Invoke(mPage, New Object() {New List(Of DataGridViewRow) From {appRow}})
                Assert.True(DevicePagePhone.PumpUntil(Function() File.Exists(Path.Combine(folder, name))), "no backup " & name)
            Next
        End Using
        Using zip As New ZipFile(Path.Combine(folder, "Notes_1.2(1).ipa"))
            Assert.NotNull(zip.GetEntry("Payload/Notes.app/Info.plist"))
        End Using
        ' The application stays on the device and in the list; the phone keeps no archive.
        Assert.True(Directory.Exists(Path.Combine(mPhone.Phone, "Applications", "com.example.notes")))
        Assert.NotNull(Row("com.example.notes"))
        Assert.False(File.Exists(Path.Combine(mPhone.Phone, "ApplicationArchives", "com.example.notes.zip")))
    End Sub

    <Fact>
    Public Sub ExportsTheListAsXmlThatReadsBack()
        Installed("Notes", "com.example.notes", "1.2")
        Installed("Tally", "com.example.tally", "3.0")
        ShowPage()
        Assert.True(DevicePagePhone.PumpUntil(Function() Grid.Rows.Count = 2))
        ' The export button asks where to save (an .xml file) and writes the list there.
        Dim xml As String = Path.Combine(mPhone.Root, "list.xml")
        ' It tells of it in the program's tip window, which an earlier test's main window may have
        ' closed on quitting.
        If TipsForm.Instanse().IsDisposed Then GetType(TipsForm).GetField("_Instanse", BindingFlags.Static Or BindingFlags.NonPublic).SetValue(Nothing, Nothing)
        Using answer As New DialogAnswerer() With {.SaveAs = xml}
            DevicePagePhone.CallMember(mPage, "Configuration_Changed", Nothing, EventArgs.Empty)
        End Using
        Dim back As Dictionary(Of String, PackageInfo) = iPhoneSoftXmlManager.GetSoftDictoryFromXml(xml)
        Assert.Equal(New String() {"com.example.notes", "com.example.tally"}, back.Keys.OrderBy(Function(k) k).ToArray())
    End Sub

End Class
