Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmDeviceApp

    ' The callbacks the list writers hand to Invoke to run themselves again on the UI thread.
    Private Delegate Sub SetListHandle(ByVal dict As Dictionary(Of String, FileSharingPackageInfo), ByVal bClearItems As Boolean)
    Private Delegate Sub WriteCell(ByVal row As tbDataGridViewRow)
    Private Delegate Sub WriteList()
    Private Delegate Sub FilterTaskHandle(ByVal searchText As Object)

    ' The columns of the app list (the names frmDeviceApp.Uninstall and the install code read); the app's
    ' icon stands in its name cell.
    Private Const ColumnAppName As String = "MyColumnAppName"
    Private Const ColumnIcon As String = ColumnAppName
    Private Const ColumnProgress As String = "MyColumnProgress"
    Private Const ColumnFolder As String = "MyColumnFolder"
    Private Const ColumnDiskUsage As String = "MyColumnDiskUsage"
    Private Const ColumnTelePhoneNo As String = "MyColumnTelePhoneNo"

    ''' <summary>The tag of a disk-usage/folder cell whose value is still to be read (WriteAppDisk fills it).</summary>
    Private Const CachePing As String = "CachePing"

    ''' <summary>The language keys of the app list's texts (looked up with Language.GetString).</summary>
    Private NotInheritable Class LK
        Public Const IOS_IS_TF As String = "IOS_IS_TF"
        Public Const IOS_SORT_NON_VB As String = "IOS_SORT_NON_VB"
        Public Const IOS_BACKUP_APP As String = "IOS_BACKUP_APP"
        Public Const IOS_DELET_APP As String = "IOS_DELET_APP"
        Public Const IOS_NONE As String = "IOS_NONE"
        Public Const IOS_NAME_DEFAULT As String = "IOS_NAME_DEFAULT"
        Public Const IOS_COUNT As String = "IOS_COUNT"
    End Class

    ''' <summary>The row of the app list that holds the app with the identifier, Nothing when none does.</summary>
    Private Function ExistsRow(ByVal identifier As String) As DataGridViewRow
        Return Me.GetDataRow(identifier)
    End Function

End Class
End Namespace
