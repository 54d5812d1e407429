Imports System.IO
Imports Welmero.Components
Imports Welmero.CoreFoundation

Namespace quameVik

''' <summary>The format dates of the photo screens are shown in.</summary>
Friend Module PhotoFormats
    Friend Const BaseDateFormat As String = "yyyy-MM-dd HH:mm:ss"
End Module

Partial Public Class frmPhotoBase

    ''' <summary>The photo database folder in the phone's media folder.</summary>
    Protected Const PHOTO_DB_DIR As String = "PhotoData"
    ''' <summary>The picture store of the contacts (the one library picture fetched as it is).</summary>
    Protected Const IPodContactImage As String = "Library/AddressBook/AddressBookImages.sqlitedb"

    ''' <summary>The order choices of the photo list: by date, by year and month.</summary>
    Friend WithEvents tgDateOrder As New tbToggleButton()
    Friend WithEvents tgDateOrder_YearMonth As New tbToggleButton()

    ''' <summary>Imports picture files into the phone (the import button's "files" choice).</summary>
    Protected Sub OnPhotoImport(ByVal sender As Object)
        UploadToPhone()
    End Sub

    ''' <summary>Imports a folder of pictures (the import button's "folder" choice).</summary>
    Protected Sub ImportFolder()
        OnImportFolder()
    End Sub

    ''' <summary>Opens the picture double-clicked in the list in the viewer.</summary>
    Protected Sub OnShowPhoto(ByVal sender As Object, ByVal node As tbTreeNode)
        Dim lvw As ListView = TryCast(sender, ListView)
        If lvw IsNot Nothing Then
            OpenItem(lvw, node)
        End If
    End Sub

    ''' <summary>The viewer went to another picture: it gets the full picture and the list follows.</summary>
    Private Sub ChangeImage(ByVal sender As Object, ByVal e As ImageEventArgs)
        If e Is Nothing OrElse mDevice Is Nothing Then Return
        e.Image = DownloadImage(e.ImagePath, e.Tag)
        Dim lvw As ListView = GetCurrentListView()
        If lvw IsNot Nothing AndAlso lvw.Items.ContainsKey(e.ImagePath) Then
            lvw.SelectedItems.Clear()
            lvw.Items(e.ImagePath).Selected = True
        End If
    End Sub

    ''' <summary>The last part of a path on the phone or the computer.</summary>
    Protected Function GetFileNameFromFullPath(ByVal strPath As String) As String
        Dim text As String = If(strPath, String.Empty)
        Return text.Substring(text.LastIndexOfAny(New Char() {"/"c, "\"c}) + 1)
    End Function

    Protected Sub MakeDirectory(ByVal strFolder As String)
        Folder.CheckFolder(strFolder)
    End Sub

    ''' <summary>Whether the file is a picture of the iTunes photo library (its thumbnail files).</summary>
    Protected Function IsITunesPicture(ByVal strFile As String) As Boolean
        Return Path.GetExtension(If(strFile, String.Empty)).ToLower() = ".ithmb"
    End Function

    ''' <summary>Marks the list as having its thumbnails brought up to date (or done).</summary>
    Protected Sub SetIsUpdating(ByVal lvw As tbListView, ByVal blnUpdating As Boolean)
        lvw.ThumbnailUpdate = blnUpdating
    End Sub

    ''' <summary>Shows the select-all button only when the list has pictures.</summary>
    Protected Sub ShowCheckAllStatus(ByVal count As Integer)
        btnSelectAll.Visible = count > 0
    End Sub

    ''' <summary>Where the buttons after Export start.</summary>
    Protected Function GetButtonTotalSize() As Integer
        Return btnExport.Right
    End Function

    ''' <summary>Locks the screen while pictures are saved (False) and frees it again (True).</summary>
    Protected Sub RefreshInWindows(ByVal blnEnable As Boolean)
        SetFormStatus(blnEnable)
        Me.Refresh()
    End Sub

    ''' <summary>Tells which pictures could not be saved: those the phone has but did not give, and those it lacks.</summary>
    Protected Sub downLoadPhotos(ByVal listFailed As List(Of String), ByVal listMissing As List(Of String))
        If listFailed.Count > 0 Then
            ShowErrorMsg(Language.GetString("Export File Failed"), listFailed)
        End If
        If listMissing.Count > 0 Then
            ShowErrorMsg(Language.GetString("FileNotExist"), listMissing)
        End If
    End Sub

End Class
End Namespace
