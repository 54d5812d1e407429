Namespace Welmero.AppUnion
Partial Class MainForm
    Inherits Welmero.Components.tbBaseGuiForm

    Friend WithEvents tlMainPanel As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents btn_normal As Welmero.Components.tbButton
    Friend WithEvents btn_minimize As Welmero.Components.tbButton
    Friend WithEvents lblStatus As Welmero.Components.tbLabel
    Friend WithEvents pnlFormContainer As Welmero.Components.tbPanel
    Friend WithEvents picPanelSplit As Welmero.Components.tbPictureBox
    Friend WithEvents lblHelp As System.Windows.Forms.LinkLabel
    Friend WithEvents lblAboutUs As System.Windows.Forms.LinkLabel
    Friend WithEvents lblWelmeRoWeiBo As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlLeft As Welmero.Components.tbPanel
    Friend WithEvents tvwMain As Welmero.Components.tbTreeView
    Friend WithEvents tbLogin As Welmero.Components.tbLoginControl
    Friend WithEvents mNotefyIcon As System.Windows.Forms.NotifyIcon
    Friend WithEvents mMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiSetting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tss1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiCheckUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tss2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents tsmiExist As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiOpen As System.Windows.Forms.ToolStripMenuItem
End Class
End Namespace
