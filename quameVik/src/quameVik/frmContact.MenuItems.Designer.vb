Namespace quameVik
Partial Class frmContact
    Inherits quameVik.frmDeviceBase

    Protected WithEvents tsmiDelete As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents tsmiRemoveFromGroup As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents tsmiImport As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents cmsExport As Welmero.Components.tbContextMenuStrip
    Protected WithEvents tsmiExportTovCardSelected As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents tsmiImportFromvCard As System.Windows.Forms.ToolStripMenuItem
    Protected WithEvents tsmiImportFromOutlook As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
