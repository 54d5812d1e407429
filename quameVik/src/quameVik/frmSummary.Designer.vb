Namespace quameVik
Partial Class frmSummary : Inherits quameVik.frmDeviceBase

    Friend WithEvents pbDevice As System.Windows.Forms.PictureBox
    Friend WithEvents lblNameValue As Welmero.Components.tbLabel
    Friend WithEvents btn_EntryRecovery As Welmero.Components.tbButton
    Friend WithEvents tbCapacity As Welmero.Components.tbDeviceCapacity
    Friend WithEvents btnRefresh As Welmero.Components.tbButton
    Friend WithEvents txtNameValue As Welmero.Components.tbTextBox
    Friend WithEvents pnlChangeDeviceName As Welmero.Components.tbPanel
    Friend WithEvents btnChangeCancel As Welmero.Components.tbButton
    Friend WithEvents btnChangeOK As Welmero.Components.tbButton
    Friend WithEvents btnRename As Welmero.Components.tbButton
    Friend WithEvents pnlScreenshot As Welmero.Components.tbPanel
    Friend WithEvents btnScreenshot As Welmero.Components.tbButton
    Friend WithEvents btnScreenshotSetUp As Welmero.Components.tbButton
    Friend WithEvents btnScreenshotPlay As Welmero.Components.tbButton
    Friend WithEvents btnScreenshotWeiBo As Welmero.Components.tbButton
    Friend WithEvents cmsSetting As Welmero.Components.tbContextMenuStrip
    Friend WithEvents tsmiScreenshot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiScreenshotShell As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblDownloadProgress As Welmero.Components.tbLabel

    Friend WithEvents btnDetail As Welmero.Components.tbButton
End Class
End Namespace
