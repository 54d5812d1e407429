Namespace quameVik
Partial Class frmMusicLocal
    Inherits quameVik.frmDeviceBase

    Friend WithEvents tsmiImportFiles As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiImportFolder As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tlpMusic As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents pnlStatus As Welmero.Components.tbPanel
    Friend WithEvents lblMessage As Welmero.Components.tbLabel
    Friend WithEvents tbPlayer As Welmero.Components.tbMusicPlayer
    Friend WithEvents dgvTip As System.Windows.Forms.ToolTip
    Friend WithEvents pnlGrid As Welmero.Components.tbPanel
    Friend WithEvents btnAbrot As Welmero.Components.tbButton
    Friend WithEvents btnRingMaker As Welmero.Components.tbButton
    Friend WithEvents pnlDownloadRingtone As System.Windows.Forms.Panel
    Friend WithEvents btnGotoSite As Welmero.Components.tbButton
    Friend WithEvents lblGetRingtones As System.Windows.Forms.Label
    Friend WithEvents lblRingtone As System.Windows.Forms.Label
    Friend WithEvents TbButton1 As Welmero.Components.tbButton
    Friend WithEvents lblRingtonesDescription As Welmero.Components.tbLabel
    Friend WithEvents lblRingtoneTitle As Welmero.Components.tbLabel
    Friend WithEvents picImportRingtone As System.Windows.Forms.PictureBox
    Friend WithEvents bgwLoad As System.ComponentModel.BackgroundWorker

    Public Event PlayStatusChange As PlayStatusChangeHandler
    Public Event WebMusicPlay As WebMusicPlayHandler
    Public Event MusicMod As MuiscModHandler
    Public Event MusicDel As MuiscDelHandler
    Public Event MusicFolderAdd As System.EventHandler
    Public Event MusicAddFile As AddMusicFileHandler
End Class
End Namespace
