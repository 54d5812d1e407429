' Shows a song's tag fields and lyrics for editing, loads lyrics from a chosen file or from a file
' beside the song, and saves changes by raising MusicSave. It can also open the album art in a
' viewer and share a snapshot with text through a Weibo plugin. Lyrics reach txtLyric from files,
' and saving copies that box back into MusicInfo before the event fires. The lyric, save and album
' actions return early when MusicInfo is Nothing.
Imports Welmero.Components
Imports quameVik
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
Partial Public Class MusicBaseInfoForm
    Inherits Welmero.Components.tbBaseGuiForm

    Private mApp As Welmero.Components.IApplication
    Private MusicInfo As Welmero.CoreFoundation.MusicInfo
    Private mWbBox As PluginSinaWeiBo
    Private mSnapImg As System.Drawing.Image

    ''' <summary>
    ''' The plugin is fetched once and cached, but the content handler is set again on every call so
    ''' that the plugin asks this form for its text and image.
    ''' </summary>
    Private Sub SetWbProperty()
        If mWbBox Is Nothing Then
            mWbBox = CType(mApp.GetPlugin(GetType(PluginSinaWeiBo)), PluginSinaWeiBo)
        End If
        mWbBox.SetTextImgHander(New Welmero.Components.SinaWeiBoHandler(AddressOf GetWbTextImg))
        mWbBox.Show()
    End Sub
    ''' <summary>
    ''' This may be called from a non-UI thread, so it re-invokes itself on the UI thread before
    ''' using form state. Nothing is sent until mSnapImg is set, and any exception is shown in a
    ''' message box.
    ''' </summary>
    Private Sub GetWbTextImg()
        Dim imgPath As String
        Dim mtext As String
        If (Me.InvokeRequired) Then
            Me.Invoke(New TaskCallback(AddressOf GetWbTextImg))
        Else
            Try
                If mSnapImg IsNot Nothing Then
                    ' The temp name is a GUID in 32-hex-digit form with no extension, and the
                    ' image is written to it as JPEG.
                    imgPath = Folder.TempFolder & Guid.NewGuid.ToString("n")
                    mtext = String.Format(Language.GetString("MusicBaseInfoForm.WbTextFormat"), MusicInfo.Artist)
                    mSnapImg.Save(imgPath, System.Drawing.Imaging.ImageFormat.Jpeg)
                    mWbBox.SetWeiBoContent(mtext, _
                                          imgPath, _
                                          ScoreAction.ModifyInfoScore, _
                                          WebServicesSetting.SinaAppHomeUrl)
                End If
            Catch ex As Exception
                MessageBox.Show(Me, ex.Message)
            End Try
        End If
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Close()
    End Sub
    Private Sub btnReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Refills every field from MusicInfo, which discards edits that have not been saved.
        MusicBaseInfoForm_DoInfoSetBackground(MusicInfo)
    End Sub
    Private Sub SelectLyricFile(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim file As OpenFileDialog
        Dim reader As IO.StreamReader
        If Me.MusicInfo Is Nothing Then Return
        ' The loop body runs at most once, and Exit While acts as a break when the dialog is
        ' cancelled or the file is gone. The text is read in the system default encoding. It goes
        ' straight into both the box and MusicInfo.Lyrics, without waiting for a save.
        While (True)
            file = New OpenFileDialog
            file.Filter = String.Concat(Language.GetString("MusicBaseInfoForm.SelectLyricFile"), MiscStuff.Get_LyricsExt)
            file.CheckFileExists = True
            file.CheckPathExists = True
            file.Multiselect = False
            file.Title = Language.GetString("musicbaseinfo.selectlyric")
            If file.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit While
            If (Not IO.File.Exists(file.FileName)) Then Exit While
            reader = New IO.StreamReader(file.FileName, System.Text.Encoding.Default)
            Try
                Dim buf As String = reader.ReadToEnd()
                Me.txtLyric.Text = buf
                MusicInfo.Lyrics = buf
            Finally
                If (reader IsNot Nothing) Then reader.Dispose()
            End Try
            Exit While
        End While
        ' The loop body always runs, so file has been assigned by this point.
        If file IsNot Nothing Then file.Dispose()
        file = Nothing
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        MuiscInfoSaveAsync(True)
    End Sub
    Private Sub tbTextBox1_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Only backspace (character code 8) and digits get through; setting Handled suppresses
        ' every other key.
        If (Not (Asc(e.KeyChar) = 8)) Then
            If Not Char.IsDigit(e.KeyChar) Then
                e.Handled = True
            End If
        End If
    End Sub
    Private Sub TbTextBox3_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub btnImportLyric_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnImportFromLyric.Click
        GetLyricsFromFolder()
    End Sub
    Private Sub btnIntroduce_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        GetAlbumCate()
    End Sub
    ''' <summary>
    ''' Builds the song's path with the lyrics extension and returns True only if that file exists.
    ''' It fills the text box only, so MusicInfo.Lyrics changes on the next save.
    ''' </summary>
    Private Function GetLyricsFromFolder() As Boolean
        Dim result As Boolean = False
        If (Me.InvokeRequired) Then
            result = CBool(Me.Invoke(New TaskBoolCallback(AddressOf GetLyricsFromFolder)))
            Return result
        End If
        If Me.MusicInfo Is Nothing Then Return result
        Dim lyricFileName As String = IO.Path.ChangeExtension(mApi.IO.AddPathHead(MusicInfo.FilePath), MiscStuff.Get_LyricsExt)
        If lyricFileName.Length > 0 Then
            If IO.File.Exists(lyricFileName) Then
                Me.txtLyric.Text = LyricsAnalysis.GetLyrics(lyricFileName)
                result = True
            End If
        End If
        Return result
    End Function
    Private Sub MuiscInfoSaveAsync(ByVal showTips As Boolean)
        If Me.MusicInfo Is Nothing Then Return
        ' Other fields are not copied here; only the lyrics are synced before MusicSave handlers
        ' see MusicInfo.
        If (Me.MusicInfo.Lyrics <> Me.txtLyric.Text) Then Me.MusicInfo.Lyrics = Me.txtLyric.Text
        RaiseEvent MusicSave(Me, Me.MusicInfo, showTips)
    End Sub
    Private Sub MusicBaseInfoForm_DoInfoSetBackground(ByVal info As Welmero.CoreFoundation.MusicInfo)
        If info Is Nothing Then Return
        Me.txtTitle.Text = info.Title
        Me.txtAitist.Text = info.Artist
        Me.txtTrackNumber.Text = info.TrackNumber
        Me.txtGenre.Text = info.GetTagGenere
        Me.txtAlbum.Text = info.Album
        ' A year of 0 or an empty value gives an empty box, while 2005 shows as "2005".
        Me.txtYear.Text = CStr(IIf(CStr(info.Year) <> "" AndAlso CStr(info.Year) <> "0", info.Year, ""))
        Me.txtLyric.Text = info.Lyrics
        Me.txtLocation.Text = (info.FolderPath)
    End Sub
    Private Sub GetAlbumCate()
        Dim pv As Welmero.Components.tbImageViewForm
        If Me.MusicInfo Is Nothing Then Return
        Me.ActiveControl = Me.lblAlbum
        pv = New Welmero.Components.tbImageViewForm(Me.mApp)
        pv.ViewType = Welmero.Components.ViewType.[Default]
        pv.SetFullScreen(False)
        pv.SetTopMost(False)
        ' The viewer is given a clone, not the picture box's own image object.
        pv.SetImage(CType(Me.pbAlbum.Image.Clone(), System.Drawing.Image))
        pv.MainButtonType = MainButtonType.Close
        pv.HideButton = ToolBarButtonType.Download
        ' Gives a name such as "Artist - Title", with characters that Windows forbids in file
        ' names replaced.
        pv.SrcPictureName = Common.ReplaceWinIllegalName(String.Format("{0} - {1}", MusicInfo.Artist, MusicInfo.Title))
        ' Removing the handler before adding it keeps it attached only once.
        RemoveHandler pv.WeiboClick, AddressOf ImageViewForm_WeiboClick
        AddHandler pv.WeiboClick, AddressOf ImageViewForm_WeiboClick
        pv.Show()
    End Sub
End Class
End Namespace
