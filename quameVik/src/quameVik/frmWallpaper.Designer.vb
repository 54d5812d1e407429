Namespace quameVik
    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class frmWallpaper

    End Class
End Namespace
