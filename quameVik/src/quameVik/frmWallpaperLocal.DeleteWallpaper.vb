Imports Welmero.Components

Namespace quameVik
Partial Public Class frmWallpaperLocal

    ''' <summary>
    ''' The photo screen's "delete local wallpaper" node was chosen: the selected wallpapers of the
    ''' list shown are deleted, after asking (what the delete button does).
    ''' </summary>
    Public Sub DeleteWallpaper(ByVal node As tbTreeNode)
        btnDelete_Click(node, EventArgs.Empty)
    End Sub

End Class
End Namespace
