Namespace Welmero.AppUnion
Partial Class LocalWallpaperForm
    Inherits Welmero.Components.tbBaseGuiForm

    Friend WithEvents picWallpaper As System.Windows.Forms.PictureBox
    Friend WithEvents tssDelete As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents lblDescription As System.Windows.Forms.Label
    Friend WithEvents lblWallpaper As System.Windows.Forms.Label
    Friend WithEvents lblWallpaperDescription As System.Windows.Forms.Label
    Friend WithEvents lblWallpaperTitle As System.Windows.Forms.Label
End Class
End Namespace
