Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmDeviceApp

    ' Needs AddToDatagrid (frmDeviceApp.InstalledApps).

    Private Sub AddAppItems(ByVal apps As Dictionary(Of String, FileSharingPackageInfo), ByVal force As Boolean)
        If apps Is Nothing Then
            Return
        End If
        ' A forced reload keeps the position the user scrolled to while the rows come in again.
        _keepScrollPosition = force
        For Each package As FileSharingPackageInfo In apps.Values
            AddToDatagrid(package)
        Next
        _keepScrollPosition = False
    End Sub

    ''' <summary>A row for a package the installer has queued (it waits until the phone has taken it).</summary>
    Private Sub AddInstallRow(ByVal package As PackageInfo)
        AddToDatagrid(package)
        Dim row As DataGridViewRow = GetDataRow(package.Identifier)
        If row IsNot Nothing Then
            SetRowInstalled(row, False)
            row.Cells(_COL_NAME_PROGRESS).Value = DataGridViewButtonCellEx.WaitingForInstallLabel
            row.Cells(_COL_NAME_PROGRESS).Tag = "Install"
        End If
    End Sub

End Class
End Namespace
