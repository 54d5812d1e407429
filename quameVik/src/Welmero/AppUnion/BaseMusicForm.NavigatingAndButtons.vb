' Turns navigations in the embedded music browser into form actions, and applies album images to
' tracks. wbMusic_Navigating checks the target URL against a chain of WebUrl markers, runs the
' first matching action, and usually cancels the navigation so the page stays where it is. An
' album image goes from UseImageFromFile into UseImage2AlbumImage, which inserts it as the first
' picture and saves through SaveMp3Info. It can then go through CheckAlbumArtist, which offers to
' copy the same image onto other tracks with the same album and artist; those nested calls pass
' checkAlbum False so the prompt is not asked again. The selection buttons work only on visible
' rows of dgvMain that are not the new row.
Imports System.IO
Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace Welmero.AppUnion
    Partial Public Class BaseMusicForm
        Inherits tbBaseGuiForm

        ''' <summary>
        ''' The markers are tested as substrings in ElseIf order, so a URL that contains several
        ''' markers runs only the first listed action.
        ''' </summary>
        Private Sub wbMusic_Navigating(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatingEventArgs)
            Dim url As String
            url = e.Url.ToString()
            ' This only ever sets Cancel to True and nothing below resets it, so the matching
            ' action below still runs while navigation is suppressed.
            If mCancelNavigation Then
                e.Cancel = True
            End If

            If url.IndexOf(WebUrl.ParaMainReplaceAlbum) >= 0 Then
                Me.ReplaceAlbum()
                e.Cancel = True
            ElseIf url.IndexOf(WebUrl.ParaMainUploadAlbumImage) >= 0 Then
                Me.UploadAlbumImage()
                e.Cancel = True
            ElseIf url.IndexOf(WebUrl.ParaMainUploadMusicToDevice) >= 0 Then
                Me.UploadMusicToDevice()
                e.Cancel = True
            ElseIf url.IndexOf(WebUrl.ParaMainRefreshRegion) >= 0 Then
                Me.RefreshRegion(url)
                e.Cancel = True
            ElseIf url.IndexOf(WebUrl.ParaMainDownloadMusic) >= 0 Then
                Me.DownloadMusicInMainBrowser(url)
                e.Cancel = True
            ElseIf url.IndexOf(WebUrl.ParaMainAlbinfoAddPicture) >= 0 Then
                ' This branch and the UsePicture branch leave e.Cancel unchanged, so navigation
                ' goes ahead unless mCancelNavigation or the prefix check at the end cancels it.
                Me.AlbinfoAddPicture(url)
            ElseIf url.IndexOf(WebUrl.ParaMainImportIntoLocal) >= 0 Then
                Me.ImportIntoLocal()
                e.Cancel = True
            ElseIf url.IndexOf(WebUrl.ParaMainUserConfirm) >= 0 Then
                Me.UserConfirm(url)
                e.Cancel = True
            ElseIf url.IndexOf(WebUrl.ParaMainUserAddInfo) >= 0 Then
                ' The parameter comes from wbMusic's current Url, not from the navigation target.
                ' An empty result or no current track skips the call, but navigation is still
                ' cancelled.
                Dim info As String = Me.GetUrlParameter("", Me.wbMusic.Url.ToString())
                If info.Length > 0 AndAlso mCurrentMusic IsNot Nothing Then
                    Me.UserAddInfo(info, mCurrentMusic)
                End If
                e.Cancel = True
            ElseIf url.IndexOf(WebUrl.ParaMainUsePicture) >= 0 Then
                Me.UsePicture(url)
            ElseIf url.IndexOf(WebUrl.ParaMainDownloadAlbumImage) >= 0 Then
                Me.DownloadAlbumImageInBrowser(url)
                e.Cancel = True
            ElseIf url.IndexOf(WebUrl.ZoomoutImageUrl) >= 0 Then
                ' This receives the decoded e.Url rather than the raw string used for matching.
                Me.zoomImageBrowserUrl(Me.DecodeUrl(e.Url))
                e.Cancel = True
            ElseIf url.IndexOf(WebUrl.ZoomoutImageBackUrl) >= 0 Then
                Me.ZoomoutImageBack()
                e.Cancel = True
            ElseIf url.IndexOf(WebUrl.ParaMainAddTempAlbum) >= 0 Then
                Me.AddTempAlbum()
                e.Cancel = True
            ElseIf url.IndexOf(WebUrl.ParaMainAddTempArtist) >= 0 Then
                Me.AddTempArtist()
                e.Cancel = True
            ElseIf url.IndexOf(WebUrl.ParaMainOpenAttachment) >= 0 Then
                ' The marker text is replaced with WebUrl.folder_detail before the result is
                ' handed to OpenExplorer.
                Common.OpenExplorer(url.Replace(WebUrl.ParaMainOpenAttachment, WebUrl.folder_detail))
                e.Cancel = True
            End If

            ' This is a catch-all: any URL with this prefix is cancelled, even when no marker
            ' above matched.
            If url.StartsWith(WebUrl.ParaMainWelmero) Then
                e.Cancel = True
            End If
        End Sub

        Private Sub UseImageFromFile(ByVal imagePath As String, ByVal showMessage As Boolean)
            Dim image As Image = Nothing
            image = Common.ImageFromFile(imagePath)
            Me.UseImage2AlbumImage(image, showMessage, mCurrentMusic, True)
            ' The image is disposed only after UseImage2AlbumImage returns, so the
            ' CheckAlbumArtist loop it may start can still use it.
            image.Dispose()
        End Sub

        Private Sub UseImage2AlbumImage(ByVal image As Image, ByVal showMessage As Boolean, ByVal mp3 As MusicInfo, ByVal checkAlbum As Boolean)

            If mp3 Is Nothing Then
                Return
            End If
            If image Is Nothing Then
                Return
            End If

            ' This stays empty unless the track already has at least one picture, so ImageToWrite
            ' is skipped for tracks without art.
            Dim imageUrl As String = ""
            Dim pictures As KeyValuePair(Of String, System.Drawing.Image)

            If Not mp3.AlbumImage Is Nothing Then
                If Not mp3.AlbumImage.Pictures Is Nothing Then
                    If mp3.AlbumImage.Pictures.Count > 0 Then
                        pictures = mp3.AlbumImage.Pictures(0)
                        imageUrl = pictures.Key
                    End If
                End If
            End If

            If imageUrl.Length > 0 Then
                ' The existing first picture is passed by its key before the new picture takes
                ' index 0.
                Common.ImageToWrite(mp3.AlbumImage, imageUrl)
            End If

            ' Inserting at index 0 makes the new image the one the Pictures(0) lookup above finds
            ' next time.
            mp3.AlbumImage.AddPicture(image, 0)
            Me.SaveMp3Info(mp3, showMessage, True)

            ' Nested calls from CheckAlbumArtist pass False here, which keeps the batch from
            ' asking the user again for each track.
            If Not checkAlbum Then
                Return
            End If
            If mp3.Album.Length > 0 OrElse mp3.Artist.Length > 0 Then
                Me.CheckAlbumArtist(image, mp3)
            End If
        End Sub

        Private Sub CheckAlbumArtist(ByVal image As Image, ByVal music As MusicInfo)
            Dim musicList As List(Of MusicInfo) = Nothing
            ' The query keeps only normal tracks whose files exist and that match this track's
            ' album and artist; the other filters get empty or neutral values.
            musicList = mMusicBll.GetAll_MusicInfo(MusicState.Normal, FileState.Exist, "", New List(Of String)(), "", 0, PlaylistState.All, DateTime.MinValue, music.Album, music.Artist)
            If musicList Is Nothing Then
                Return
            End If
            ' A single match can only be the track itself, so the batch needs at least two matches
            ' and a Yes answer. The default button is No.
            If musicList.Count <= 1 OrElse MessageBox.Show(Language.GetString(""), Language.GetString(""), MessageBoxButtons.YesNo, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button2) <> DialogResult.Yes Then
                Return
            End If

            pnlLoading.Visible = True
            Try
                For index As Integer = 0 To musicList.Count - 1
                    ' Paths are compared after lower-casing and trimming, so the source track is
                    ' skipped even if its path differs only in case or spacing.
                    If musicList(index).FilePath.ToLower().Trim() = music.FilePath.ToLower().Trim() OrElse Not File.Exists(musicList(index).FilePath) Then
                        Continue For
                    End If

                    ' The counter counts skipped entries too. For example, the third of ten
                    ' matches shows 3 and 10 even if the first was skipped.
                    lblLoading.Text = String.Format(Language.GetString(""), index + 1, musicList.Count)
                    ' DoEvents lets the label and loading panel repaint while the loop blocks the
                    ' UI thread.
                    Application.DoEvents()
                    Try
                        ' A failure on one track is shown in the tip form and the loop moves on to
                        ' the next track.
                        musicList(index).Load()
                        Me.UseImage2AlbumImage(image, False, musicList(index), False)
                    Catch ex As Exception
                        mTipForm.ShowForm(ex.Message)
                    End Try
                    Application.DoEvents()
                Next
            Catch ex As Exception

            End Try
            ' The panel is hidden here even when the outer Try swallowed an exception.
            pnlLoading.Visible = False
        End Sub

        Private Sub SaveMp3Info(ByVal music As MusicInfo, ByVal showMessage As Boolean, ByVal updateItem As Boolean)
            Dim saved As Boolean
            ' This result decides both whether the database row and events are updated and which
            ' message is shown.
            saved = music.Save()
            If saved Then
                music.TagChanged = True
                mMusicBll.Update_MusicInfo(music)
                If updateItem Then
                    Me.UpdateMusicItem(music)
                End If
                ' Listeners get MusicMod only after a successful save.
                RaiseEvent MusicMod(Me, music)
            End If

            ' When showMessage is True, feedback appears on both success and failure.
            If showMessage Then
                If saved Then
                    mTipForm.ShowForm(String.Format(Language.GetString(""), music.Title))
                Else
                    mTipForm.ShowForm(String.Format(Language.GetString(""), music.Title))
                End If
            End If
        End Sub

        Private Sub oldAddAlbumArtistImage_Click(ByVal sender As Object, ByVal e As EventArgs)

            Me.AddAlbumArtist()

        End Sub

        Private Sub DoSelectMusicNode(ByVal sender As Object, ByVal e As EventArgs)
            Me.SelectMusicNode()
        End Sub

        Private Sub SelectMusicNode()
            Dim node As tbTreeNode = Nothing

            ' A missing key makes the lookup return Nothing, which the check below handles.
            node = CType(mApplication.MainTreeView.Nodes(""), tbTreeNode)
            If node Is Nothing Then
                Return
            End If
            mApplication.MainTreeView.SelectedNode = node
        End Sub

        Private Sub mnuDelAlbum_Click(ByVal sender As Object, ByVal e As EventArgs)
            Me.DeleteAlbum()
        End Sub

        Private Sub DoDelete(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
            Me.OnDelete()
        End Sub

        ''' <summary>
        ''' Hidden rows and the new row are explicitly deselected, so only visible real rows stay
        ''' selected.
        ''' </summary>
        Private Sub DoAllSelect(ByVal sender As Object, ByVal e As EventArgs)
            If Me.dgvMain Is Nothing Then
                Return
            End If
            For Each item As tbDataGridViewRow In Me.dgvMain.Rows
                If Not item.Visible OrElse item.IsNewRow Then
                    item.Selected = False
                    Continue For
                End If

                item.Selected = True
            Next
        End Sub

        ''' <summary>
        ''' Hidden rows keep their state. For example, with three visible rows and only the first
        ''' selected, a click leaves the second and third selected.
        ''' </summary>
        Private Sub DoSelectReverse(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelectRev.Click
            If Me.dgvMain Is Nothing Then
                Return
            End If
            For Each item As tbDataGridViewRow In Me.dgvMain.Rows
                If Not item.Visible OrElse item.IsNewRow Then
                    Continue For
                End If
                item.Selected = (Not item.Selected)
            Next
        End Sub

    End Class
End Namespace
