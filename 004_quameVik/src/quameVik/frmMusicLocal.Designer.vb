Namespace quameVik
Partial Class frmMusicLocal
    Inherits quameVik.frmDeviceBase

    Friend WithEvents txtSearch As quameVik.Components.tbSearch
    Friend WithEvents cmsSearch As quameVik.Components.tbContextMenuStrip
    Friend WithEvents tsmiArtist As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsSyncToDevice As quameVik.Components.tbContextMenuStrip
    Friend WithEvents pnlLoading As System.Windows.Forms.Panel
    Friend WithEvents lblLoading As System.Windows.Forms.Label
    Friend WithEvents picLoading As System.Windows.Forms.PictureBox
    Friend WithEvents tlpMain As System.Windows.Forms.Panel
    Friend WithEvents pnlNoMusic As quameVik.Components.tbPanel
    Friend WithEvents lblUsbDescription As quameVik.Components.tbLabel
    Friend WithEvents lblNoMusic As quameVik.Components.tbLabel
    Friend WithEvents btnSplit As quameVik.Components.tbButton
    Friend WithEvents picImportMusicFolders As System.Windows.Forms.PictureBox
    Friend WithEvents picImportMusic As System.Windows.Forms.PictureBox
    Friend WithEvents lblImportMusic As quameVik.Components.tbLabel
    Friend WithEvents lblImportMusicFolders As quameVik.Components.tbLabel
    Friend WithEvents btnImportMusicFolders As quameVik.Components.tbButton
    Friend WithEvents btnImportMusic As quameVik.Components.tbButton
    Friend WithEvents pnlTop As quameVik.Components.tbPanel
    Friend WithEvents btnRefresh As quameVik.Components.tbButton
    Friend WithEvents btnDelete As quameVik.Components.tbButton
    Friend WithEvents btnImportTo As quameVik.Components.tbButton
    Friend WithEvents btnAddMusic As quameVik.Components.tbButton
    Friend WithEvents cmsImport As quameVik.Components.tbContextMenuStrip
End Class
End Namespace
