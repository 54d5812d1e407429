Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation
Imports Welmero.Device
Imports SharePodLib.Parsers.Artwork

Namespace quameVik
Partial Public Class frmPhoto

    Private Delegate Sub PhotoLibraryChangedHandler(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>Takes the phone's wallpaper page off the screen (the phone is gone).</summary>
    Private Shared Sub UnloadDeviceWallpaper(ByVal app As IApplication, ByVal frm As frmPhoto)
        If frm.mFrmWallpaper IsNot Nothing Then
            If frm.mPnlWallpaper IsNot Nothing Then frm.mPnlWallpaper.Controls.Remove(frm.mFrmWallpaper)
            frm.mFrmWallpaper.Dispose()
            frm.mFrmWallpaper = Nothing
        End If
    End Sub

    ''' <summary>Builds the tree's nodes anew for the phone now connected.</summary>
    Private Shared Sub UpdateMenuNodes(ByVal frm As frmPhoto)
        frm.InitTreeViewNodes()
    End Sub

    ''' <summary>Empties the screen's lists (those of the earlier phone).</summary>
    Private Sub ClearListViews()
        For Each lvw As ListView In New ListView() {mlvwCamera, mlvwPhotoLib, mlvwWallpaper}
            If lvw IsNot Nothing Then lvw.Items.Clear()
        Next
        For Each c As Control In pnlContainer.Controls
            Dim lvw As ListView = TryCast(c, ListView)
            If lvw IsNot Nothing Then lvw.Items.Clear()
        Next
    End Sub

    ''' <summary>The phone's photo database was written: the lists are read again.</summary>
    Private Sub Device_PhotoLibraryChanged(ByVal sender As Object, ByVal e As EventArgs)
        If mIsClosing OrElse Me.IsDisposed Then Return
        If Me.InvokeRequired Then
            Me.BeginInvoke(New PhotoLibraryChangedHandler(AddressOf Device_PhotoLibraryChanged), sender, e)
            Return
        End If
        If mUpload Then Return
        LoadData(True)
    End Sub

    Private Sub mPhotoThumb_SyncStart(ByVal sender As Object, ByVal e As SyncPhotoEventArgs)
        Me_MyOptimizeStart(sender, e)
    End Sub

    Private Sub mPhotoThumb_SyncProgress(ByVal sender As Object, ByVal e As SyncPhotoEventArgs)
        Me_MyOptimizeProgress(sender, e)
    End Sub

    ''' <summary>Keeps a copy of the phone's photo database here and notes when the phone wrote it (5.x).</summary>
    Private Sub UpdatePhotoDB()
        mPhotoDBTime = GetPhotoDBTimeOnDevice()
        If mPhotoDBTime = Date.MinValue Then Return
        Folder.CheckFolder(Path.GetDirectoryName(GetPhotoDBPathOnPC()))
        mDevice.DownFromPhone(GetPhotoDBPathOnDevice(), GetPhotoDBPathOnPC())
    End Sub

    ''' <summary>Reads the photo database's albums into the tree and the selected album's photos (5.x on).</summary>
    Private Sub LoadPhotoLibrary(ByVal blnRefresh As Boolean, ByVal blnSelectNode As Boolean)
        UpdateThumbnail(blnRefresh, blnSelectNode)
    End Sub

    ''' <summary>Reads the photo library's albums into the tree and the selected album's pictures (before 5.x).</summary>
    Private Sub LoadPhoto(ByVal blnRefresh As Boolean, ByVal blnSelectNode As Boolean)
        LoadPhotoLib(blnRefresh, blnSelectNode)
    End Sub

    ''' <summary>The camera roll's loader thread: reads the camera folder's pictures and videos into their lists.</summary>
    Private Sub LoadCameraThumbnail()
        GetPhotoFolder()
    End Sub

    ''' <summary>Shows the camera roll's list (5.x on: the photo database's pictures).</summary>
    Private Sub LoadCameraRoll(ByVal blnRefresh As Boolean, ByVal blnSelectNode As Boolean)
        ShowCameraList(blnSelectNode)
    End Sub

    ''' <summary>Shows the camera roll's list (before 5.x: the camera folder's files).</summary>
    Private Sub LoadCamera(ByVal blnRefresh As Boolean, ByVal blnSelectNode As Boolean)
        ShowCameraList(blnSelectNode)
    End Sub

    Private Sub ShowCameraList(ByVal blnSelectNode As Boolean)
        Dim lvw As tbListView = GetCurrentListView()
        If lvw Is Nothing Then Return
        SwitchThumbnail(lvw)
        lvw.BringToFront()
        If blnSelectNode Then lvw.Focus()
        UpdateListViewItemCount(lvw.Items.Count)
        UpdateButtonStatus()
    End Sub

    ''' <summary>Fills the thumbnails of the video list.</summary>
    Private Shared Sub LoadVedioThumbnail(ByVal frm As frmPhoto, ByVal lvw As tbListView)
        frm.UpdateThumbnailVedio(lvw)
    End Sub

    ''' <summary>Shows the list in the view chosen (large icons or details).</summary>
    Private Shared Sub SetSelectedItemStyle(ByVal frm As frmPhoto, ByVal lvw As tbListView)
        frm.SwitchThumbnail(lvw)
    End Sub

    ''' <summary>Files and folders dropped on the video list go into the phone's camera folder.</summary>
    Private Shared Sub DragDropItems(ByVal frm As frmPhoto, ByVal arrFiles As Array)
        Dim paths As New List(Of String)
        For Each strPath As String In arrFiles
            paths.Add(strPath)
        Next
        frm.UploadToCameraThread(paths.ToArray())
    End Sub

    ''' <summary>Whether the file is a picture the photo library takes.</summary>
    Private Shared Function HasValidPhotoFormat(ByVal frm As frmPhoto, ByVal strFile As String) As Boolean
        Return File.Exists(strFile) AndAlso Array.IndexOf(New String() {".JPG", ".JPEG", ".JPE", ".PNG", ".BMP", ".GIF", ".TIF", ".TIFF"}, Path.GetExtension(strFile).ToUpper()) >= 0
    End Function

    ''' <summary>Dropped pictures and folders go into the photo library (a folder's pictures together).</summary>
    Private Sub AddPhotoByArray(ByVal paths() As String)
        UploadToPhotoLibThread(paths)
    End Sub

End Class
End Namespace
