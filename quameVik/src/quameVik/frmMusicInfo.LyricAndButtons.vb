' Event handlers and helpers for the music info form's lyric, tag and album-cover controls. Tag
' fields, the cover and the lyric are copied between the form and the current Mp3Info held in
' m_MusicInfo. The shared Modify flag records unsaved edits: text changes and cover selection set
' it, and OK, Previous and Next read it before SaveMp3Tag runs. Previous and Next first offer to
' save, then raise an event with RowIndex so the owner can load another row.
Imports System.IO
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace quameVik
Partial Public Class frmMusicInfo
    Inherits Welmero.Components.tbBaseGuiForm

    ''' <summary>
    ''' Last image received from the image viewer's WeiboClick event.
    ''' </summary>
    Private weiboImage As Image
    ''' <summary>
    ''' Set by field edits and cover replacement, and checked by FormMp3Info_ok2 and CheckModifySave
    ''' to decide whether SaveMp3Tag runs.
    ''' </summary>
    Private Modify As Boolean

    ''' <summary>
    ''' Shows only the panel child whose Tag equals the sender's name minus its first three
    ''' characters, so a sender named btnLyric reveals the control tagged "Lyric" and hides the
    ''' rest.
    ''' </summary>
    Private Sub ChangeLyric(ByVal c As Object, ByVal e As EventArgs)
        For Each i As Control In Me.pnlContainer.Controls
            i.Visible = (CStr(i.Tag) = c.Name.ToString().Substring(3))
        Next

        If btnLyric.Checked Then
            txtLyric.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Picks an image file, shows a thumbnail in pbAlbum and keeps the full image in pbAlbum.Tag,
    ''' which ShowImageView later displays.
    ''' </summary>
    Private Sub Button1_Click(ByVal c As Object, ByVal e As EventArgs)
        If m_MusicInfo Is Nothing Then Exit Sub
        Dim o As New OpenFileDialog
        Dim img As Image

        With o
            .Title = Language.GetString("") & "MP3"
            .CheckFileExists = True
            .CheckPathExists = True
            .Multiselect = False
            .Filter = Language.GetString("")

            If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                img = Utility.GetImageFormFile(o.FileName)
                pbAlbum.Image = Utility.GetThumbnail(img, pbAlbum.Size, False, True, False, Color.Transparent)
                pbAlbum.Tag = img

                ' The new image replaces picture 0 only when the tag already has an AlbumImage
                ' with a Pictures collection; otherwise only the preview changes.
                If CType(m_MusicInfo, Mp3Info).AlbumImage IsNot Nothing Then
                    If CType(m_MusicInfo, Mp3Info).AlbumImage.Pictures IsNot Nothing Then
                        ChangeImages(CType(m_MusicInfo, Mp3Info).AlbumImage, CType(pbAlbum.Tag, Image), 0)
                    End If
                End If

                ' The current text boxes are also written into the Mp3Info so the later SaveMp3Tag
                ' call sees them.
                CType(m_MusicInfo, Mp3Info).Artist = txtAitist.Text
                CType(m_MusicInfo, Mp3Info).TrackNumber = txtTrackNumber.Text
                CType(m_MusicInfo, Mp3Info).Genre = txtGenre.Text
                CType(m_MusicInfo, Mp3Info).Album = txtAlbum.Text
                CType(m_MusicInfo, Mp3Info).Year = txtYear.Text
                Modify = True
            End If
        End With
    End Sub

    Private Sub btnSearchLyric_Click(ByVal c As Object, ByVal e As EventArgs)
        If m_MusicInfo Is Nothing Then Exit Sub
        RaiseEvent SearchLyric(Nothing, EventArgs.Empty)
    End Sub

    Private Sub btnViewImage_Click(ByVal c As Object, ByVal e As EventArgs)
        ShowImageView()
    End Sub

    Private Sub FormMp3Info_WeiboClick(ByVal c As Object, ByVal e As ImageEventArgs)
        weiboImage = e.Image
        If weiboImage Is Nothing Then Return
    End Sub

    ''' <summary>
    ''' Tags are written only when something set Modify; the form closes either way.
    ''' </summary>
    Private Sub FormMp3Info_ok2(ByVal c As Object, ByVal e As EventArgs) Handles btnOk.Click
        If Modify Then SaveMp3Tag()
        Me.Close()
    End Sub

    ''' <summary>
    ''' 取消按钮
    ''' </summary>
    ''' <param name="c"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub Button2_Click(ByVal c As Object, ByVal e As EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub mySetInfo_LackOf(ByVal c As Object, ByVal e As EventArgs)
        SaveLyric(True)
    End Sub

    ''' <summary>
    ''' Blocks every key except digits and character code 8, so the track number stays numeric.
    ''' </summary>
    Private Sub TextBox5_KeyPress(ByVal c As Object, ByVal e As KeyPressEventArgs) Handles txtTrackNumber.KeyPress
        If Char.IsDigit(e.KeyChar) = False AndAlso Asc(e.KeyChar) <> 8 Then e.Handled = True
    End Sub

    Private Sub Button3_Click(ByVal c As Object, ByVal e As EventArgs)
        GetLyrics()
    End Sub

    ''' <summary>
    ''' 点击显示大图时
    ''' </summary>
    ''' <param name="c"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub PictureExpandClick(ByVal c As Object, ByVal e As EventArgs) Handles pbAlbum.Click
        ShowImageView()
    End Sub

