Namespace Welmero.AppUnion
    Partial Class ContactForm
        Inherits Components.tbBaseGuiForm

        Friend WithEvents tsmiSelectNone As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents cmsExport As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents cmsImport As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents tsmiExportTovCard As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tsmiExportToOutlook As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tsmiImportFromvCard As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tsmiImportFromOutlook As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tsmiFromvCard As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tsmiFromOutlook As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tmsiTovCard As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tsmiToOutlook As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tsmiExportToDB As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tsmiFromDB As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tsmiToDB As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tsmiImportFromDB As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents cmsSetting As System.Windows.Forms.ContextMenuStrip
        Friend WithEvents tsmiSelectPhoto As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents tsmiDelPhoto As System.Windows.Forms.ToolStripMenuItem
        Friend WithEvents txtSearch As Components.tbSearch
        Friend WithEvents pnlProgress As Components.tbPanel
        Friend WithEvents pgbProgress As Components.tbProgressBar
        Friend WithEvents lblCurrentFile As Welmero.Components.tbLabel
        Friend WithEvents btnSearch As Welmero.Components.tbButton
    End Class
End Namespace
