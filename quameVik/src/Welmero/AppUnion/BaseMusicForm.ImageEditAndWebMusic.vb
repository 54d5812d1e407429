' Handles image edits and web-page actions for the music form. A finished image edit is saved as a
' temporary JPEG and previewed in the embedded browser page. It is then uploaded on a background
' thread while the music grid is disabled. Other page actions arrive as parameter strings read
' through GetUrlParam and drive web playback, album cover downloads, image uploads from a path,
' and saving match results. PlayWebMusic needs playerPlugin set, and SaveWebMatchResult needs
' matchResultDB set, because neither checks for Nothing.
Imports System.IO
Imports Welmero.Components
Imports System.Threading
Imports Welmero.CoreFoundation

Namespace Welmero.AppUnion
    Partial Public Class BaseMusicForm
        Inherits Welmero.Components.tbBaseGuiForm

        ''' <summary>
        ''' Callback that receives the resolved listening URL and the built MusicInfo; PlayWebMusic
        ''' skips it when it is Nothing.
        ''' </summary>
        Private playHandler As WebMusicPlayHandler
        ''' <summary>
        ''' PlayWebMusic casts this to IWMPPlayer, so the object must implement that interface or
        ''' the cast throws.
        ''' </summary>
        Private playerPlugin As Welmero.Components.IPluginPlayer
        ''' <summary>
        ''' Holds web match records looked up and re-inserted by MusicID in SaveWebMatchResult.
        ''' </summary>
        Private matchResultDB As MusicDB

        ''' <summary>
        ''' Attached by EditAlbumImage; every exception, including one from saving or page
        ''' scripting, is shown as a warning rather than thrown.
        ''' </summary>
        Private Sub AlbumImageEdit_Completed(ByVal sender As Object, ByVal e As ImageEditEventArgs)
            Try
                If Me.IsImageEditOK(e) Then
                    If e.ImageEdit Is Nothing Then
                        Return
                    End If
                    ' A new GUID per edit gives each edit its own temp file, so a second edit
                    ' never overwrites the first while it may still be uploading.
                    Dim fileName As String = System.IO.Path.Combine(Folder.TempFolder, System.Guid.NewGuid.ToString & ".jpg")
                    e.ImageEdit.Save(fileName, System.Drawing.Imaging.ImageFormat.Jpeg)
                    '   update the web page
                    Me.wbMusic.Document.InvokeScript("clear_albumimage")
                    Me.wbMusic.Document.GetElementById("tb_CAIEPossible").SetAttribute("src", fileName)
                    '   upload new file 2 web
                    musicGrid.Enabled = False
                    Dim t As New Thread(AddressOf Me.UploadImageInBackground)
                    t.IsBackground = True
                    ' The thread argument is a two-item String array, upload URL first and file
                    ' path second; UploadImageInBackground reads it in that order. IsBackground
                    ' keeps the thread from holding the process open on exit.
                    t.Start(New String() {WebUrl.UploadTempAlbumImageUrl, CType(fileName, String)})
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End Sub

        ''' <summary>
        ''' Same flow as the album handler; only the clearing script and the upload URL differ.
        ''' </summary>
        Private Sub ArtistImageEdit_Completed(ByVal sender As Object, ByVal e As ImageEditEventArgs)
            Try
                If Me.IsImageEditOK(e) Then
                    If e.ImageEdit Is Nothing Then
                        Return
                    End If
                    Dim fileName As String = System.IO.Path.Combine(Folder.TempFolder, System.Guid.NewGuid.ToString & ".jpg")
                    e.ImageEdit.Save(fileName, System.Drawing.Imaging.ImageFormat.Jpeg)
                    Me.wbMusic.Document.InvokeScript("clear_artistimage")
                    Me.wbMusic.Document.GetElementById("tb_CAIEPossible").SetAttribute("src", fileName)
                    '   upload new file 2 web
                    musicGrid.Enabled = False
                    Dim t As New Thread(AddressOf Me.UploadImageInBackground)
                    t.IsBackground = True
                    t.Start(New String() {WebUrl.UploadTempArtistImageUrl, CType(fileName, String)})
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End Try
        End Sub

        ''' <summary>
        ''' Login may be cancelled or fail, so IsLogin is checked again after Login and the editor
        ''' opens only for a logged-in user. Any exception here is swallowed.
        ''' </summary>
        Private Sub LoginAndEditImage()
            Try
                Dim mlogin As Welmero.Components.IPluginLogin = mApplication.GetService(GetType(Welmero.Components.IPluginLogin))
                If mlogin.IsLogin = False Then
                    mlogin.Login()
                End If
                If mlogin.IsLogin = False Then
                    Exit Sub
                End If
                Dim f As New ImageEditForm(mApplication)
                ' Removing before adding keeps the handler attached once; on a freshly created
                ' form the removal does nothing.
                RemoveHandler f.EditCompleted, AddressOf Me.OnArtistImageEdited
                AddHandler f.EditCompleted, AddressOf Me.OnArtistImageEdited
                Utility.AddForm2Panel(f, Me)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Same as LoginAndEditImage but wired to the album handler and without a Try, so
        ''' exceptions reach the caller.
        ''' </summary>
        Private Sub LoginAndEditCover()
            Dim mlogin As Welmero.Components.IPluginLogin = mApplication.GetService(GetType(Welmero.Components.IPluginLogin))
            If mlogin.IsLogin = False Then
                mlogin.Login()
            End If
            If mlogin.IsLogin = False Then
                Exit Sub
            End If
            Dim f As New ImageEditForm(mApplication)
            RemoveHandler f.EditCompleted, AddressOf Me.OnAlbumImageEdited
            AddHandler f.EditCompleted, AddressOf Me.OnAlbumImageEdited
            Utility.AddForm2Panel(f, Me)
        End Sub

        ''' <summary>
        ''' Opens the editor without any login check.
        ''' </summary>
        Private Sub EditAlbumImage()
            Try
                Dim f As New ImageEditForm(mApplication)
                RemoveHandler f.EditCompleted, AddressOf Me.AlbumImageEdit_Completed
                AddHandler f.EditCompleted, AddressOf Me.AlbumImageEdit_Completed
                Utility.AddForm2Panel(f, Me)
            Catch ex As Exception
            End Try
        End Sub

        Private Sub EditArtistImage()
            Try
                Dim f As New ImageEditForm(mApplication)
                RemoveHandler f.EditCompleted, AddressOf Me.ArtistImageEdit_Completed
                AddHandler f.EditCompleted, AddressOf Me.ArtistImageEdit_Completed
                Utility.AddForm2Panel(f, Me)
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' The "WebMusic" playlist is created or cleared first, so it is reset even when a later
        ''' check returns early.
        ''' </summary>
        Private Sub PlayWebMusic(ByVal parameters As String)
            Dim playlist As Welmero.Components.Playlist = DirectCast(playerPlugin, Welmero.Components.IWMPPlayer).GetUserPlaylist("WebMusic")
            If playlist Is Nothing Then
                DirectCast(playerPlugin, Welmero.Components.IWMPPlayer).AddUserPlaylist("WebMusic")
            Else
                playlist.Clear()
            End If

            ' An empty path ends the method silently.
            Dim musicFullPath As String = GetUrlParam("tb_upload_music_full_path", parameters)
            If musicFullPath.Length <= 0 Then
                Return
            End If

            ' Appending "" turns a Nothing result into an empty string, so the Length check cannot
            ' fail on Nothing.
            Dim g_url As String = playerPlugin.GetListeningUrlFromGoogle(musicFullPath) & ""
            If g_url.Length <= 0 Then
                MessageBox.Show(Language.GetString("NeedGoogleListeningUrl00000"), Language.GetString("NeedGoogleListeningUrlcaption0000000"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If
            If g_url.Trim() = "http://" Then
                Return
            End If

            Dim newItem As New MusicInfo()
            Dim albumImage As Image
            With newItem
                .Title = GetUrlParam("tb_title", parameters)
                .Artist = GetUrlParam("tb_artist", parameters)
                .Album = GetUrlParam("tb_Album", parameters)
                ' CInt throws on a non-numeric or empty tb_musicid, and no handler here catches
                ' it.
                .MusicID = CInt(GetUrlParam("tb_musicid", parameters))
                .GoogleMusicID = musicFullPath
                albumImage = Me.CurrentAlbumImage
                If albumImage IsNot Nothing Then
                    ' The current album image replaces any images already on the new item, so it
                    ' carries at most the one image.
                    If .AlbumImage Is Nothing Then
                        .AlbumImage = New AlbumImages()
                    End If
                    .AlbumImage.Clear()
                    .AlbumImage.Add(albumImage, 0)
                End If
            End With
            mApplication.ShowPlayer()

            ' The play source is set to Web before the handler receives the URL.
            DirectCast(playerPlugin, Welmero.Components.IWMPPlayer).PlaySource = Welmero.Components.PlaySource.Web
            Dim handler As WebMusicPlayHandler = playHandler
            If handler IsNot Nothing Then
                handler.Invoke(g_url, newItem)
            End If
        End Sub

        ''' <summary>
        ''' Only the "albumcover" type is acted on; any other type does nothing.
        ''' </summary>
        Private Sub DownloadWebFile(ByVal parameters As String)
            Dim downloadType As String = GetUrlParam("type", parameters)
            Dim url As String = GetUrlParam("tb_album_url", parameters)
            Dim name As String = GetUrlParam("name", parameters)
            Select Case downloadType
                Case "albumcover"
                    Dim downloadItem As MultiThreadDownloadItemInfo = MultiThreadDownloadItemInfo.CreateDownloadItemFromString(url, name, mApplication)
                    If downloadItem IsNot Nothing Then
                        Dim downloadManager As Welmero.Components.IPluginDownloadManager = mApplication.GetService(GetType(Welmero.Components.IPluginDownloadManager))
                        CType(downloadManager, IMultiThreadDownload).NewTask(downloadItem)
                    Else
                        ' Shown when no download item can be created from the URL and name.
                        MessageBox.Show(Language.GetString("msg009"), Language.GetString("msg008"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    End If
            End Select
        End Sub

        Private Sub UploadImageFromPath(ByVal parameters As String)
            Dim filepath As String = GetUrlParam("imagepath", parameters)
            ' ".jpg" may appear anywhere and in any case, so "cover.JPG?size=2" passes while
            ' "cover.png" returns.
            If filepath.Length <= 0 OrElse filepath.ToLower().IndexOf(".jpg") < 0 Then
                Return
            End If
            Dim tempFilepath As String = Path.Combine(Folder.TempFolder, Guid.NewGuid.ToString & ".jpg")
            If filepath.ToLower().StartsWith("http://") Then
                Dim http As New Http()
                ' Escaped "&amp;" in the page parameter is turned back into "&" before
                ' downloading.
                http.DownloadFile(filepath.Replace("&amp;", "&"), tempFilepath)
            Else
                Try
                    ' A local file is copied only from inside the temp folder; copy failures are
                    ' swallowed and then show up as a missing temp file.
                    If IsInsideFolder(filepath, Folder.TempFolder) Then
                        File.Copy(filepath, tempFilepath)
                    End If
                Catch ex As Exception
                End Try
            End If

            ' Whether the temp file exists is the only success test for both branches.
            If File.Exists(tempFilepath) Then
                UseImageFile(tempFilepath, True)
            Else
                Return
            End If
        End Sub

        ''' <summary>
        ''' Both paths are made absolute, so ".." segments are resolved first: with folder
        ''' "C:\Temp", "C:\Temp\..\x.jpg" becomes "C:\x.jpg" and returns False.
        ''' </summary>
        Private Shared Function IsInsideFolder(ByVal filePath As String, ByVal folderPath As String) As Boolean
            Dim baseFull As String = Path.GetFullPath(If(String.IsNullOrEmpty(folderPath), ".", folderPath))
            ' The trailing separator stops a sibling such as "C:\Temp2\a.jpg" from matching the
            ' prefix "C:\Temp".
            If Not baseFull.EndsWith(Path.DirectorySeparatorChar.ToString()) Then
                baseFull &= Path.DirectorySeparatorChar
            End If
            Dim fullPath As String = Path.GetFullPath(filePath)
            ' Comparison ignores case, so "c:\temp\a.jpg" matches "C:\Temp\".
            Return fullPath.StartsWith(baseFull, StringComparison.OrdinalIgnoreCase)
        End Function

        ''' <summary>
        ''' The encoding is detected per file by Utility.CheckFileEncoding. Assigning InnerText puts
        ''' the lyrics in as plain text, not HTML. Errors, including a missing tb_lyrics element,
        ''' are swallowed.
        ''' </summary>
        Private Sub LoadLyricsFromFile()
            Try
                Dim dialog As New OpenFileDialog()
                With dialog
                    .Filter = Language.GetString("LyricsFileFilter") & "|*.lrc;*.txt"
                    .CheckFileExists = True
                    .CheckPathExists = True
                    .Multiselect = False
                    .Title = Language.GetString("OpenLyricsFile")
                    If .ShowDialog() = DialogResult.OK Then
                        Dim text As String = ""
                        Using reader As New StreamReader(.FileName, Utility.CheckFileEncoding(.FileName))
                            text = reader.ReadToEnd()
                        End Using
                        Dim element As HtmlElement = Me.wbMusic.Document.GetElementById("tb_lyrics")
                        element.InnerText = text
                    End If
                End With
            Catch ex As Exception
            End Try
        End Sub

        ''' <summary>
        ''' Does nothing unless a song is shown and a match record already exists for its MusicID.
        ''' </summary>
        Private Sub SaveWebMatchResult(ByVal parameters As String)
            If shownMusicInfo Is Nothing Then
                Return
            End If
            Dim result As String = GetUrlParam("result", parameters)
            Dim matchInfo As WebMatchInfo = matchResultDB.Get_WebMatchResult(shownMusicInfo.MusicID)
            If matchInfo Is Nothing Then
                Return
            End If
            ' " TRUE " counts as true after trimming and lowercasing. Any value other than true or
            ' false leaves the state as it was, but the record is still inserted again.
            If result.Trim().ToLower() = "true" Then
                matchInfo.WebMatchResultState = WebMatchResultState.Matched
            ElseIf result.Trim().ToLower() = "false" Then
                matchInfo.WebMatchResultState = WebMatchResultState.Unmatched
            End If
            matchResultDB.Insert_WebMatchResult(matchInfo)
        End Sub
    End Class
End Namespace
