' Handles drag and drop on the music grid and the album-image flow of the embedded web page.
' Dropped files are filtered by extension and handed as a list to addFileHandler. Selected rows
' dragged out are packed into a DataObject. Album images are saved as JPEG files in the temp
' folder and linked from elements of the wbMusic document. After an edit, a background thread
' uploads the image and marshals the reply to the UI thread through SetReturnText and
' ShowFullMessage.
Imports System.Text
Imports System.Web
Imports System.IO
Imports System.Drawing.Imaging
Imports System.Threading

Imports Welmero.CoreFoundation
Imports Welmero.Components

Namespace Welmero.AppUnion
Partial Public Class BaseMusicForm
    Inherits Components.tbBaseGuiForm

    ''' <summary>
    ''' Receives the filtered list of dropped paths; while Nothing, drops are accepted but ignored.
    ''' </summary>
    Private addFileHandler As AddMusicFileHandler
    Friend musicGrid As Components.tbDataGridView
    ''' <summary>
    ''' ChangeAlbumImage casts this to Mp3Info, so it must hold that type when that method runs.
    ''' </summary>
    Private shownMusicInfo As MusicInfo
    ''' <summary>
    ''' The JPEG path reused for each album image; it is replaced by a GUID-named path when deleting
    ''' the old file fails.
    ''' </summary>
    Private albumImageTempPath As String

#Region " 拖拽 "
    ''' <summary>
    ''' Offers Copy when either of two data formats is present; otherwise Effect keeps the value the
    ''' framework supplied.
    ''' </summary>
    Private Sub DataGridOfMusic_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        If e.Data.GetDataPresent(Protection.Strings.GetString(212804)) = True Then
            e.Effect = DragDropEffects.Copy
        ElseIf e.Data.GetDataPresent(Protection.Strings.GetString(212824)) = True Then
            e.Effect = DragDropEffects.Copy
        End If
    End Sub

    Private Sub DataGridOfMusic_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        If Protection.Strings.IsActive(2964) = False Then
            Return
        End If
        Try
            '拖拽非文件内容
            Dim dataObj As Object = e.Data.GetData(DataFormats.FileDrop)
            ' A drop that is not files yields no array, so the effect is cleared and nothing is
            ' added.
            If Not TypeOf dataObj Is Array Then
                e.Effect = DragDropEffects.None
                Return
            End If
            Dim path As String() = CType(e.Data.GetData(DataFormats.FileDrop), String())
            Dim files As New List(Of String)
            Dim count As Integer = path.Length - 1
            For i As Integer = 0 To count Step 1
                Dim localPath As String = path(i)
                ' Select Case True runs the first case that holds. The four empty cases carry on
                ' to the Add below, and any other path hits Continue For. The match ignores case.
                ' For example, three dropped paths of which one matches give a one-item list.
                Select Case True
                    Case localPath.ToLower.EndsWith(Protection.Strings.GetString(212846))
                    Case localPath.ToLower.EndsWith(Protection.Strings.GetString(212858))
                    Case localPath.ToLower.EndsWith(Protection.Strings.GetString(212870))
                    Case localPath.ToLower.EndsWith(Protection.Strings.GetString(212882))
                    Case Else
                        Continue For
                End Select
                files.Add(localPath)
            Next
            ' Copying the field to a local means the delegate that is invoked is the same one that
            ' was tested.
            Dim handler As AddMusicFileHandler = addFileHandler
            If handler IsNot Nothing Then
                ' An empty list is still passed when no path matched.
                handler.Invoke(files)
            End If
        Catch ex As System.Exception
        End Try
    End Sub
#End Region

