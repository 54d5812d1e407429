Imports System.ComponentModel
Imports System.Windows.Forms
Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Class EditMusicForm
    Inherits tbBaseGuiForm

    Friend WithEvents btn_close As tbButton
    Friend WithEvents pnlRight As tbPanel
    Friend WithEvents txtAlbum As tbTextBox
    Friend WithEvents lblAlbum As Label
    Friend WithEvents txtGenre As tbTextBox
    Friend WithEvents txtArtist As tbTextBox
    Friend WithEvents lblGenre As Label
    Friend WithEvents txtTitle As tbTextBox
    Friend WithEvents lblTitle As Label
    Friend WithEvents lblArtist As Label
    Friend WithEvents picImage As PictureBox
    Friend WithEvents btnPrev As tbButton
    Friend WithEvents btnNext As tbButton
    Friend WithEvents txtYear As tbTextBox
    Friend WithEvents lblYear As Label
    Friend WithEvents bgwLoadAlbum As BackgroundWorker
    Friend WithEvents btnAlbumFromWeb As tbButton
    Friend WithEvents btnAlbumFromPC As tbButton
End Class
End Namespace
