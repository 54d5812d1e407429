Namespace Welmero.AppUnion
Partial Class BaseMusicForm
    Inherits Components.tbBaseGuiForm

    Friend WithEvents tlpMain As System.Windows.Forms.TableLayoutPanel

    Friend WithEvents txtSearch As Components.tbSearch

    Friend WithEvents wbMusic As Components.tbWebBrowserEx
    Friend WithEvents pnlDetail As Components.tbPanel
    Friend WithEvents pnlRightContainer As System.Windows.Forms.Panel
    Friend WithEvents btnMusicInfo As Components.tbRadioButton
    Friend WithEvents btnWebDetail As Components.tbRadioButton
    Friend WithEvents mTimerLoadDetailInfo As System.Windows.Forms.Timer
    Friend WithEvents menuSearch As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tmsiArtist As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAlbum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiTitle As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnCollapse As Components.tbRadioButton
    Friend WithEvents btnExpand As Components.tbRadioButton

    Friend WithEvents pnlLoading As System.Windows.Forms.Panel
    Friend WithEvents lblLoading As System.Windows.Forms.Label
    Friend WithEvents picLoading As System.Windows.Forms.PictureBox

    Friend WithEvents btnSyncToDevice As Components.tbButton
    Friend WithEvents menuSyncToDevice As System.Windows.Forms.ContextMenuStrip

    Friend WithEvents pnlDownloadRingtone As Components.tbPanel
    Friend WithEvents picRingtone As System.Windows.Forms.PictureBox
    Friend WithEvents lblRingtoneTitle As System.Windows.Forms.Label
    Friend WithEvents lblRingtonesDescription As System.Windows.Forms.Label
    Friend WithEvents lblRingtone As System.Windows.Forms.Label
    Friend WithEvents lblDescription As System.Windows.Forms.Label

End Class
End Namespace
