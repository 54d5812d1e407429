Namespace quameVik
Partial Class frmSummary : Inherits quameVik.frmDeviceBase

    Friend WithEvents pbDevice As System.Windows.Forms.PictureBox
    Friend WithEvents lblNameValue As quameVik.Components.tbLabel
    Friend WithEvents btn_EntryRecovery As quameVik.Components.tbButton
    Friend WithEvents tbCapacity As quameVik.Components.tbDeviceCapacity
    Friend WithEvents btnRefresh As quameVik.Components.tbButton
    Friend WithEvents txtNameValue As quameVik.Components.tbTextBox
    Friend WithEvents pnlChangeDeviceName As quameVik.Components.tbPanel
    Friend WithEvents btnChangeCancel As quameVik.Components.tbButton
    Friend WithEvents btnChangeOK As quameVik.Components.tbButton
    Friend WithEvents btnRename As quameVik.Components.tbButton
    Friend WithEvents pnlScreenshot As quameVik.Components.tbPanel
    Friend WithEvents btnScreenshot As quameVik.Components.tbButton
    Friend WithEvents btnScreenshotSetUp As quameVik.Components.tbButton
    Friend WithEvents btnScreenshotPlay As quameVik.Components.tbButton
    Friend WithEvents btnScreenshotWeiBo As quameVik.Components.tbButton
    Friend WithEvents cmsSetting As quameVik.Components.tbContextMenuStrip
    Friend WithEvents tsmiScreenshot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiScreenshotShell As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblDownloadProgress As quameVik.Components.tbLabel

    Friend WithEvents btnDetail As quameVik.Components.tbButton
End Class
End Namespace
