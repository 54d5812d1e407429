Namespace Welmero.AppUnion
Partial Class iPhoneSummaryForm
    Inherits Welmero.Components.tbBaseGuiForm

    Friend WithEvents btnBackup As Welmero.Components.tbButton
    Friend WithEvents txtNameValue As Welmero.Components.tbTextBox
    Friend WithEvents pnlChangeDeviceName As Welmero.Components.tbPanel
    Friend WithEvents btnChangeCancel As Welmero.Components.tbButton
    Friend WithEvents btnChangeOK As Welmero.Components.tbButton
    Friend WithEvents btnChangeDeviceName As Welmero.Components.tbButton
    Friend WithEvents pnlTools As Welmero.Components.tbPanel
    Friend WithEvents btnRepare As Welmero.Components.tbButton
    Friend WithEvents lblRepare As Welmero.Components.tbLabel
    Friend WithEvents btnRepareDownload As Welmero.Components.tbButton
    Friend WithEvents lblRepareDownload As Welmero.Components.tbLabel
    Friend WithEvents btnRepareDownloadDescription As Welmero.Components.tbButton
    Friend WithEvents btnRepareDescription As Welmero.Components.tbButton
    Friend WithEvents pnlBottom As Welmero.Components.tbPanel
    Friend WithEvents pnlScreenshot As Welmero.Components.tbPanel
    Friend WithEvents btnScreenshot As Welmero.Components.tbButton
    Friend WithEvents btnScreenshotSetUp As Welmero.Components.tbButton
    Friend WithEvents btnScreenshotPlay As Welmero.Components.tbButton
    Friend WithEvents btnScreenshotWeiBo As Welmero.Components.tbButton
    Friend WithEvents munSetUp As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiScreenshot As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiScreenshotShell As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents lblOverProtectionDate As Welmero.Components.tbLabel
End Class
End Namespace
