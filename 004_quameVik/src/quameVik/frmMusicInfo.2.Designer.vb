Namespace quameVik
Partial Class frmMusicInfo
    Inherits Components.tbBaseGuiForm

    Friend WithEvents btnSummary As quameVik.Components.tbRadioButton
    Friend WithEvents pnlContainer As quameVik.Components.tbPanel
    Friend WithEvents pnlSummary As System.Windows.Forms.Panel
    Friend WithEvents txtAlbum As quameVik.Components.tbTextBox
    Friend WithEvents txtGenre As quameVik.Components.tbTextBox
    Friend WithEvents txtAitist As quameVik.Components.tbTextBox
    Friend WithEvents txtTitle As quameVik.Components.tbTextBox
    Friend WithEvents pnlLyric As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As quameVik.Components.tbButton
    Friend WithEvents btnOk As quameVik.Components.tbButton
    Friend WithEvents pbAlbum As System.Windows.Forms.PictureBox
    Friend WithEvents btnLyric As quameVik.Components.tbRadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtYear As quameVik.Components.tbTextBox
    Friend WithEvents txtTrackNumber As quameVik.Components.tbTextBox
    Friend WithEvents lblYear As System.Windows.Forms.Label
    Friend WithEvents lblAlbum As System.Windows.Forms.Label
    Friend WithEvents lblTrackNumber As System.Windows.Forms.Label
    Friend WithEvents lblGenre As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblArtist As System.Windows.Forms.Label
    Friend WithEvents btnApplyToAlbum As quameVik.Components.tbCheckBox
    Friend WithEvents btnChange As quameVik.Components.tbButton
End Class
End Namespace
