Namespace quameVik
Partial Class frmMusicLocal
    Inherits quameVik.frmDeviceBase

    Friend WithEvents txtSearch As Welmero.Components.tbSearch
    Friend WithEvents cmsSearch As Welmero.Components.tbContextMenuStrip
    Friend WithEvents tsmiArtist As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsSyncToDevice As Welmero.Components.tbContextMenuStrip
    Friend WithEvents pnlLoading As System.Windows.Forms.Panel
    Friend WithEvents lblLoading As System.Windows.Forms.Label
    Friend WithEvents picLoading As System.Windows.Forms.PictureBox
    Friend WithEvents tlpMain As System.Windows.Forms.Panel
    Friend WithEvents pnlNoMusic As Welmero.Components.tbPanel
    Friend WithEvents lblUsbDescription As Welmero.Components.tbLabel
    Friend WithEvents lblNoMusic As Welmero.Components.tbLabel
    Friend WithEvents btnSplit As Welmero.Components.tbButton
    Friend WithEvents picImportMusicFolders As System.Windows.Forms.PictureBox
    Friend WithEvents picImportMusic As System.Windows.Forms.PictureBox
    Friend WithEvents lblImportMusic As Welmero.Components.tbLabel
    Friend WithEvents lblImportMusicFolders As Welmero.Components.tbLabel
    Friend WithEvents btnImportMusicFolders As Welmero.Components.tbButton
    Friend WithEvents btnImportMusic As Welmero.Components.tbButton
    Friend WithEvents pnlTop As Welmero.Components.tbPanel
    Friend WithEvents btnRefresh As Welmero.Components.tbButton
    Friend WithEvents btnDelete As Welmero.Components.tbButton
    Friend WithEvents btnImportTo As Welmero.Components.tbButton
    Friend WithEvents btnAddMusic As Welmero.Components.tbButton
    Friend WithEvents cmsImport As Welmero.Components.tbContextMenuStrip
    Friend WithEvents btnOrder As Welmero.Components.tbButton
    Friend WithEvents btnImportToAndroid As Welmero.Components.tbButton
    Friend WithEvents quameVikToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlCloudMusic As Welmero.Components.tbPanel
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblAlbum As System.Windows.Forms.Label
    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents lblLocal As System.Windows.Forms.Label
    Friend WithEvents label4 As System.Windows.Forms.Label
    Friend WithEvents label8 As System.Windows.Forms.Label
End Class
End Namespace
