Imports Welmero.CoreFoundation

Namespace quameVik
''' <summary>
''' The store values (item, Apple ID, store and version ids) of the applications of a device,
''' kept per device in the cache folder (AppInfo\device.xml) so they are read from the device once.
''' </summary>
Friend NotInheritable Class AppDeviceDB
    Private Shared ReadOnly sInstance As New AppDeviceDB()

    Public Shared Function GetInstance() As AppDeviceDB
        Return sInstance
    End Function

    Private Function FilePath(ByVal deviceId As String) As String
        Dim folderPath As String = IO.Path.Combine(Folder.CacheFolder, "AppInfo")
        Folder.CheckFolder(folderPath)
        Return IO.Path.Combine(folderPath, Common.ReplaceWinIllegalName(deviceId) & ".xml")
    End Function

    ''' <summary>The values kept for a device, by identifier and version joined ("com.a.b1.2").</summary>
    Public Function Get_Package_Info(ByVal deviceId As String) As Dictionary(Of String, PackageInfo)
        Dim result As New Dictionary(Of String, PackageInfo)()
        SyncLock Me
            Dim path As String = FilePath(deviceId)
            If Not IO.File.Exists(path) Then Return result
            Dim doc As XDocument = XDocument.Load(path)
            For Each e As XElement In doc.Root.Elements("App")
                Dim info As New PackageInfo()
                info.Identifier = CStr(e.Attribute("Identifier"))
                info.Version = CStr(e.Attribute("Version"))
                info.ItemId = CStr(e.Attribute("ItemId"))
                info.AppleId = CStr(e.Attribute("AppleId"))
                info.StoreId = CStr(e.Attribute("StoreId"))
                info.VersionId = CStr(e.Attribute("VersionId"))
                result(info.Identifier & info.Version) = info
            Next
        End SyncLock
        Return result
    End Function

    ''' <summary>Keeps the values of these applications (replacing what was kept for them).</summary>
    Public Sub Insert_Package_Info(ByVal packages As List(Of PackageInfo), ByVal deviceId As String)
        SyncLock Me
            Dim kept As Dictionary(Of String, PackageInfo) = Get_Package_Info(deviceId)
            For Each info As PackageInfo In packages
                kept(info.Identifier & info.Version) = info
            Next
            Dim root As New XElement("Apps")
            For Each info As PackageInfo In kept.Values
                root.Add(New XElement("App", New XAttribute("Identifier", info.Identifier), New XAttribute("Version", info.Version),
                    New XAttribute("ItemId", info.ItemId), New XAttribute("AppleId", info.AppleId), New XAttribute("StoreId", info.StoreId),
                    New XAttribute("VersionId", info.VersionId)))
            Next
            root.Save(FilePath(deviceId))
        End SyncLock
    End Sub
End Class
End Namespace
