' Edits the tag fields of one track taken from a device's music grid, and steps through the
' neighbouring rows. The constructor stores the application, the grid and the device. InitControls
' reads the Track in the current row's Tag, starts the album background worker and fills the text
' boxes through InitTrackInfoControls. The Prev and Next handlers ask about unsaved edits, move
' _SelectedIndex, reselect the grid row, reload the fields and raise an event with the new index.
' _SelectedIndex, _Track and _Modified must change together on every step.
Imports System.IO
Imports Welmero.Components
Imports Welmero.Device
Imports SharePodLib
Imports SharePodLib.Parsers.iTunesDB

Namespace quameVik
Partial Public Class frmMusicEdit
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' Raised after a move to the next row, with the new grid index.
    ''' </summary>
    Public Event btnPrevClick As MusicInfoPrevOrNextHandler

    Public Event btnNextClick As MusicInfoPrevOrNextHandler

    Private m_Application As IApplication

    ''' <summary>
    ''' Each row of this grid carries a Track in its Tag, and the dialog moves the grid's current
    ''' row rather than keeping its own list.
    ''' </summary>
    Private _DgvMusic As tbDataGridView

    ''' <summary>
    ''' Holds whatever image the viewer's WeiboClick event passes, which may be Nothing.
    ''' </summary>
    Private _newAlbumPicture As System.Drawing.Image = Nothing

    Private _Track As Parsers.iTunesDB.Track

    ''' <summary>
    ''' When True, InitTrackInfoControls calls ApplyFullArtistTitle. Otherwise it shows the default
    ''' cover and clears pbAlbum.Tag.
    ''' </summary>
    Private _songJustNotification As Boolean = False

    Private _Device As SharePodLib.IPod = Nothing

    ''' <summary>
    ''' Index of the grid row being edited. The navigation handlers keep it between 0 and RowCount -
    ''' 1.
    ''' </summary>
    Private _SelectedIndex As Integer = 0

    ''' <summary>
    ''' Built once in InitControls and reused for every track that shows no artwork.
    ''' </summary>
    Private _MpDefault As System.Drawing.Image = Nothing

    Private _strLastMusicInfo As String = String.Empty

    Private _picNotFound As Boolean = False

    ''' <summary>
    ''' Reset to False whenever a track is loaded. AskSavePodTrack prompts only while it is True.
    ''' </summary>
    Private _Modified As Boolean = False

    Public Sub New(ByVal app As IApplication, ByVal dgvDetail As tbDataGridView, ByVal iPod As IPod)

        ' 该调用是 Windows 窗体设计器所必需的。
        InitializeComponent()

        ' 在 InitializeComponent() 调用之后添加任何初始化。
        Me.m_Application = app
        ' Language has to be set here, because every GetString call in this form goes through it.
        Me.Language = Me.m_Application.Language
        Me.Icon = My.Resources.quameVik
        Me._DgvMusic = dgvDetail
        Me._Device = iPod
        Me.FilletRadius = 6

        Me.BackColor = Color.FromArgb(233, 237, 243)
        Me.btn_close.tbBackgroundImage = My.Resources.btn_close
        Me.btnCancel.tbBackgroundImage = My.Resources.btn_4_white
        Me.btnSave.tbBackgroundImage = My.Resources.btn_4_blue
        Me.btn_close.tbBackgroundImageState = ImageState.NoActive
        Me.btnCancel.tbBackgroundImageState = ImageState.Pressed
        Me.btnSave.tbBackgroundImageState = ImageState.Pressed

        Me.btnCancel.tbSplit = TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(204316)
        Me.btnSave.tbSplit = TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(204342)
        Me.btnNext.tbTextColor = Color.White
        Me.btnPrev.tbTextColor = Color.Black
        Me.btnChange.Visible = True
        Me.btnAlbumFromWeb.Visible = False

        Me.Text = Me.Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(204368))
    End Sub

    Protected Overrides Sub InitControls()
        MyBase.InitControls()

        Me.ClientSize = New System.Drawing.Size(600, 410)
        Me.pbAlbum.SizeMode = PictureBoxSizeMode.Zoom

        ' Built here, after Language and Font are available, because the cover carries a localized
        ' caption.
        Me._MpDefault = Me.GetDefaultAlbumCover()

        ' The current row and the first selected row are taken as the same track. SelectedRows(0)
        ' needs at least one selected row.
        Me._SelectedIndex = Me._DgvMusic.CurrentRow.Index
        Me._Track = CType(Me._DgvMusic.SelectedRows(0).Tag, Parsers.iTunesDB.Track)
        Me.btnChange.Enabled = False

        ' RunWorkerAsync throws InvalidOperationException if the worker is already running, so the
        ' call is guarded by IsBusy.
        If Me.bgwLoadAlbum.IsBusy = False Then
            Me.bgwLoadAlbum.RunWorkerAsync()
        End If

        Me.InitTrackInfoControls()
    End Sub

    Protected Overrides Sub SetInterface()
        MyBase.SetInterface()

        Me.btnSummary.Text = Me.Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(204408))
        Me.btnChange.Text = Me.Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(204450))
        Me.btnAlbumFromWeb.Text = Me.Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(204518))
        Me.btnPrev.tbToolTip = Me.Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(204570))
        Me.btnNext.tbToolTip = Me.Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(204606))
        Me.btnSave.Text = Me.Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(204642))
        Me.btnCancel.Text = Me.Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(204682))

        Me.lblTitle.Text = Me.Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(204712))
        Me.lblArtist.Text = Me.Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(204748))
        Me.lblAlbum.Text = Me.Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(204788))
        Me.lblGenre.Text = Me.Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(204816))
        Me.lblYear.Text = Me.Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(204854))
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNext.Click
        ' The button stays disabled during the 0.2 second wait. InitTrackInfoControls enables it
        ' again according to the new index.
        Me.btnNext.Enabled = False
        Welmero.CoreFoundation.Utility.WaitSeconds(0.2)

        ' For example, at index 9 of 10 rows there is no further row to move to.
        If (Me._SelectedIndex >= Me._DgvMusic.RowCount - 1) Then
            Exit Sub
        End If

        ' The prompt must run before _Track is replaced, because it concerns the track still on
        ' screen.
        Me.AskSavePodTrack()
        Me._SelectedIndex += 1
        ' The grid row is moved first so that SelectedRows(0) yields the new track.
        Me._DgvMusic.SetCurrentRow(Me._SelectedIndex)
        Me._Track = CType(Me._DgvMusic.SelectedRows(0).Tag, Parsers.iTunesDB.Track)

        Me.InitTrackInfoControls()

        RaiseEvent btnNextClick(Me._SelectedIndex)
    End Sub

    Private Sub AskSavePodTrack()
        If (Me._Modified = True) Then
            ' Yes saves through SavePodTrack. No keeps the edits unsaved, and
            ' InitTrackInfoControls then overwrites the fields.
            If MessageBox.Show(Me, Me.Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(204890)), Me.Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(204952)), MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) = System.Windows.Forms.DialogResult.Yes Then
                Me.SavePodTrack()
            End If
        End If
    End Sub

    Private Sub btnPrev_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPrev.Click
        Me.btnPrev.Enabled = False
        Welmero.CoreFoundation.Utility.WaitSeconds(0.2)
        ' At index 0 the click does nothing beyond disabling the button for the wait.
        If (Me._SelectedIndex > 0) Then
            Me.AskSavePodTrack()
            Me._SelectedIndex -= 1

            Me._DgvMusic.SetCurrentRow(Me._SelectedIndex)
            Me._Track = CType(Me._DgvMusic.SelectedRows(0).Tag, Parsers.iTunesDB.Track)
            Me.InitTrackInfoControls()

            RaiseEvent btnPrevClick(Me._SelectedIndex)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        ' Saves without checking _Modified, then closes the form.
        Me.SavePodTrack()
        Me.Close()
    End Sub

    Private Sub pbAlbum_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim frm As tbImageViewForm
        ' The viewer opens only when the track has artwork and pbAlbum.Tag is set. Otherwise the
        ' web-album handler runs.
        If Me._Track.HasArtwork AndAlso Not Me.pbAlbum.Tag Is Nothing Then
            frm = New tbImageViewForm
            frm.ViewType = ViewType.Standard
            frm.ShowPath = False
            frm.ShowInTaskbar = False
            ' The viewer gets a clone, so its image is separate from the one in pbAlbum.
            frm.SrcPicture = CType(Me.pbAlbum.Image.Clone(), System.Drawing.Image)
            frm.MainButtonType = MainButtonType.Text
            frm.HideButton = CType(1043, ToolBarButtonType)
            ' The file name is formatted from the artist and title boxes, then passed through
            ' ReplaceWinIllegalName.
            frm.FileName = Welmero.CoreFoundation.Common.ReplaceWinIllegalName(String.Format(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(204978), Me.txtArtist.Text, Me.txtTitle.Text))
            RemoveHandler frm.WeiboClick, AddressOf Me.frmImageView_WeiboClick
            AddHandler frm.WeiboClick, AddressOf Me.frmImageView_WeiboClick
            frm.Show()
        Else
            Me.btnAlbumFromWeb_Click(Me.btnAlbumFromWeb, EventArgs.Empty)
        End If
    End Sub

    Private Sub frmImageView_WeiboClick(ByVal sender As Object, ByVal e As ImageEventArgs)
        Me._newAlbumPicture = e.Image
        If Me._newAlbumPicture Is Nothing Then Return
    End Sub

    Private Function GetDefaultAlbumCover() As System.Drawing.Image
        Dim img As System.Drawing.Image = My.Resources.media_default_album
        ' The resource is redrawn onto a new bitmap of the same size, so the caption is painted on
        ' a copy and not on the shared resource image.
        Dim bmp As New Drawing.Bitmap(img.Width, img.Height)
        Dim g As Graphics = Graphics.FromImage(bmp)
        g.InterpolationMode = System.Drawing.Drawing2D.InterpolationMode.HighQualityBilinear
        g.DrawImage(img, New Rectangle(0, 0, bmp.Width, bmp.Height), New Rectangle(0, 0, img.Width, img.Height), GraphicsUnit.Pixel)

        ' The caption is centred both horizontally and vertically across the whole bitmap.
        TextRenderer.DrawText(g, CType(Me.Language.GetString(TCSIdpa7l7RN8eeytp0.S3DGeuaFeT8Uj9SIX8N.kIQaBPVHk(204996)), String), Me.Font, New Rectangle(0, 0, bmp.Width, bmp.Height), Me.ForeColor, Color.Transparent, TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)

        g.Dispose()
        Return bmp
    End Function

    Private Sub InitTrackInfoControls()
        Me.txtTitle.Text = Me._Track.Title
        Me.txtArtist.Text = Me._Track.Artist
        Me.txtAlbum.Text = Me._Track.Album
        Me.txtGenre.Text = Me._Track.Genre
        ' A Year of 0 or less shows an empty box instead of "0".
        Me.txtYear.Text = CStr(IIf(Me._Track.Year > 0, Me._Track.Year, ""))

        Me._strLastMusicInfo = String.Empty

        If (Me._songJustNotification = True) Then
            Me.ApplyFullArtistTitle()
        Else
            Me.pbAlbum.Image = Me._MpDefault
            Me.pbAlbum.Tag = Nothing
        End If

        ' For example, index 0 disables Prev and index RowCount - 1 disables Next. With a single
        ' row, both are disabled.
        Me.btnPrev.Enabled = If(Me._SelectedIndex = 0, False, True)
        Me.btnNext.Enabled = If(Me._SelectedIndex = Me._DgvMusic.RowCount - 1, False, True)

        ' The device is cast to iPhoneDevice. From VersionNumber 500 up, album, artist and genre
        ' become read-only, while title and year stay editable. Nothing here sets ReadOnly back to
        ' False.
        If (CType(Me._Device.Device, iPhoneDevice).VersionNumber >= 500) Then
            Me.txtAlbum.ReadOnly = True
            Me.txtArtist.ReadOnly = True
            Me.txtGenre.ReadOnly = True
        End If

        ' Cleared after all fields are filled, so a freshly loaded track counts as unmodified.
        Me._Modified = False
    End Sub

    ''' <summary>
    ''' Fills FilePathOnPC only when it is empty, using the temp folder, the title after
    ''' ReplaceWinIllegalName, and the extension of FilePath. For example, title "Song" with a
    ''' FilePath ending ".m4a" gives TempFolder &amp; "Song.m4a".
    ''' </summary>
    Private Sub SetTrackFilePathOnPC(ByVal track As Parsers.iTunesDB.Track)
        If track.FilePathOnPC.Length = 0 Then
            track.FilePathOnPC = Welmero.CoreFoundation.Folder.TempFolder & Welmero.CoreFoundation.Common.ReplaceWinIllegalName(track.Title) & Path.GetExtension(track.FilePath)
        End If
    End Sub

End Class
End Namespace