#Region " 拖放音频文件 "
    ''' <summary>
    ''' Returns early only when the left button is down and no row is selected; it starts no drag
    ''' itself.
    ''' </summary>
    Private Sub DataGridOfMusic_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs)
        If e.Button = MouseButtons.Left Then
            If musicGrid.SelectedRows.Count() = 0 Then
                Return
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds the drag payload from one named cell of each selected row, in SelectedRows order; no
    ''' drag starts when no row is selected.
    ''' </summary>
    Private Sub DataGridOfMusic_StartDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)
        If mCanDrop = False Then
            Return
        End If
        Dim myFiles As New List(Of String)

        For Each row As Components.tbDataGridViewRow In musicGrid.SelectedRows()
            myFiles.Add(CType(row.Cells(Protection.Strings.GetString(212894)).Value, String))
        Next
        If myFiles.Count > 0 Then
            ' DoDragDrop blocks until the drop ends; the list is stored under a custom format
            ' name, not FileDrop.
            Me.musicGrid.DoDragDrop(New DataObject(Protection.Strings.GetString(212914), myFiles), DragDropEffects.Copy)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Calls itself through Invoke from other threads, so the label text is always set on the
    ''' label's own thread.
    ''' </summary>
    Private Sub ShowFullMessage(ByVal sMessage As String)
        If Me.mApplication.StatusLabel.InvokeRequired = True Then

            Me.mApplication.StatusLabel.Invoke(New ShowFullMessageHandler(AddressOf ShowFullMessage), New Object() {sMessage})
        Else
            Me.mApplication.StatusLabel.Text = sMessage
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread: it re-enables the grid, stores the text in an attribute of a page
    ''' element, then calls a page script. Any failure, such as a missing element, is swallowed.
    ''' </summary>
    Private Sub SetReturnText(ByVal reTurnStr As String)
        Try
            Me.musicGrid.Enabled = True
            Me.wbMusic.Document.GetElementById(Protection.Strings.GetString(212934)).SetAttribute(Protection.Strings.GetString(212942), reTurnStr)
            Me.wbMusic.Document.InvokeScript(Protection.Strings.GetString(212956), New Object() {Protection.Strings.GetString(212976)})
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Thread entry point. Anything but a two-element string array ends the method; an argument of
    ''' another type makes CType throw, and that exception is logged.
    ''' </summary>
    Private Sub UploadMusicImage(ByVal args As Object)
        If Protection.Strings.IsActive(2968) = False Then
            Return
        End If
        Try
            Dim array As String() = CType(args, String())
            If array Is Nothing Then
                Return
            End If

            If array.Length <> 2 Then
                Return
            End If
            Me.ShowFullMessage(Language.GetString(Protection.Strings.GetString(212982)))

            Dim musicId As String = array(0)
            Dim sImageUrl As String = array(1)

            Dim urlArg As New UrlArgs(array(0))

            ' The first array element goes to HttpUpload as its second argument and the second
            ' element as its first; StartUpload runs on this worker thread and returns the reply
            ' text.
            Dim upload As New HttpUpload(sImageUrl, musicId)
            Dim json As String = upload.StartUpload
            ' The reply is only searched for a marker substring, which picks one of two localized
            ' messages; they go through Invoke because this code runs off the UI thread.
            If json.IndexOf(Protection.Strings.GetString(213044)) >= 0 Then
                Me.Invoke(New ShowFullMessageHandler(AddressOf SetReturnText), New Object() {Language.GetString(Protection.Strings.GetString(213064))})
            Else
                Me.Invoke(New ShowFullMessageHandler(AddressOf SetReturnText), New Object() {Language.GetString(Protection.Strings.GetString(213134))})
            End If
        Catch ex As System.Exception
            Common.Log(Protection.Strings.GetString(213204) + ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Same checks as UploadMusicImage, but it passes the raw reply to SetReturnText and then posts
    ''' a second status message.
    ''' </summary>
    Private Sub UploadMusicImage1(ByVal args As Object)
        If Protection.Strings.IsActive(2972) = False Then
            Return
        End If
        Try
            Dim array As String() = CType(args, String())

            If array Is Nothing OrElse array.Length <> 2 Then
                Return
            End If
            Me.ShowFullMessage(Language.GetString(Protection.Strings.GetString(213232)))

            Dim musicId As String = array(0)
            Dim sImageUrls As String = array(1)

            Dim urlArg As New UrlArgs(array(0))

            Dim upload As New HttpUpload(sImageUrls, musicId)
            Dim json As String = upload.StartUpload
            ' The InvokeRequired check lets this method also be called on the UI thread.
            If Me.InvokeRequired Then
                Me.Invoke(New ShowFullMessageHandler(AddressOf SetReturnText), New Object() {json})
            Else
                SetReturnText(json)
            End If
            Me.ShowFullMessage(Language.GetString(Protection.Strings.GetString(213294)))
        Catch ex As System.Exception
            Common.Log(Protection.Strings.GetString(213364) + ex.ToString())
        End Try
    End Sub

    Private Sub ChangeAlbumImage()
        If Protection.Strings.IsActive(2976) = False Then
            Return
        End If

        ' A fixed temp-folder file name is used until a delete fails.
        If Me.albumImageTempPath.Length = 0 Then
            Me.albumImageTempPath = System.IO.Path.Combine(Folder.TempFolder, Protection.Strings.GetString(213400))
        End If
        ' When there is no picture, the old file is removed. If deleting it throws, a new GUID
        ' path is chosen instead. Either way the page element then points at a path with no file.
        If CType(Me.shownMusicInfo, Mp3Info).AlbumImage Is Nothing OrElse CType(Me.shownMusicInfo, Mp3Info).AlbumImage.Pictures Is Nothing OrElse CType(Me.shownMusicInfo, Mp3Info).AlbumImage.Pictures.Count <= 0 Then
            Try
                File.Delete(Me.albumImageTempPath)
            Catch ex As System.Exception
                Me.albumImageTempPath = System.IO.Path.Combine(Folder.TempFolder, (System.Guid.NewGuid.ToString(Protection.Strings.GetString(213430))) + Protection.Strings.GetString(213436))
            End Try
        Else
            ' Only the first entry of Pictures is shown; its key is not used.
            Dim v As KeyValuePair(Of String, Drawing.Image) = CType(Me.shownMusicInfo, Mp3Info).AlbumImage.Pictures(0)
            Dim image As Drawing.Image = v.Value
            ' Overwrites the file each time, as JPEG whatever the source format.
            image.Save(Me.albumImageTempPath, ImageFormat.Jpeg)
        End If

        ' With no loaded page the element update is skipped, though the file has already been
        ' written.
        Dim document As HtmlDocument = Me.wbMusic.Document
        If document Is Nothing Then
            Return
        End If
        Dim img As HtmlElement = document.GetElementById(Protection.Strings.GetString(213448))
        If img IsNot Nothing Then
            img.SetAttribute(Protection.Strings.GetString(213470), Me.albumImageTempPath)
        End If
    End Sub

    ''' <summary>
    ''' After a successful edit, saves the image to a new GUID-named JPEG, shows it in the page and
    ''' starts a background upload.
    ''' </summary>
    Private Sub StandbyAlbumImage_UploadFinished(ByVal sender As Object, ByVal e As ImageEditEventArgs)
        If Protection.Strings.IsActive(2980) = False Then
            Return
        End If
        Try
            If e.Result = False Then
                Return
            End If
            If e.ImageEdit Is Nothing Then
                Return
            End If
            Dim imagePath As String = System.IO.Path.Combine(Folder.TempFolder, (System.Guid.NewGuid.ToString(Protection.Strings.GetString(213480))) + Protection.Strings.GetString(213486))
            e.ImageEdit.Save(imagePath, ImageFormat.Jpeg)
            Me.wbMusic.Document.GetElementById(Protection.Strings.GetString(213498)).SetAttribute(Protection.Strings.GetString(213520), imagePath)
            ' Supplies the Uid for the URL. If GetService returns Nothing, reading plugin.Uid
            ' throws and the empty Catch ends the handler.
            Dim plugin As IPluginLogin = CType(CType(Me.mApplication, IServiceProvider).GetService(GetType(IPluginLogin)), IPluginLogin)
            Dim fileName As String = Me.wbMusic.Document.GetElementById(Protection.Strings.GetString(213530)).GetAttribute(Protection.Strings.GetString(213548))
            ' Fills {0} with a file name read from a page element and {1} with the Uid.
            Dim targetUrl As String = String.Format(WebUrl.UploadArtistImageUrl, fileName, plugin.Uid)
            Dim localPath As String = imagePath
            ' A background thread keeps the UI responsive and does not hold the process open at
            ' exit; the array {targetUrl, localPath} meets UploadMusicImage's two-element check.
            Dim thread As New System.Threading.Thread(AddressOf Me.UploadMusicImage)
            thread.IsBackground = True
            thread.Start(New String() {targetUrl, localPath})
        Catch ex As System.Exception
        End Try
    End Sub

    ''' <summary>
    ''' Repeats StandbyAlbumImage_UploadFinished step for step, reading different element ids.
    ''' </summary>
    Private Sub StandbyAlbumImage_ImageEditCrop(ByVal sender As Object, ByVal e As ImageEditEventArgs)
        If Protection.Strings.IsActive(2984) = False Then
            Return
        End If
        Try
            ' A failed edit or a missing image ends the handler before any file is written.
            If e.Result = False OrElse e.ImageEdit Is Nothing Then
                Return
            End If
            Dim imagePath As String = System.IO.Path.Combine(Folder.TempFolder, (System.Guid.NewGuid.ToString(Protection.Strings.GetString(213562))) + Protection.Strings.GetString(213568))
            e.ImageEdit.Save(imagePath, ImageFormat.Jpeg)
            Me.wbMusic.Document.GetElementById(Protection.Strings.GetString(213580)).SetAttribute(Protection.Strings.GetString(213604), imagePath)
            Dim plugin As IPluginLogin = CType(CType(Me.mApplication, IServiceProvider).GetService(GetType(IPluginLogin)), IPluginLogin)
            Dim fileName As String = Me.wbMusic.Document.GetElementById(Protection.Strings.GetString(213614)).GetAttribute(Protection.Strings.GetString(213634))
            Dim targetUrl As String = String.Format(WebUrl.UploadArtistImageUrl, fileName, plugin.Uid)
            Dim localPath As String = imagePath
            Dim thread As New System.Threading.Thread(AddressOf Me.UploadMusicImage)
            thread.IsBackground = True
            thread.Start(New String() {targetUrl, localPath})
        Catch ex As System.Exception
        End Try
    End Sub

End Class
End Namespace
