' Builds and reads the action controls for update-package rows in frmUpdate's grid. The data comes
' from each UpdatePackageInfo: its SoftUpdateSource, and the CrackedInfo on the package and on its
' optional SoftUpdatePara. These values pick the button flags, texts and icons of the row's
' progress cell. A row's tagged source also decides whether that row may be updated.
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmUpdate
    Inherits frmDeviceBase

    ''' <summary>
    ''' Yields Uncraked for an Uncraked package unless its para exists and IsChannel, in which case
    ''' the para's CrackedInfo wins. Any other package takes the para's CrackedInfo, or Unknown when
    ''' the para is Nothing.
    ''' </summary>
    Private Function GetBestSoftAction(ByVal item As UpdatePackageInfo) 'As CrakedInfo
        Dim tmpInfo As CrakedInfo = CrakedInfo.Unknown
        If item.CrackedInfo = CrakedInfo.Uncraked Then
            If item.SoftUpdatePara Is Nothing OrElse Not DirectCast(item.SoftUpdatePara, SoftUpdatePara).IsChannel Then
                tmpInfo = CrakedInfo.Uncraked
            Else
                tmpInfo = DirectCast(item.SoftUpdatePara, SoftUpdatePara).CrackedInfo
            End If
        ElseIf item.SoftUpdatePara IsNot Nothing Then
            tmpInfo = item.SoftUpdatePara.CrackedInfo
        End If
        Return tmpInfo
    End Function

    Private Sub SetDataGridViewActionCell(ByVal cells As tbDataGridViewProgressCellEx, ByVal package As UpdatePackageInfo)
        Dim st As CellButtonStyle
        ' Base flags that both branches extend with Or before the result is assigned to
        ' tbCellButtonEnable.
        st = CType(16764, CellButtonStyle)
        If package.SoftUpdateSource = SoftUpdateSource.RaSoft Then
            st = st Or CellButtonStyle.Backup
            cells.tbShowButtonSecond = False
            cells.tbShowButtonThird = False
            cells.tbTextInstall = ""
            cells.tbTextDownload = ""
            ' The craked icon is the default; an Uncraked para replaces it with GetNoCraked, while
            ' a Craked para sets the second icon instead.
            cells.tbButtonIconFirst = My.Resources.dgv_craked
            If package.SoftUpdatePara IsNot Nothing Then
                If package.SoftUpdatePara.CrackedInfo = CrakedInfo.Craked Then
                    cells.tbButtonIconSecond = My.Resources.dgv_uncrakedwepay
                ElseIf package.SoftUpdatePara.CrackedInfo = CrakedInfo.Uncraked Then
                    cells.tbButtonIconFirst = GetNoCraked()
                End If
            End If
        Else
            st = st Or CellButtonStyle.Backup Or CellButtonStyle.Uninstall
            cells.tbTextBackup = "卸载"
            cells.tbTextDownload = ""
            ' A Craked para overrides the uninstall icon. The second icon is set regardless of the
            ' para.
            cells.tbButtonIconFirst = GetUninstallImages()
            If package.SoftUpdatePara IsNot Nothing Then
                If package.SoftUpdatePara.CrackedInfo = CrakedInfo.Craked Then
                    cells.tbButtonIconFirst = My.Resources.dgv_uncrakedwepay
                End If
            End If
            cells.tbButtonIconSecond = My.Resources.dgv_uncraked
        End If
        cells.tbCellButtonEnable = st
        cells.tbProgressStyle = ProgressStyle.Button
        cells.tbButtonImgThird = GetActionImages()
        cells.tbShowCancelButton = False
    End Sub

    ''' <summary>
    ''' A Nothing Tag counts as updatable; only an AppStore-tagged cell returns False.
    ''' </summary>
    Private Function CheckRowCanUpdate(ByVal row As tbDataGridViewRow) As Boolean
        Dim result As Boolean = True
        Dim cell As tbDataGridViewTextBoxCell = CType(row.Cells(""), tbDataGridViewTextBoxCell)
        If cell.Tag IsNot Nothing Then
            If cell.Tag = SoftUpdateSource.AppStore Then
                result = False
            End If
        End If
        Return result
    End Function
End Class
End Namespace