#Region "设置Mp3信息"

    ''' <summary>
    ''' Assigning these boxes in code also raises this handler, so ShowMusicInfoPanel sets Modify
    ''' whenever it changes one of their values.
    ''' </summary>
    Private Sub txtTextChanged(ByVal c As Object, ByVal e As EventArgs) Handles txtAlbum.TextChanged, txtAitist.TextChanged, txtTitle.TextChanged, txtYear.TextChanged
        Modify = True
    End Sub

#End Region

    ''' <summary>
    ''' 点上一步时
    ''' </summary>
    ''' <param name="c"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnClickPrev(ByVal c As Object, ByVal e As EventArgs)
        ' Offering to save comes before the event, so edits reach the current row before the owner
        ' switches to another.
        CheckModifySave()
        RaiseEvent PrevInfo(RowIndex)
    End Sub

    ''' <summary>
    ''' 点下一步时
    ''' </summary>
    ''' <param name="c"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub BtnClickNext(ByVal c As Object, ByVal e As EventArgs)
        CheckModifySave()
        RaiseEvent NextInfo(RowIndex)
    End Sub

    ''' <summary>
    ''' 拖动放入
    ''' </summary>
    ''' <param name="c"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DragImageDrop(ByVal c As Object, ByVal e As DragEventArgs) Handles pbAlbum.DragDrop
        Dim files As String()
        Dim imageArray As Image
        ' GetData returns an Array for a file drop; any other payload refuses the drop.
        Dim p As Object = e.Data.GetData(DataFormats.FileDrop)

        If (TypeOf p Is Array) Then
            files = e.Data.GetData(DataFormats.FileDrop)

            Try
                ' Only the first file that IsSupportMp3Album accepts is used, and the Return skips
                ' the rest.
                For Each f As String In files
                    If IsSupportMp3Album(f) Then
                        imageArray = Utility.GetImageFormFile(f)
                        pbAlbum.Image = Utility.GetThumbnail(imageArray, pbAlbum.Size, False, True, False, Color.Transparent)

                        If CType(m_MusicInfo, Mp3Info).AlbumImage IsNot Nothing Then
                            If CType(m_MusicInfo, Mp3Info).AlbumImage.Pictures IsNot Nothing Then
                                ' A clone is passed so the tag's picture is a separate object from
                                ' the Image just loaded.
                                ChangeImages(CType(m_MusicInfo, Mp3Info).AlbumImage, imageArray.Clone(), 0)
                            End If
                        End If
                        Return
                    End If
                Next
            Catch ex As Exception
                ' A failed load or thumbnail step shows the error message and leaves the existing
                ' cover as it was.
                MsgErrorOut()
                Exit Sub
            End Try
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' 拖动值窗口显示状态
    ''' </summary>
    ''' <param name="c"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub DargOverEolEnter(ByVal c As Object, ByVal e As DragEventArgs)
        ' The drop is allowed as a copy when either of the two checked data formats is present,
        ' and otherwise the effect stays unchanged.
        If e.Data.GetDataPresent("") OrElse e.Data.GetDataPresent("") Then e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' 获取文本
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Function GetLyrics() As Boolean
        Dim F As String

        ' On a worker thread the call is re-run on the UI thread through Invoke, and its Boolean
        ' result is passed back.
        If InvokeRequired Then
            Return Invoke(New GetLyricsHandler(AddressOf GetLyrics))
        End If

        If m_MusicInfo Is Nothing Then Exit Function

        F = LrcHandler.GetLyricPath(m_MusicInfo)

        ' Returns False when there is no music info, the lyric path is empty or no file exists
        ' there, and the lyric box stays as it was.
        If F.Length <= 0 OrElse File.Exists(F) = False Then Exit Function

        txtLyric.Text = LrcReadPath(F)
        GetLyrics = True
    End Function

    ''' <summary>
    ''' 保存
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SaveLyric(ByVal info As Boolean)
        If m_MusicInfo Is Nothing Then Return

        ' Copies the lyric box into the music info only when it differs, but MusicSave is raised
        ' in every case once m_MusicInfo is set.
        If m_MusicInfo.Lyrics <> txtLyric.Text Then
            m_MusicInfo.Lyrics = txtLyric.Text
        End If

        RaiseEvent MusicSave(Me, m_MusicInfo, info, False)
    End Sub

    ''' <summary>
    ''' Fills the edit boxes from the given info; a null argument leaves them as they were.
    ''' </summary>
    Private Sub ShowMusicInfoPanel(ByVal info As MusicInfo)
        If info Is Nothing Then Exit Sub

        txtTitle.Text = CType(info, Mp3Info).Title
        txtAitist.Text = CType(info, Mp3Info).Artist
        txtTrackNumber.Text = CType(info, Mp3Info).TrackNumber
        txtGenre.Text = CType(info, Mp3Info).Genre
        txtAlbum.Text = CType(info, Mp3Info).Album
        txtYear.Text = IIf(CType(info, Mp3Info).Year <> "", CType(info, Mp3Info).Year, "")
        txtLyric.Text = info.Lyrics
    End Sub

    Private Sub ShowImageView()
        If m_MusicInfo Is Nothing Then Return

        Dim viewForm As New Welmero.Components.tbImageViewForm

        viewForm.ViewType = Welmero.Components.ViewType.ImageView
        viewForm.SaveButtonState = False

        viewForm.ShowListView = False
        ' The viewer gets the full image stored in pbAlbum.Tag, not the thumbnail shown in
        ' pbAlbum.
        viewForm.SrcPicture = CType(pbAlbum.Tag, Image)

        viewForm.MainButtonType = Welmero.Components.MainButtonType.Hide
        viewForm.ToolBarButtonType = Welmero.Components.ToolBarButtonType.ViewButtonInvariable Or Welmero.Components.ToolBarButtonType.SettingCancel Or Welmero.Components.ToolBarButtonType.WeiboClick
        ' The file name offered for the image is a fixed prefix plus artist and title, with
        ' characters that are illegal in Windows names replaced.
        viewForm.SrcPictureName = Common.ReplaceWinIllegalName("封面" & CType(m_MusicInfo, Mp3Info).Artist & CType(m_MusicInfo, Mp3Info).Title)
        RemoveHandler viewForm.WeiboClick, AddressOf FormMp3Info_WeiboClick

        AddHandler viewForm.WeiboClick, AddressOf FormMp3Info_WeiboClick
        ' Modal, so WeiboClick can set weiboImage only while the viewer is open.
        viewForm.ShowDialog()
    End Sub

    Private Sub CheckModifySave()
        If Modify = False Then Return

        ' The tag is saved only when the user answers Yes; any other answer keeps the pending
        ' edits unsaved.
        If tbMessageBox.Show(Me, Language.GetString(908), Language.GetString(906), MessageBoxButtons.YesNo, MessageBoxIcon.None, MessageBoxDefaultButton.Button1) <> Windows.Forms.DialogResult.Yes Then
            Return
        End If

        SaveMp3Tag()
    End Sub

End Class
End Namespace
