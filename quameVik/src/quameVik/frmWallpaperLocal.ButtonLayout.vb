' Keeps two buttons placed next to their neighbours when their widths change, and updates the
' shown total from the item count of the list view tied to a checked tree node.
Namespace quameVik
Partial Class frmWallpaperLocal
    Inherits quameVik.frmDeviceBase

    Private Sub btnSelectAll_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Anchors the right edge 15 pixels left of btnRefresh, so a wider button grows leftward
        ' and keeps its row.
        Me.btnSelectAll.Location = New Point(Me.btnRefresh.Left - Me.btnSelectAll.Width - 15, Me.btnSelectAll.Top)
    End Sub

    Private Sub btnImportTo_SizeChanged(ByVal sender As Object, ByVal e As System.EventArgs)
        ' btnDelete stays 10 pixels right of btnImportTo whatever its new width.
        Me.btnDelete.Location = New Point(Me.btnImportTo.Right + 10, Me.btnDelete.Top)
    End Sub

    Private Sub UpdateTotalCount(ByVal obj As frmWallpaperLocal.WallpaperLoaclObject)
        If Me.mCountInfo Is Nothing Then
            Return
        End If

        ' Only a checked node with a list view changes the total; otherwise the previous count
        ' remains.
        If obj.Node IsNot Nothing AndAlso obj.Node.Checked AndAlso obj.ListView IsNot Nothing Then
            Me.mCountInfo.SetTotalCount(obj.ListView.Items.Count)
        End If
    End Sub

End Class
End Namespace
