Namespace quameVik
<Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMusicEdit
    Inherits Welmero.Components.tbBaseGuiForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents btnCancel As Welmero.Components.tbButton
    Friend WithEvents btnSave As Welmero.Components.tbButton
    Friend WithEvents btn_close As Welmero.Components.tbButton
    Friend WithEvents txtAlbum As Welmero.Components.tbTextBox
    Friend WithEvents lblAlbum As System.Windows.Forms.Label
    Friend WithEvents txtGenre As Welmero.Components.tbTextBox
    Friend WithEvents txtArtist As Welmero.Components.tbTextBox
    Friend WithEvents lblGenre As System.Windows.Forms.Label
    Friend WithEvents txtTitle As Welmero.Components.tbTextBox
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents lblArtist As System.Windows.Forms.Label
    Friend WithEvents btnPrev As Welmero.Components.tbButton
    Friend WithEvents btnNext As Welmero.Components.tbButton
    Friend WithEvents txtYear As Welmero.Components.tbTextBox
    Friend WithEvents lblYear As System.Windows.Forms.Label
    Friend WithEvents bgwLoadAlbum As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnAlbumFromWeb As Welmero.Components.tbButton
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents pbAlbum As System.Windows.Forms.PictureBox
    Friend WithEvents btnSummary As Welmero.Components.tbRadioButton
    Friend WithEvents pnlContainer As Welmero.Components.tbPanel
    Friend WithEvents btnChange As Welmero.Components.tbButton

    Private mPrevHandler As MusicInfoPrevOrNextHandler
    Private mNextHandler As MusicInfoPrevOrNextHandler
    Private mApplication As Welmero.Components.IApplication
    Private mDataGridView As Welmero.Components.tbDataGridView
    Private mAlbumImage As System.Drawing.Image
    Private mTrack As SharePodLib.Parsers.iTunesDB.Track
    Private mIsChanged As Boolean
    Private mIPod As SharePodLib.IPod
    Private mIndex As Integer
    Private mNewAlbumImage As System.Drawing.Image
    Private mAlbumPath As String
    Private mAlbumChanged As Boolean
    Private mIsLoading As Boolean
End Class
End Namespace
