Imports Welmero.CoreFoundation

Namespace quameVik
''' <summary>The updates the user chose to ignore on a device (AppInfo\device.ignore.xml beside the device's store values).</summary>
Partial Friend NotInheritable Class AppDeviceDB

    Private Function IgnorePath(ByVal deviceId As String) As String
        Dim folderPath As String = IO.Path.Combine(Folder.CacheFolder, "AppInfo")
        Folder.CheckFolder(folderPath)
        Return IO.Path.Combine(folderPath, Common.ReplaceWinIllegalName(deviceId & "") & ".ignore.xml")
    End Function

    ''' <summary>The identifiers whose updates are ignored on the device.</summary>
    Public Function Get_Ignore_Package_Info(ByVal deviceId As String) As List(Of String)
        Dim result As New List(Of String)()
        SyncLock Me
            Dim path As String = IgnorePath(deviceId)
            If Not IO.File.Exists(path) Then Return result
            For Each e As XElement In XDocument.Load(path).Root.Elements("App")
                Dim identifier As String = CStr(e.Attribute("Identifier"))
                If Not String.IsNullOrEmpty(identifier) AndAlso Not result.Contains(identifier) Then
                    result.Add(identifier)
                End If
            Next
        End SyncLock
        Return result
    End Function

    Private Sub SaveIgnore(ByVal identifiers As List(Of String), ByVal deviceId As String)
        Dim root As New XElement("Ignore")
        For Each identifier As String In identifiers
            root.Add(New XElement("App", New XAttribute("Identifier", identifier)))
        Next
        root.Save(IgnorePath(deviceId))
    End Sub

    ''' <summary>Ignores the updates of these identifiers on the device from now on.</summary>
    Public Sub Insert_Ignore_Package_Info(ByVal identifiers As List(Of String), ByVal deviceId As String)
        SyncLock Me
            Dim kept As List(Of String) = Get_Ignore_Package_Info(deviceId)
            For Each identifier As String In identifiers
                If Not kept.Contains(identifier) Then
                    kept.Add(identifier)
                End If
            Next
            SaveIgnore(kept, deviceId)
        End SyncLock
    End Sub

    ''' <summary>Shows the identifier's updates on the device again; False when the list could not be written.</summary>
    Public Function Remove_Ignore_Package_Info(ByVal identifier As String, ByVal deviceId As String) As Boolean
        Try
            SyncLock Me
                Dim kept As List(Of String) = Get_Ignore_Package_Info(deviceId)
                kept.Remove(identifier)
                SaveIgnore(kept, deviceId)
            End SyncLock
            Return True
        Catch ex As Exception
            Common.LogException(ex.ToString())
            Return False
        End Try
    End Function

End Class
End Namespace
