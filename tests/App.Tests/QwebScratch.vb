Imports System.Windows.Forms
Imports Welmero.AppUnion
Imports Welmero.Components
Imports Welmero.CoreFoundation

<Collection("web")>
Public Class QwebScratch
    <Fact>
    Public Sub PageSoftwareListsFinishedSoftware()
        Dim dir As String = Path.Combine(Path.GetTempPath(), "qweb-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Using t As New WebTestApp()
            Dim info As New MultiThreadDownloadItemInfo()
            info.Url = WebUrl.ServerHost & "/files/PocketNotes-1.2.0.ipa"
            info.Name = "PocketNotes-1.2.0.ipa"
            info.SavePath = dir
            info.Class = ResourceClass.Software
            t.Downloads.NewTask(info)
            WebTestApp.PumpUntil(Function() t.Downloads.GetItems(ResourceClass.Software, ResourceType.All, TaskState.Completed).Exists(Function(i) i.ItemInfo.Name = info.Name))
            t.AddService(t.Downloads)
            Dim page As PageSoftware = t.Open(New PageSoftware(t.App), "x")
            page.LoadData()
            Dim items = t.Downloads.GetItems(ResourceClass.Software, ResourceType.All, TaskState.Completed)
            Dim msg As String = "QWEB items=" & items.Count
            Try
                GetType(PageSoftware).GetMethod("AddTask", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(page, New Object() {items(0), -1})
            Catch ex As Exception
                msg &= " ex=" & ex.ToString()
            End Try
            Dim grid As tbDataGridView = page.Controls.OfType(Of Panel)().SelectMany(Function(p) p.Controls.OfType(Of tbDataGridView)()).First()
            msg &= " rows=" & grid.Rows.Count & " cols=" & grid.Columns.Count
            Assert.True(False, msg)
            Assert.True(grid.Rows.Count >= 1)
        End Using
    End Sub
End Class
