Imports Welmero.CoreFoundation

Namespace quameVik
''' <summary>
''' The Apple IDs used last: those of the download manager's tasks, newest task first, each
''' once (ignoring case).
''' </summary>
Public NotInheritable Class AppleAccountDB

    Private Shared mInstance As AppleAccountDB
    Private Shared ReadOnly mLock As New Object()

    Private Sub New()
    End Sub

    Public Shared Function GetInstance() As AppleAccountDB
        SyncLock mLock
            If mInstance Is Nothing Then mInstance = New AppleAccountDB()
            Return mInstance
        End SyncLock
    End Function

    Public Function GetTheLatestAccoutList() As List(Of String)
        Dim tasks As List(Of MultiThreadDownloadItem) = MultiThreadDownload.Instance().GetItems(ResourceClass.All, ResourceType.All, TaskState.All)
        tasks.Sort(Function(a, b) b.ItemInfo.CreateTime.CompareTo(a.ItemInfo.CreateTime))
        Dim accounts As New List(Of String)
        For Each task As MultiThreadDownloadItem In tasks
            Dim appleId As String = task.ItemInfo.AppleId
            If Not String.IsNullOrEmpty(appleId) AndAlso Not accounts.Exists(Function(x) String.Compare(x, appleId, True) = 0) Then
                accounts.Add(appleId)
            End If
        Next
        Return accounts
    End Function

End Class
End Namespace
