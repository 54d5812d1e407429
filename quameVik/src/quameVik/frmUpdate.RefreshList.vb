Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik
Partial Public Class frmUpdate

    ' Needs the ignore list of frmUpdate.DownloadEvents (_ignoreList, _showIgnore).

    ''' <summary>Shows again the rows that hide ignored updates when the ignored ones are to be seen, and counts the list anew.</summary>
    Private Sub RefreshList()
        Me.BinDgv.SuspendLayout()
        For Each row As DataGridViewRow In Me.BinDgv.Rows
            Dim package As UpdatePackageInfo = TryCast(row.Tag, UpdatePackageInfo)
            If package IsNot Nothing AndAlso _ignoreList IsNot Nothing AndAlso _ignoreList.Contains(package) Then
                row.Visible = _showIgnore
            End If
        Next
        Me.BinDgv.ResumeLayout()
        ResizeUpdateControl()
    End Sub

End Class
End Namespace
