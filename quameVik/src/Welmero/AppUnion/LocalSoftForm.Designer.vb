Namespace Welmero.AppUnion
Partial Class LocalSoftForm
    Inherits Components.tbBaseGuiForm

    Friend WithEvents lblInfo As Components.tbLabel
    Friend WithEvents pnlCategory As System.Windows.Forms.Panel
    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlContainer As System.Windows.Forms.Panel
    Friend WithEvents pnlLoading As System.Windows.Forms.Panel
    Friend WithEvents lblLoading As System.Windows.Forms.Label
    Friend WithEvents picLoading As System.Windows.Forms.PictureBox
    Friend WithEvents menuCategoryMore As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tbSearch As Welmero.Components.tbSearch
    Friend WithEvents menuItemShareApp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuItemGetIdentifier As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnInstall As Components.tbButton
    Friend WithEvents btnRefresh As Components.tbButton
    Friend WithEvents menuInInstalGrid As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents menuItemDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents menuItemOpenExplorer As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents menuCategory As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents menuInstall As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents btnInstallSoftList As Components.tbButton
    Friend WithEvents TmrLoad As System.Windows.Forms.Timer
    Friend WithEvents btnSelectDeviceType As Welmero.Components.tbButton
    Friend WithEvents btnSelectDownloadDate As Welmero.Components.tbButton
    Friend WithEvents btnSelectAppleId As Components.tbButton
    Friend WithEvents btnSelectDirectory As Components.tbButton
    Friend WithEvents chkGame As CheckBox
    Friend WithEvents menuDeviceType As ContextMenuStrip
End Class
End Namespace
