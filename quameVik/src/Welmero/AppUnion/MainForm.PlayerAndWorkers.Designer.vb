Namespace Welmero.AppUnion
Partial Class MainForm
    Inherits Welmero.Components.tbBaseGuiForm

    Friend WithEvents lblWelmeRoBBS As System.Windows.Forms.LinkLabel
    Friend WithEvents llblWeiBo As System.Windows.Forms.LinkLabel
    Friend WithEvents tsmiPrev As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiNext As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiSelectLang As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tss3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents bgwCheckUpdate As System.ComponentModel.BackgroundWorker
    Friend WithEvents picBBS As System.Windows.Forms.PictureBox
    Friend WithEvents picTopSplit As System.Windows.Forms.PictureBox
    Friend WithEvents tbPlayer As Components.tbMusicPlayer
    Friend WithEvents weatherMain As Components.tbMiniWeather
    Friend WithEvents btn_NormalToMini As Components.tbButton
    Friend WithEvents bgwAnalyseAppSite As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgwSendDeviceData As System.ComponentModel.BackgroundWorker
End Class
End Namespace
