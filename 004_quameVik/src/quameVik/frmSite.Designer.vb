Namespace quameVik
Partial Class frmSite
    Inherits quameVik.frmDeviceBase

    Private components As System.ComponentModel.IContainer
    Public WithEvents tvwDevice As Welmero.Components.tbTreeView
    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents bgwSearch As System.ComponentModel.BackgroundWorker
    Friend WithEvents munSearch As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents munSearchArtist As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents munSearchAlbum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents pnlSearch As Welmero.Components.tbPanel
    Friend WithEvents lblResInfo As System.Windows.Forms.Label
    Friend WithEvents lblNoneResult As System.Windows.Forms.Label
    Friend WithEvents pnlDetail As System.Windows.Forms.Panel
    Friend WithEvents pnlDgv As System.Windows.Forms.Panel
    Friend WithEvents txtSearch As Welmero.Components.tbSearch
    Friend WithEvents btnReturn As Welmero.Components.tbButton

End Class
End Namespace
