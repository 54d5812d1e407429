Namespace quameVik
Partial Class frmMusicInfo
    Inherits Welmero.Components.tbBaseGuiForm

    Friend WithEvents btnSummary As Welmero.Components.tbRadioButton
    Friend WithEvents pnlContainer As Welmero.Components.tbPanel
    Friend WithEvents pnlSummary As System.Windows.Forms.Panel
    Friend WithEvents txtAlbum As Welmero.Components.tbTextBox
    Friend WithEvents txtGenre As Welmero.Components.tbTextBox
    Friend WithEvents txtAitist As Welmero.Components.tbTextBox
    Friend WithEvents txtTitle As Welmero.Components.tbTextBox
    Friend WithEvents pnlLyric As System.Windows.Forms.Panel
    Friend WithEvents btnCancel As Welmero.Components.tbButton
    Friend WithEvents btnOk As Welmero.Components.tbButton
    Friend WithEvents pbAlbum As System.Windows.Forms.PictureBox
    Friend WithEvents btnLyric As Welmero.Components.tbRadioButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents txtYear As Welmero.Components.tbTextBox
    Friend WithEvents txtTrackNumber As Welmero.Components.tbTextBox
    Friend WithEvents lblYear As System.Windows.Forms.Label
    Friend WithEvents lblAlbum As System.Windows.Forms.Label
    Friend WithEvents lblTrackNumber As System.Windows.Forms.Label
    Friend WithEvents lblGenre As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblArtist As System.Windows.Forms.Label
    Friend WithEvents btnApplyToAlbum As Welmero.Components.tbCheckBox
    Friend WithEvents btnChange As Welmero.Components.tbButton
End Class
End Namespace
